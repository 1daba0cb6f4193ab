''' <summary>Batch play, its statistics, chart and results, and resetting the counters.</summary>
Public Class BatchTests

    ''' <summary>
    ''' xUnit creates a new instance of the test class for each fact, so every test here drives a
    ''' window of its own.
    ''' </summary>
    Private ReadOnly W As frmSolitaire = NewWindow()

    ''' <summary>Sets up a batch as a user does and presses Play; returns when it ends.</summary>
    Private Sub PlayBatch(ByVal Level As RadioButton, ByVal Games As Integer)
        ' The level is clicked before the game count is set and Play is pressed, so the batch runs
        ' at that display level; each test asserts straight after this returns.
        Level.PerformClick()
        W.NumericUpDown1.Value = Games
        W.butMultiPlayGo.PerformClick()
    End Sub

    ''' <summary>How many pixels of the chart, as it shows, have the colour.</summary>
    Private Function ChartPixels(ByVal Wanted As Color) As Integer
        ' DrawToBitmap renders the chart's OnPaint into a bitmap of the chart's size, so the count
        ' reflects what the chart draws at that moment.
        Using Picture As New Bitmap(W.Chart1.Width, W.Chart1.Height)
            W.Chart1.DrawToBitmap(Picture, New Rectangle(Point.Empty, Picture.Size))
            Dim Count As Integer
            For X As Integer = 0 To Picture.Width - 1
                For Y As Integer = 0 To Picture.Height - 1
                    ' Colours are compared by ToArgb because Color equality also compares the
                    ' name, and a pixel read back never equals a named colour such as Color.Red.
                    If Picture.GetPixel(X, Y).ToArgb() = Wanted.ToArgb() Then Count += 1
                Next
            Next
            Return Count
        End Using
    End Function

    <Fact>
    Public Sub BatchCountsComeOutRightAtEveryLevel()
        OnUi(Sub()
                 ' The array order matches DisplayLevel: index Level - 1 holds the button for
                 ' levels 1 to 7, Warp being 7.
                 Dim Levels() As RadioButton = {W.optShowAllMoves, W.optShowStartAndEndGameOnly, W.optShowStartGameOnly,
                                                W.optShowEndGameOnly, W.optTurbo, W.optLight, W.optWarp}
                 For Level As Integer = 1 To 7
                     ' Counters are reset before each level so every check below sees only this
                     ' level's games.
                     W.butResetCounters.PerformClick()
                     ' Levels 1 to 4 play 2 games each, levels 5 to 7 play 200.
                     Dim Games As Integer = If(Level <= 4, 2, 200)
                     PlayBatch(Levels(Level - 1), Games)
                     Assert.Equal(Level, W.DisplayLevel)
                     Assert.Equal(Games, W.Played)
                     Assert.Equal(Format(Games, "#,##0"), W.Label8.Text)
                     Assert.Equal(Format(W.Won, "#,##0"), W.Label11.Text)
                     ' The progress bar ends full whatever the level.
                     Assert.Equal(W.ProgressBar1.Maximum, W.ProgressBar1.Value)
                     Dim Used As Long = W.MoveLogic.Sum(Function(L) L.fUCum)
                     ' Rule use counts stay at zero exactly at level 7, Warp, and are nonzero at
                     ' every other level.
                     Assert.Equal(Level = 7, Used = 0)
                     For Row As Integer = 0 To 17
                         ' Column 6 of a grid row holds the MoveLogic index it shows, so the row's
                         ' cumulative counts in columns 4 and 5 are matched to that rule, whatever
                         ' order the 18 rows are in.
                         Dim Logic As frmSolitaire.MoveLogicStructure = W.MoveLogic(CInt(W.dgvLogic.Rows(Row).Cells(6).Value))
                         Assert.Equal(Logic.fOCum, CLng(W.dgvLogic.Rows(Row).Cells(4).Value))
                         Assert.Equal(Logic.fUCum, CLng(W.dgvLogic.Rows(Row).Cells(5).Value))
                     Next
                     If Level = 7 Then
                         ' At Warp the money label stays empty, and the chart array, money and
                         ' tally checks below are skipped.
                         Assert.Equal("", W.Label9.Text)
                         Continue For
                     End If
                     ' Each game counts once in the chart's arrays, at the cards it sent to the ace piles.
                     Dim Counts = Enumerable.Range(0, 53).Select(Function(J) W.ArrayRed(J) + W.ArrayGreen(J)).ToArray()
                     Assert.Equal(Games, Counts.Sum())
                     ' Cards out over the batch: for example one game ending with 10 cards out and
                     ' one with 52 give 10 + 52 = 62, so Made must be 310.
                     Dim CardsOut As Long = Enumerable.Range(0, 53).Sum(Function(J) J * Counts(J))
                     ' Only games with all 52 cards out count in ArrayGreen(52), and that count
                     ' equals Won.
                     Assert.Equal(W.ArrayGreen(52), W.Won)
                     ' Scoring as checked here: 52 dollars paid per game and 5 won per card sent
                     ' out, Net being Made minus Gambled; Label9 shows the gamble negated, so 200
                     ' games give -$10,400.
                     Assert.Equal(52L * Games, W.Gambled)
                     Assert.Equal(5 * CardsOut, W.Made)
                     Assert.Equal(W.Made - W.Gambled, W.Net)
                     Assert.Equal(Format(-52 * Games, "$#,##0"), W.Label9.Text)
                     Assert.Equal(Format(W.Made, "$#,##0"), W.Label10.Text)
                     Assert.Equal(Format(W.Net, "$#,##0"), W.Label12.Text)
                     Assert.Equal(CStr(W.NoAces), W.Label21.Text)
                     Assert.Equal(CStr(W.nAllOneColor), W.Label25.Text)
                     Assert.Equal(CStr(W.nNoMoveOnDeal), W.Label30.Text)
                     ' Only at level 5, Turbo, are the timing labels and chart pixels checked.
                     If Level = 5 Then
                         ' A few seconds of play: the progress labels were set, and the chart shows bars.
                         Assert.Matches("^\d+ seconds?$", W.Label5.Text)
                         Assert.NotEqual("", W.Label22.Text)
                         Assert.Matches("^\d+\.\d\d games/sec", W.Label16.Text)
                         Assert.Matches("^\d+\.\d\d games/sec$", W.Label32.Text)
                         ' Red bars show after 200 games, and green ones show exactly when some
                         ' game ended with 11 or more cards out.
                         Assert.True(ChartPixels(Color.Red) > 0)
                         Assert.Equal(Counts.Skip(11).Sum() > 0, ChartPixels(Color.Green) > 0)
                     End If
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub ThousandsOfGamesAtWarpRunToTheirEnd()
        OnUi(Sub()
                 PlayBatch(W.optWarp, 3000)
                 Assert.Equal(3000, W.Played)
                 ' Label6 shows the win rate and then its inverse: with 3000 played and 30 won it
                 ' reads "1.000%, 1 in 100.000".
                 Assert.Equal(Format(W.Won / W.Played, "0.000%") & ", 1 in " & Format(W.Played / W.Won, "0.000"), W.Label6.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsAndPauseHoldsARunningBatch()
        Dim PlayedWhenPaused, PlayedBeforeResume As Long
        Dim PauseText As String = Nothing
        OnUi(Sub()
                 Dim Steps As Integer
                 ' A WinForms timer ticks through the UI thread's message loop, so its ticks, 300
                 ' ms apart, can fire during the batch only while the batch lets messages be
                 ' handled.
                 Dim Tick As New System.Windows.Forms.Timer With {.Interval = 300}
                 AddHandler Tick.Tick, Sub()
                                           Steps += 1
                                           ' Tick 1 pauses and records the button text and game
                                           ' count, tick 2 records the count again and resumes,
                                           ' tick 3 stops the timer and then the batch.
                                           Select Case Steps
                                               Case 1
                                                   W.butPauseHere.PerformClick()
                                                   PauseText = W.butPauseHere.Text
                                                   PlayedWhenPaused = W.Played
                                               Case 2
                                                   PlayedBeforeResume = W.Played
                                                   W.butPauseHere.PerformClick()
                                               Case 3
                                                   Tick.Stop()
                                                   W.butMultiPlayStop.PerformClick()
                                           End Select
                                       End Sub
                 Tick.Start()
                 ' Ten million games keep the batch running until Stop ends it.
                 PlayBatch(W.optLight, 10000000)
                 Tick.Dispose()
                 Assert.Equal("Resume", PauseText)
                 ' No game was played between pause and resume.
                 Assert.Equal(PlayedWhenPaused, PlayedBeforeResume)
                 ' At least one game was played after resuming, and Stop ended the batch before
                 ' all its games were played.
                 Assert.InRange(W.Played, PlayedBeforeResume + 1, 9999999)
                 ' After Stop the progress bar is still full and the pause button reads Pause
                 ' again.
                 Assert.Equal(W.ProgressBar1.Maximum, W.ProgressBar1.Value)
                 Assert.Equal("Pause", W.butPauseHere.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub AcesShowingKeepsOnlyDealsWithThatManyAces()
        OnUi(Sub()
                 ' Only deals showing exactly 2 aces among the face-up cards are to be played.
                 W.chkAcesShowing.Checked = True
                 W.numAcesShowing.Value = 2
                 PlayBatch(W.optWarp, 20)
                 Assert.Equal(20, W.Played)
                 ' The last deal of the batch, dealt again.
                 W.butBackToDeal.PerformClick()
                 ' The eight cards face up after a deal: the showing card of each of the 7 columns
                 ' and the stock's top visible card; Card(...).Value = 1 marks an ace.
                 Dim Showing As IEnumerable(Of Integer) = Enumerable.Range(1, 7).Select(Function(Col) W.TableVisible(Col, 1)).Concat({W.StackVisible(W.NStackVisible)})
                 Assert.Equal(2, Showing.Count(Function(Card) W.Card(Card).Value = 1))
             End Sub)
    End Sub

    <Fact>
    Public Sub ResetCountersZeroesCountersLabelsChartAndFrequencies()
        OnUi(Sub()
                 PlayBatch(W.optTurbo, 30)
                 W.butResetCounters.PerformClick()
                 Assert.Equal(0L, W.Played + W.Won + W.Gambled + W.Made + W.NoAces + W.NoMoves + W.nAllOneColor + W.nNoMoveOnDeal)
                 For Each Value As Label In {W.Label5, W.Label6, W.Label8, W.Label9, W.Label10, W.Label11, W.Label12, W.Label16, W.Label19,
                                             W.Label21, W.Label22, W.Label25, W.Label26, W.Label27, W.Label29, W.Label30, W.Label31, W.Label32}
                     Assert.Equal("", Value.Text)
                 Next
                 ' Both chart arrays are emptied, and the chart then draws no red or green pixels.
                 Assert.Equal(0L, W.ArrayRed.Sum() + W.ArrayGreen.Sum())
                 Assert.Equal(0, ChartPixels(Color.Red))
                 Assert.Equal(0, ChartPixels(Color.Green))
                 ' The cumulative and this-game frequencies of every rule are zeroed too.
                 Assert.Equal(0L, W.MoveLogic.Sum(Function(L) L.fOCum + L.fUCum + L.fOtg + L.fUtg))
                 ' The logic tab, when opened, shows the zeroed frequencies.
                 W.TabControl1.SelectedIndex = 1
                 For Row As Integer = 0 To 17
                     ' Columns 2 to 5 are the frequency columns of each of the 18 rule rows;
                     ' columns 4 and 5 hold the cumulative ones, as the first batch test matches
                     ' them.
                     For Col As Integer = 2 To 5
                         Assert.Equal(0L, CLng(W.dgvLogic.Rows(Row).Cells(Col).Value))
                     Next
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub SavedResultsMatchTheCounters()
        ' The save dialog is handled by WithDialog with FileAnswer(ResultsFile), outside the UI
        ' call, and the file is read afterwards on the test thread.
        Dim ResultsFile As String = TempFile("results.txt")
        OnUi(Sub() PlayBatch(W.optTurbo, 40))
        WithDialog(Sub() OnUi(Sub() W.SaveResultsToolStripMenuItem.PerformClick()), FileAnswer(ResultsFile))
        Dim Lines() As String = File.ReadAllLines(ResultsFile)
        OnUi(Sub()
                 ' The window's default options, unchanged here, are draw three and three times
                 ' around.
                 Assert.Contains("Draw Three, Three Times Around", Lines)
                 Assert.Contains("Games Played: 40", Lines)
                 Assert.Contains("Games Won:    " & W.Won, Lines)
                 ' 40 games at 52 dollars each make 2080 gambled.
                 Assert.Contains("Gambled $:    2080", Lines)
                 Assert.Contains("Made $:       " & W.Made, Lines)
                 Assert.Contains("Net $:        " & W.Net, Lines)
                 Assert.Contains("Games with all red or all black deal: " & W.nAllOneColor, Lines)
                 Assert.Contains("Games with no move on deal:           " & W.nNoMoveOnDeal, Lines)
                 Assert.Contains("Games where no Aces appear at all:    " & W.NoAces, Lines)
                 ' The rule lines are those matching "## *" after the "Logic priority:" header,
                 ' and they must list rules 1 to 18 in MoveLogic order, each as its number in two
                 ' digits, a space and the description.
                 Dim Rules As String() = Lines.SkipWhile(Function(Line) Line <> "Logic priority:").Where(Function(Line) Line Like "## *").ToArray()
                 Assert.Equal(Enumerable.Range(1, 18).Select(Function(N) Format(N, "00") & " " & W.MoveLogic(N).Description), Rules)
             End Sub)
    End Sub

    <Fact>
    Public Sub VegasTallyCardsOutAndWinFollowTheAcePiles()
        OnUi(Sub()
                 ' ResetArrays starts from empty ace piles, so only the piles set below count.
                 W.ResetArrays()
                 ' 3 Clubs, 2 Diamonds, no Hearts, 5 Spades: 10 cards out, 50 made for 52.
                 W.Aces(1) = 3 : W.Aces(2) = 15 : W.Aces(4) = 44
                 ' HowManyCardsOut reads each pile's top as a rank within its suit, IDs running 1
                 ' to 13 Clubs, 14 to 26 Diamonds, 27 to 39 Hearts and 40 to 52 Spades: 3 + (15 -
                 ' 13) + 0 + (44 - 39) = 10.
                 Assert.Equal(10, W.HowManyCardsOut())
                 Assert.False(W.DidWin())
                 ' UpdateCounters adds one game's gamble, winnings and no-ace and no-move tallies;
                 ' with Moved_Something True and cards out, neither tally grows.
                 W.Moved_Something = True
                 W.UpdateCounters()
                 Assert.Equal(52, W.Gambled)
                 Assert.Equal(50, W.Made)
                 Assert.Equal(-2, W.Net)
                 Assert.Equal(0, W.NoAces + W.NoMoves)
                 ' Each pile topped by its king, IDs 13, 26, 39 and 52, means 52 cards out and a
                 ' win.
                 W.Aces(1) = 13 : W.Aces(2) = 26 : W.Aces(3) = 39 : W.Aces(4) = 52
                 Assert.Equal(52, W.HowManyCardsOut())
                 Assert.True(W.DidWin())
                 ' UpdatePlayedWon counts the win that DidWin reports.
                 W.UpdatePlayedWon()
                 Assert.Equal(1, W.Won)
                 W.ResetArrays()
                 ' A second game with empty piles and no move: both tallies rise to 1, Gambled
                 ' reaches 104 while Made stays 50, so Net is 50 - 104 = -54.
                 W.Moved_Something = False
                 W.UpdateCounters()
                 Assert.Equal(1, W.NoAces)
                 Assert.Equal(1, W.NoMoves)
                 Assert.Equal(50L - 104L, W.Net)
             End Sub)
    End Sub

    <Fact>
    Public Sub CounterLabelsAndTimesReadAsWords()
        OnUi(Sub()
                 ' 1000 played with 3 won gives 3 / 1000 = 0.300% and 1000 / 3 = 333.333.
                 W.Played = 1000 : W.Won = 3
                 W.ReportPlayedWon()
                 Assert.Equal("1,000", W.Label8.Text)
                 Assert.Equal("0.300%, 1 in 333.333", W.Label6.Text)
                 Assert.Equal("59 seconds", W.CleverTimeFormat(59))
                 Assert.Equal("1 minute 1 second", W.CleverTimeFormat(61))
                 ' 700 seconds, 11 minutes 40 seconds, reads as whole minutes with a trailing
                 ' space, and 3725, 1 hour 2 minutes 5 seconds, shows hours and minutes only,
                 ' while 61 seconds still shows its second.
                 Assert.Equal("11 minutes ", W.CleverTimeFormat(700))
                 Assert.Equal("1 hour 2 minutes", W.CleverTimeFormat(3725))
                 Assert.Equal("2 days 1 hour", W.CleverTimeFormat(2 * 86400 + 3600))
             End Sub)
    End Sub
End Class
