''' <summary>The logic tab: switching rules, breaks, their order, the default, files and colours.</summary>
Public Class LogicTests

    ''' <summary>
    ''' Each test class instance gets its own window from NewWindow, shown alone at the screen's top
    ''' left, and every read or change of it goes through OnUi on the program's thread.
    ''' </summary>
    Private ReadOnly W As frmSolitaire = NewWindow()

    Public Sub New()
        ' Selecting tab index 1 puts the logic grid on screen, so its cells have display
        ' rectangles that ClickCell can click.
        OnUi(Sub() W.TabControl1.SelectedIndex = 1)
    End Sub

    ''' <summary>Clicks the middle of a grid cell.</summary>
    Private Sub ClickCell(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal Button As Integer = 1)
        ' GetCellDisplayRectangle gives the whole cell in the grid's client coordinates, and
        ' integer halves pick its centre: a cell at X 40 and 100 wide is clicked at X 90.
        Dim Cell As Rectangle = OnUi(Function() W.dgvLogic.GetCellDisplayRectangle(Col, Row, False))
        ClickAt(W.dgvLogic, New Point(Cell.X + Cell.Width \ 2, Cell.Y + Cell.Height \ 2), Button)
    End Sub

    ''' <summary>The rule indexes in the grid's order, and the priorities shown.</summary>
    Private Function GridOrder() As String
        ' Each of the 18 rows gives cell 6 and cell 7 as a "6:7" pair, so two results are equal
        ' only when the order of rules and the priorities shown both match.
        Return OnUi(Function() String.Join(",", Enumerable.Range(0, 18).Select(Function(Row) W.dgvLogic.Rows(Row).Cells(6).Value & ":" & W.dgvLogic.Rows(Row).Cells(7).Value)))
    End Function

    ''' <summary>
    ''' The button press and the read of txtPossibleMoves run in one call on the program's thread,
    ''' so no other message is handled between them.
    ''' </summary>
    Private Function Listed() As String
        Return OnUi(Function()
                        W.butBackToDeal.PerformClick()
                        Return W.txtPossibleMoves.Text
                    End Function)
    End Function

    <Fact>
    Public Sub UsedAndBreakColumnsSwitchTheRule()
        OnUi(Sub() W.butDeal.PerformClick())
        Assert.Contains("Can turn over stack card", Listed())
        ' Row 12 holds rule 13, since grid rows count from 0 and MoveLogic from 1; the real mouse
        ' click goes through the grid's own handlers rather than setting the field.
        ClickCell(0, 12)
        Assert.False(OnUi(Function() W.MoveLogic(13).Valid))
        Assert.DoesNotContain("Can turn over stack card", Listed())
        ClickCell(0, 12)
        Assert.True(OnUi(Function() W.MoveLogic(13).Valid))
        Assert.Contains("Can turn over stack card", Listed())
        ' Column 8 is the break column for the same rule.
        ClickCell(8, 12)
        Assert.True(OnUi(Function() W.MoveLogic(13).Break))
        ' The split rule too: 2 of Hearts over 3 of Clubs, which the Clubs pile (A, 2) wants.
        ClickCell(0, 16)
        OnUi(Sub()
                 ' Starting from ResetArrays keeps the earlier deal out of the position set up
                 ' below, so only these cards count.
                 W.ResetArrays()
                 W.Aces(1) = 2
                 W.NTableVisible(1) = 2 : W.TableVisible(1, 1) = 3 : W.TableVisible(1, 2) = 28
                 W.NTableVisible(2) = 1 : W.TableVisible(2, 1) = 42
                 W.DeterminePossibleMoves()
                 Assert.Equal(0, W.nPossibleMoves)
                 W.MoveLogic(17).Valid = True
                 W.DeterminePossibleMoves()
                 Assert.Equal(1, W.nPossibleMoves)
                 Assert.Equal(17, W.PossibleMoves(1).LogicIndex)
             End Sub)
    End Sub

    <Fact>
    Public Sub MovingARuleSwapsItsPriorityWithItsNeighbour()
        Dim Defaults As String = GridOrder()
        ' Giving rule 5, in row 4, a break lets the test check below that the break moves with the
        ' rule.
        ClickCell(8, 4)
        OnUi(Sub()
                 ' A file name in the label shows whether moving a rule clears it, as the
                 ' assertion after the move expects.
                 W.lblLogicFile.Text = "a file"
                 ' The row of the current cell is the rule that the move buttons act on.
                 W.dgvLogic.CurrentCell = W.dgvLogic.Rows(4).Cells(1)
                 W.butMoveLogicUp.PerformClick()
                 ' Moving rule 5 up swaps priorities with its neighbour: 5 becomes 4 and rule 4
                 ' becomes 5, and row 3 now shows rule 5, selected and still with its break.
                 Assert.Equal(4, W.MoveLogic(5).Priority)
                 Assert.Equal(5, W.MoveLogic(4).Priority)
                 Assert.Equal(5, CInt(W.dgvLogic.Rows(3).Cells(6).Value))
                 Assert.True(W.dgvLogic.Rows(3).Selected)
                 Assert.True(CBool(W.dgvLogic.Rows(3).Cells(8).Value), "the rule keeps its break")
                 Assert.Equal("", W.lblLogicFile.Text)
                 ' The move list follows the new priorities.
                 W.butDeal.PerformClick()
                 ' Each listed move must carry the current priority of the rule that made it, so
                 ' an old priority kept from before the swap fails here.
                 For I As Integer = 1 To W.nPossibleMoves
                     Assert.Equal(W.MoveLogic(W.PossibleMoves(I).LogicIndex).Priority, W.PossibleMoves(I).Priority)
                 Next
                 ' Moving the same rule back down undoes the swap, so the grid reads as the
                 ' defaults again.
                 W.butMoveLogicDown.PerformClick()
             End Sub)
        Assert.Equal(Defaults, GridOrder())
        OnUi(Sub()
                 ' The first row has no rule above and the last none below, and with the selection
                 ' cleared no row is chosen; all four presses must leave the order unchanged.
                 W.dgvLogic.CurrentCell = W.dgvLogic.Rows(0).Cells(1)
                 W.butMoveLogicUp.PerformClick()
                 W.dgvLogic.CurrentCell = W.dgvLogic.Rows(17).Cells(1)
                 W.butMoveLogicDown.PerformClick()
                 W.dgvLogic.ClearSelection()
                 W.butMoveLogicUp.PerformClick()
                 W.butMoveLogicDown.PerformClick()
             End Sub)
        Assert.Equal(Defaults, GridOrder())
    End Sub

    <Fact>
    Public Sub ReloadBringsBackTheDefaultLogic()
        Dim Defaults As String = GridOrder()
        OnUi(Sub()
                 ' Both an order change and a switched-off rule are made, so the reload below has
                 ' both to restore.
                 W.dgvLogic.CurrentCell = W.dgvLogic.Rows(9).Cells(1)
                 W.butMoveLogicDown.PerformClick()
                 W.MoveLogic(2).Valid = False
             End Sub)
        Assert.NotEqual(Defaults, GridOrder())
        OnUi(Sub() W.butReloadDefaultLogic.PerformClick())
        Assert.Equal(Defaults, GridOrder())
        Assert.True(OnUi(Function() W.MoveLogic(2).Valid))
    End Sub

    <Fact>
    Public Sub SavedLogicLoadsBack()
        ' TempFile makes a fresh folder on each call, so no earlier file stands at this path.
        Dim LogicFile As String = TempFile("logic.txt")
        OnUi(Sub()
                 W.dgvLogic.CurrentCell = W.dgvLogic.Rows(4).Cells(1)
                 W.butMoveLogicUp.PerformClick()
                 W.MoveLogic(7).Valid = False
             End Sub)
        Dim Moved As String = GridOrder()
        ' The save dialog is answered by typing the path and pressing Save; WithDialog returns
        ' once that is done.
        WithDialog(Sub() OnUi(Sub() W.butSaveLogic.PerformClick()), FileAnswer(LogicFile))
        Dim Lines() As String = File.ReadAllLines(LogicFile)
        OnUi(Sub()
                 Assert.Equal(1 + 3 * 18, Lines.Length)
                 Assert.Equal("18", Lines(0))
                 For N As Integer = 1 To 18
                     Assert.Equal({CStr(If(N = 4, 5, If(N = 5, 4, N))), W.MoveLogic(N).Description, CStr(N <> 7)}, Lines.Skip(3 * N - 2).Take(3))
                 Next
                 Assert.Equal(LogicFile, W.lblLogicFile.Text)
                 ' Going back to the defaults before loading gives the load something to change.
                 W.butReloadDefaultLogic.PerformClick()
             End Sub)
        ' Cancelling the open dialog must leave the default order in place.
        WithDialog(Sub() OnUi(Sub() W.butLoadLogic.PerformClick()), FileAnswer(Nothing))
        Assert.NotEqual(Moved, GridOrder())
        WithDialog(Sub() OnUi(Sub() W.butLoadLogic.PerformClick()), FileAnswer(LogicFile))
        Assert.Equal(Moved, GridOrder())
        OnUi(Sub()
                 Assert.False(W.MoveLogic(7).Valid)
                 Assert.False(CBool(W.dgvLogic.Rows(6).Cells(0).Value), "the grid shows rule 7 switched off")
                 Assert.Equal(LogicFile, W.lblLogicFile.Text)
             End Sub)
        ' A file with more rules than the table holds is refused after a message; the table stays.
        File.WriteAllLines(LogicFile, {"19"}.Concat(Enumerable.Range(1, 19).SelectMany(Function(N) {CStr(N), "Rule " & N, "True"})))
        ' The third answer presses OK on the message that refuses the 19-rule file; the checks
        ' after it show the 18 rules, the swap and the switched-off rule 7 all kept.
        WithDialog(Sub() OnUi(Sub() W.butLoadLogic.PerformClick()), FileAnswer(LogicFile), Sub(Message) Message.DialogResult = DialogResult.OK)
        Assert.Equal(Moved, GridOrder())
        OnUi(Sub()
                 Assert.Equal(18, W.nMoveLogics)
                 Assert.Equal(5, W.MoveLogic(4).Priority)
                 Assert.False(W.MoveLogic(7).Valid)
             End Sub)
    End Sub

    <Fact>
    Public Sub RightClickColoursARuleAndResetGivesTheRainbowBack()
        ' With the colour set beforehand, pressing OK in the dialog returns orange without
        ' choosing a colour.
        OnUi(Sub() W.ColorDialog1.Color = Color.Orange)
        ' Button 3 is a right click on row 2, which holds rule 3; the dialog's OK button is found
        ' by searching all its nested controls.
        WithDialog(Sub() ClickCell(1, 2, 3), Sub(Dialog) AllControls(Dialog).OfType(Of Button)().First(Function(B) B.Text = "OK").PerformClick())
        OnUi(Sub()
                 Assert.Equal(Color.Orange.ToArgb(), W.dgvLogic.Rows(2).Cells(1).Style.BackColor.ToArgb())
                 Assert.Equal(Color.Orange.ToArgb(), W.MoveLogic(3).Color.ToArgb())
                 W.butResetColors.PerformClick()
                 For N As Integer = 1 To 18
                     ' Rule N of 18 gets its rainbow colour lightened by 0.8, in both MoveLogic
                     ' and the grid's description cell.
                     Dim Rainbow As Color = LightenUp(GetRainbow(N, 18), 0.8)
                     Assert.Equal(Rainbow, W.MoveLogic(N).Color)
                     Assert.Equal(Rainbow, W.dgvLogic.Rows(N - 1).Cells(1).Style.BackColor)
                 Next
             End Sub)
        ' The hue runs red, yellow, green, cyan, blue, magenta over the range; lightening by 0.8
        ' moves each channel 0.6 of the way to white, and by 0.5 leaves it as it is.
        Assert.Equal(Color.FromArgb(255, 255, 255, 0), GetRainbow(3, 18))
        Assert.Equal(Color.FromArgb(255, 0, 255, 255), GetRainbow(9, 18))
        ' From cyan, 0, 255, 255: the red channel moves 0.6 of the 255 to white and becomes 153,
        ' while the two full channels stay at 255.
        Assert.Equal(Color.FromArgb(255, 153, 255, 255), LightenUp(GetRainbow(9, 18), 0.8))
        Assert.Equal(Color.FromArgb(255, 0, 255, 255), LightenUp(GetRainbow(9, 18), 0.5))
    End Sub
End Class
