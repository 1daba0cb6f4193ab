' Runs batches of automated solitaire games from the form. The Go handler deals each game,
' optionally redealing until a set number of aces show, then calls MakeMove until the game ends or
' play stops, and afterwards updates statistics, charts and progress. DisplayLevel sets how much
' is redrawn and reported, with 1 the most detailed and 7 the least. Pausing and stopping work
' through the shared flags PauseHere and StopEverything, which the loop checks after DoEvents lets
' button clicks run; on level 1, CheckForBreak can set a pause by itself.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmSolitaire
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' End terminates the whole application at once, so closing the form also halts any run still
    ''' inside the Go loop.
    ''' </summary>
    Private Sub frmSolitaire_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        End
    End Sub

    Private Sub frmSolitaire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        optDraw3.Checked = True
        optAround3.Checked = True
        InitializeControlArray()
        InitializeGraphics()
        InitializeCards()
        InitializeConstants()
        InitializeLogic()
        InitializeChart()
        ResetCounters()
        InitializeRandomNumberGenerators()
    End Sub

    ''' <summary>
    ''' Counts aces among the visible stock card and the first card of each of the seven table
    ''' columns, and returns True only for an exact match, so V = 0 requires that no ace shows at
    ''' all.
    ''' </summary>
    Function CheckHowManyAces(ByVal V As Integer) As Boolean
        Dim HowMany As Integer = 0
        If IsItAnAce(StackVisible(NStackVisible)) Then HowMany = HowMany + 1
        For I As Integer = 1 To 7
            If IsItAnAce(TableVisible(I, 1)) Then HowMany = HowMany + 1
        Next I
        If V = HowMany Then
            CheckHowManyAces = True
        Else
            CheckHowManyAces = False
        End If

    End Function

    Function IsItAnAce(ByVal J As Integer) As Boolean
        'Returns True if the first card in the location is an Ace
        If J = 1 Or J = 14 Or J = 27 Or J = 40 Then
            IsItAnAce = True
        Else
            IsItAnAce = False
        End If
    End Function

    Private Sub butMultiPlayGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMultiPlayGo.Click
        Dim T1 As Double
        Dim StartTicks As Integer
        Dim I As Integer
        Dim LastTicks As Long
        Dim VariationFromTicks As Long
        VariationFromTicks = 200

        butMultiPlayStop.Focus()
        GamesToPlay = NumericUpDown1.Value
        ProgressBar1.Maximum = GamesToPlay
        ProgressBar1.Value = ProgressBar1.Minimum
        ProgressBar1.Refresh()
        StartTicks = GetTickCount
        T1 = StartTicks
        LastTicks = 0
        StopEverything = False
        PauseHere = False
        butPauseHere.Text = "Pause"


        For I = 1 To GamesToPlay
            ' When chkAcesShowing is unchecked the first deal is kept; otherwise games are dealt
            ' again until exactly numAcesShowing aces are visible, which may take many deals.
            Do
                NewGame()
            Loop Until Not (chkAcesShowing.Checked) OrElse CheckHowManyAces(numAcesShowing.Value)

            If DisplayLevel <= 3 Then
                ListPossibleMoves()
                PicDisplay()
                ReportPlayedWon()
                ReportCounters()
                Wait(tbDelayBetweenMoves.Value)
            End If
            KeepGoing = True
            ' Level 1 plays move by move with a delay, break checks and prompt stop or pause;
            ' level 7 only makes moves; the other levels also record which logic was used.
            Select Case DisplayLevel
                Case 1
                    Do While KeepGoing And Not GameOver
                        UpdateLogicFrequency()
                        CheckForBreak()
                        MakeMove()
                        Wait(tbDelayBetweenMoves.Value)
                        ' Exit For leaves the whole game loop, so the summary reports after Next
                        ' still run.
                        If StopEverything Then Exit For
                        If PauseHere Then PauseUntilUnpaused()
                    Loop

                Case 7
                    Do While KeepGoing And Not GameOver
                        MakeMove()
                    Loop
                Case Else
                    Do While KeepGoing And Not GameOver
                        UpdateLogicFrequency()
                        MakeMove()
                    Loop
            End Select
            UpdatePlayedWon()
            ' Each lower level adds work: levels up to 6 update the counters and chart data,
            ' levels up to 5 also update the chart and reports, and levels 4 and below, except 3,
            ' also redraw the finished board.
            If DisplayLevel <= 6 Then
                UpdateCounters()
                UpdateChartArrays(HowManyCardsOut)
                If DisplayLevel <= 5 Then
                    UpdateChart()
                    ReportLogicFrequency()
                    If DisplayLevel <> 3 Then
                        ReportPlayedWon()
                        ReportCounters()
                    End If
                    If DisplayLevel <= 4 And Not (DisplayLevel = 3) Then
                        ListPossibleMoves()
                        PicDisplay()
                        Wait(tbDelayBetweenMoves.Value)
                        If PauseHere Then PauseUntilUnpaused()
                        If StopEverything Then Exit For
                    End If
                End If
            End If
            ' At levels 6 and 7 totals are reported only every 1000 games, for example after games
            ' 1000 and 2000; counters and progress are added only at level 6.
            If DisplayLevel >= 6 Then
                If I Mod 1000 = 0 Then
                    ReportPlayedWon()
                    If DisplayLevel = 6 Then
                        ReportCounters()
                        ReportProgress(I, StartTicks, 1000, T1, LastTicks)
                    End If
                End If
            End If

            ' Progress is also reported whenever more than VariationFromTicks, 200 ticks, have
            ' passed since T1.
            If (GetTickCount - T1) > VariationFromTicks Then ReportProgress(I, StartTicks, VariationFromTicks, T1, LastTicks)

            ' DoEvents lets clicks on the pause and stop buttons run and set PauseHere or
            ' StopEverything before those flags are checked.
            Application.DoEvents()
            If PauseHere Then PauseUntilUnpaused()
            If StopEverything Then Exit For
        Next I
        ProgressBar1.Value = ProgressBar1.Maximum
        ReportPlayedWon()
        ReportCounters()
        ReportLogicFrequency()
        UpdateChart()

    End Sub

    ''' <summary>
    ''' Pauses play when the top-ranked move's logic is marked Break. With chkOnlyBreakIftwo
    ''' checked, a break needs the first two moves to share a priority, but a single possible move
    ''' still breaks.
    ''' </summary>
    Public Sub CheckForBreak()
        Dim TakeABreak As Boolean
        TakeABreak = False
        If MoveLogic(PossibleMoves(1).LogicIndex).Break Then
            If chkOnlyBreakIftwo.Checked And (nPossibleMoves > 1) Then
                If PossibleMoves(1).Priority = PossibleMoves(2).Priority Then TakeABreak = True
            Else
                TakeABreak = True
            End If
        End If
        If TakeABreak Then
            butPauseHere.Text = "Resume"
            PauseHere = True
            PauseUntilUnpaused()
        End If

    End Sub

End Class
