''' <summary>
''' Checks that the window My.Application opens at start is fully loaded: 18 rules from the default
''' logic resource, ranked 1 to 18 and all switched on, 52 card faces of 71 by 96 and a card back,
''' and the chart, counter, label and option at their start values.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartOpensTheWindowLoaded()
        Dim W As frmSolitaire = MainWindow()
        OnUi(Sub()
                 Dim Lines() As String = Global.Fast_Solitaire.My.Resources.Default_Logic.Split(New String() {vbLf}, StringSplitOptions.None)
                 Assert.Equal(18, W.nMoveLogics)
                 For Row As Integer = 0 To 17
                     Assert.Equal(Row + 1, CInt(W.dgvLogic.Rows(Row).Cells(7).Value))
                     Assert.Equal(Lines(Row * 3 + 2).Trim(), W.dgvLogic.Rows(Row).Cells(1).Value)
                     Assert.True(CBool(W.dgvLogic.Rows(Row).Cells(0).Value))
                 Next
                 For Index As Integer = 1 To 52
                     Assert.Equal(New Size(71, 96), W.Card(Index).CardFace.Size)
                 Next
                 Assert.NotNull(W.CardBack)
                 Assert.Equal(53.0, W.Chart1.ChartAreas(0).AxisX.Maximum)
                 Assert.Equal(0, W.Played)
                 Assert.Equal("", W.Label8.Text)
                 Assert.True(W.optTurbo.Checked)
             End Sub)
    End Sub
End Class
