' Stand-in for the chart of System.Windows.Forms.DataVisualization, whose Mono build throws
' NotImplementedException as soon as a chart area or series is added. It holds only the members
' that frmSolitaire uses, and paints every series' points as columns scaled to the first chart
' area's axes.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control

        Public ReadOnly ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Series As New SeriesCollection(Me)

        Public Sub New()
            BackColor = Color.White
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Exit Sub
            Dim Area As ChartArea = ChartAreas(0)
            Dim G As Graphics = e.Graphics
            Dim TextHeight As Integer = Font.Height

            ' Plot rectangle: room for the Y labels and title on the left, X labels and title below.
            Dim Plot As New Rectangle(TextHeight + 50, 10, Width - TextHeight - 60, Height - 2 * TextHeight - 20)
            If Plot.Width <= 0 Or Plot.Height <= 0 Then Exit Sub

            Dim XMin As Double = Area.AxisX.Minimum, XMax As Double = Area.AxisX.Maximum
            Dim YMin As Double = Area.AxisY.Minimum, YMax As Double = Area.AxisY.Maximum
            If Double.IsNaN(YMax) Then
                ' Not set: the highest column.
                YMax = YMin + 1
                For Each S As Series In Series
                    For Each P As PointF In S.Points.Values
                        YMax = Math.Max(YMax, P.Y)
                    Next
                Next
            End If

            ' Columns, one slot per unit of X.
            Dim SlotWidth As Double = Plot.Width / (XMax - XMin)
            For Each S As Series In Series
                Using Fill As New SolidBrush(S.Color)
                    For Each P As PointF In S.Points.Values
                        If P.Y <= YMin Then Continue For
                        Dim Top As Single = CSng(Plot.Bottom - Plot.Height * (Math.Min(P.Y, YMax) - YMin) / (YMax - YMin))
                        Dim Left As Single = CSng(Plot.Left + (P.X - XMin) * SlotWidth + SlotWidth * 0.1)
                        G.FillRectangle(Fill, Left, Top, CSng(SlotWidth * 0.8), Plot.Bottom - Top)
                    Next
                End Using
            Next

            ' Axes, their labels and titles.
            G.DrawLine(Pens.Black, Plot.Left, Plot.Top, Plot.Left, Plot.Bottom)
            G.DrawLine(Pens.Black, Plot.Left, Plot.Bottom, Plot.Right, Plot.Bottom)
            Dim Interval As Double = Area.AxisX.Interval
            If Interval <= 0 Then Interval = Math.Max(1, Math.Ceiling((XMax - XMin) / 10))
            Dim X As Double = XMin
            Do While X <= XMax
                Dim PixelX As Single = CSng(Plot.Left + (X - XMin) * SlotWidth + SlotWidth / 2)
                G.DrawString(X.ToString(), Font, Brushes.Black, PixelX - 6, Plot.Bottom + 2)
                X += Interval
            Loop
            G.DrawString(YMax.ToString("#,##0"), Font, Brushes.Black, TextHeight + 2, Plot.Top)
            G.DrawString(YMin.ToString("#,##0"), Font, Brushes.Black, TextHeight + 2, Plot.Bottom - TextHeight)
            Dim Centre As New StringFormat With {.Alignment = StringAlignment.Center}
            G.DrawString(Area.AxisX.Title, Font, Brushes.Black, Plot.Left + Plot.Width / 2.0F, Plot.Bottom + TextHeight + 4, Centre)
            G.TranslateTransform(0, Plot.Top + Plot.Height / 2.0F)
            G.RotateTransform(-90)
            G.DrawString(Area.AxisY.Title, Font, Brushes.Black, 0, 0, Centre)
            G.ResetTransform()
        End Sub
    End Class

    Public Class ChartArea
        Public ReadOnly AxisX As New Axis
        Public ReadOnly AxisY As New Axis
    End Class

    ''' <summary>
    ''' Minimum starts at 0 in this stub, whereas the library's Axis.Minimum defaults to NaN and is
    ''' then worked out from the data.
    ''' </summary>
    Public Class Axis
        ' A maximum of NaN is taken from the data, an interval of 0 from the range.
        Public Minimum As Double
        Public Maximum As Double = Double.NaN
        Public Interval As Double
        Public Title As String = ""
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Private ReadOnly Owner As Chart

        Friend Sub New(ByVal Owner As Chart)
            Me.Owner = Owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal Index As Integer, ByVal Item As Series)
            Item.Points.Owner = Owner
            MyBase.InsertItem(Index, Item)
        End Sub
    End Class

    Public Class Series
        ''' <summary>
        ''' Every series starts SteelBlue in this stub; in the library a series' colour stays empty
        ''' until the chart's palette assigns one.
        ''' </summary>
        Public Color As Color = Color.SteelBlue
        Public ReadOnly Points As New DataPointCollection
    End Class

    Public Class DataPointCollection
        Friend ReadOnly Values As New List(Of PointF)
        Friend Owner As Chart

        ''' <summary>
        ''' AddXY returns nothing in this stub, unlike the library's, which returns the new point's
        ''' index; X and Y are also kept only as Single here.
        ''' </summary>
        Public Sub AddXY(ByVal X As Double, ByVal Y As Double)
            Values.Add(New PointF(CSng(X), CSng(Y)))
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        Public Sub Clear()
            Values.Clear()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

End Namespace
