''' <summary>Single games: deal, next move, play to end, back to deal, seeds, decks and options.</summary>
Public Class GameTests

    ''' <summary>
    ''' A new instance, and so a new window, for each fact.
    ''' </summary>
    Private ReadOnly W As frmSolitaire = NewWindow()

    ''' <summary>Where every card lies and what the move list says.</summary>
    Private Function Table() As String
        ' The card picture positions for IDs 1 to 52 joined with the move list text; two equal
        ' strings mean the same layout and the same offered moves.
        Return String.Join(";", Enumerable.Range(1, 52).Select(Function(C) W.picCard(C).Location.ToString())) & W.txtPossibleMoves.Text
    End Function

    Private Function ListedMoves() As String()
        ' Blank lines of the move box are dropped so the count matches nPossibleMoves.
        Return W.txtPossibleMoves.Lines.Where(Function(Line) Line <> "").ToArray()
    End Function

    <Fact>
    Public Sub DealLaysOutTheTableAndListsTheMoves()
        OnUi(Sub()
                 W.butDeal.PerformClick()
                 ' Deck(0) is unused; entries 1 to 52 hold each card ID once.
                 Assert.Equal(Enumerable.Range(1, 52), W.Deck.Skip(1).OrderBy(Function(C) C))
                 For Col As Integer = 1 To 7
                     ' Column Col gets Col - 1 hidden cards and one face up, whose picture sits at
                     ' x = 10 + (Col - 1) * 81, y = 116 + (Col - 1) * 8, so column 3's is at (172,
                     ' 132), and it shows that card's face.
                     Assert.Equal(Col - 1, W.NTableHidden(Col))
                     Assert.Equal(1, W.NTableVisible(Col))
                     Dim Top As PictureBox = W.picCard(W.TableVisible(Col, 1))
                     Assert.Equal(New Point(10 + (Col - 1) * 81, 116 + (Col - 1) * 8), Top.Location)
                     Assert.Same(W.Card(W.TableVisible(Col, 1)).CardFace, Top.Image)
                 Next
                 ' Draw three turns 3 of the 24 stock cards, leaving 21 hidden.
                 Assert.Equal(3, W.NStackVisible)
                 Assert.Equal(21, W.NStackHidden)
                 ' Hidden stock cards show the shared back image.
                 Assert.Same(W.CardBack, W.picCard(W.StackHidden(1)).Image)
                 Dim Lines() As String = ListedMoves()
                 Assert.Equal(W.nPossibleMoves, Lines.Length)
                 For I As Integer = 1 To W.nPossibleMoves
                     ' Each listed line is the priority in two digits, two spaces, then the
                     ' description, so priority 5 begins "05  "; priorities never fall going down
                     ' the list.
                     Assert.Equal(Format(W.PossibleMoves(I).Priority, "00  ") & W.PossibleMoves(I).Description, Lines(I - 1))
                     If I > 1 Then Assert.True(W.PossibleMoves(I - 1).Priority <= W.PossibleMoves(I).Priority)
                 Next

                 ' Draw one with a sequenced deck: the deck is IDs 1 to 52 in order and the table
                 ' takes the first 1 + 2 + ... + 7 = 28, so the one turned stock card is ID 29 and
                 ' 23 stay hidden.
                 W.optDraw1.PerformClick()
                 W.chkSequencedDeck.Checked = True
                 W.butDeal.PerformClick()
                 Assert.Equal(Enumerable.Range(1, 52), W.Deck.Skip(1))
                 Assert.Equal(1, W.NStackVisible)
                 Assert.Equal(23, W.NStackHidden)
                 Assert.Equal(29, W.StackVisible(1))
             End Sub)
    End Sub

    <Fact>
    Public Sub NextMovePlaysTheTopMoveUntilTheGameEnds()
        OnUi(Sub()
                 W.tbAnimationSpeed.Value = 1
                 W.butDeal.PerformClick()
                 Dim First As frmSolitaire.MoveStructure = W.PossibleMoves(1)
                 ' The window's first deal comes from a fixed seed, so the test can rely on its
                 ' first offered move going to an ace pile.
                 Assert.True(First.ColTo < 0, "the seeded first deal starts with a move to an ace pile")
                 W.butNextMove.PerformClick()
                 ' A negative ColTo names ace pile -ColTo, and after the move that pile's top,
                 ' Aces(n), is the moved card.
                 Assert.Equal(First.CardID, W.Aces(-First.ColTo))
                 ' Ace pile n is drawn at x = 10 + (2 + n) * 81, y = 10, since ColTo is -n; pile 1
                 ' sits at (253, 10).
                 Assert.Equal(New Point(10 + (2 - First.ColTo) * 81, 10), W.picCard(First.CardID).Location)
                 ' fUtg counts this game's uses of the rule, now 1.
                 Assert.Equal(1, W.MoveLogic(First.LogicIndex).fUtg)
                 ' The list is rebuilt after the move and no longer offers the move just played.
                 Assert.Equal(W.nPossibleMoves, ListedMoves().Length)
                 Assert.DoesNotContain(First.Description, W.txtPossibleMoves.Text)

                 ' At most 2000 presses, so a game that does not end fails the assertion instead
                 ' of looping forever.
                 For Presses As Integer = 1 To 2000
                     If W.GameOver Then Exit For
                     W.butNextMove.PerformClick()
                 Next
                 Assert.True(W.GameOver)
                 Assert.Equal("End of Game, no more moves", W.txtPossibleMoves.Text)
                 Dim AtEnd As String = Table()
                 ' Once the game is over, Next Move leaves the cards and the list unchanged.
                 W.butNextMove.PerformClick()
                 Assert.Equal(AtEnd, Table())
             End Sub)
    End Sub

    <Fact>
    Public Sub PlayToEndWaitsBetweenMovesAndPausesAtABreak()
        Dim PausedText As String = Nothing
        Dim Started As Integer
        OnUi(Sub()
                 W.butDeal.PerformClick()
                 ' A break on rule 13, and 20 ms between moves.
                 W.MoveLogic(13).Break = True
                 W.tbDelayBetweenMoves.Value = 20
                 ' At the break play waits for Pause/Resume to be pressed; the rule is then let go.
                 Dim Tick As New System.Windows.Forms.Timer With {.Interval = 50}
                 AddHandler Tick.Tick, Sub()
                                           ' The timer polls every 50 ms and acts only once play
                                           ' has paused at the break.
                                           If Not W.PauseHere Then Exit Sub
                                           PausedText = W.butPauseHere.Text
                                           ' The break is cleared before resuming so play does not
                                           ' stop at rule 13 again.
                                           W.MoveLogic(13).Break = False
                                           W.butPauseHere.PerformClick()
                                       End Sub
                 Tick.Start()
                 Started = Environment.TickCount
                 ' PerformClick returns only after the game ends, the timer having resumed play
                 ' from inside it.
                 W.butPlayToEnd.PerformClick()
                 Tick.Dispose()
             End Sub)
        ' Elapsed includes the wait at the break, so it can only exceed the sum of the delays.
        Dim Elapsed As Integer = Environment.TickCount - Started
        Assert.Equal("Resume", PausedText)
        OnUi(Sub()
                 Assert.True(W.GameOver)
                 Assert.Equal("End of Game, no more moves", W.txtPossibleMoves.Text)
                 Assert.Equal("Pause", W.butPauseHere.Text)
                 Dim Moves As Long = W.MoveLogic.Sum(Function(L) L.fUtg)
                 ' Each move played waits the 20 ms delay, so 80 moves counted by fUtg need at
                 ' least 1600 ms.
                 Assert.True(Elapsed >= Moves * 20, Elapsed & " ms for " & Moves & " moves")
             End Sub)
    End Sub

    <Fact>
    Public Sub OnlyBreakIfTwoNeedsTheTopTwoMovesToShareAPriority()
        OnUi(Sub()
                 W.MoveLogic(13).Break = True
                 W.chkOnlyBreakIftwo.Checked = True
                 ' Two offered moves, the first from rule 13 with priority 13; at priority 14 the
                 ' second does not share it, so with chkOnlyBreakIftwo checked CheckForBreak
                 ' returns without pausing.
                 W.nPossibleMoves = 2
                 W.PossibleMoves(1).LogicIndex = 13 : W.PossibleMoves(1).Priority = 13
                 W.PossibleMoves(2).Priority = 14
                 W.CheckForBreak()
                 Assert.False(W.PauseHere)
                 ' Sharing a priority, play pauses until Resume is pressed.
                 W.PossibleMoves(2).Priority = 13
                 Dim Paused As Boolean
                 ' CheckForBreak does not return while paused, so a timer records PauseHere from
                 ' inside the wait and then presses Resume.
                 Dim Tick As New System.Windows.Forms.Timer With {.Interval = 50}
                 AddHandler Tick.Tick, Sub()
                                           ' Disposed on its first tick so it fires only once.
                                           Tick.Dispose()
                                           Paused = W.PauseHere
                                           W.butPauseHere.PerformClick()
                                       End Sub
                 Tick.Start()
                 W.CheckForBreak()
                 Assert.True(Paused)
                 ' Resume clears PauseHere before CheckForBreak returns.
                 Assert.False(W.PauseHere)
             End Sub)
    End Sub

    <Fact>
    Public Sub BackToDealDealsTheSameDeckAgain()
        OnUi(Sub()
                 W.butDeal.PerformClick()
                 Dim Dealt As String = Table()
                 For Moves As Integer = 1 To 5
                     W.butNextMove.PerformClick()
                 Next
                 ' Five moves change the table; Back to Deal restores every card's place and the
                 ' move list, and empties all four ace piles.
                 Assert.NotEqual(Dealt, Table())
                 W.butBackToDeal.PerformClick()
                 Assert.Equal(Dealt, Table())
                 Assert.Equal(0, W.Aces.Sum())
             End Sub)
    End Sub

    <Fact>
    Public Sub DefaultSequenceRepeatsTheDealsAndRandomizeChangesThem()
        OnUi(Sub()
                 ' Deals once and returns the deck as a comma-joined string for comparison.
                 Dim Deal As Func(Of String) = Function()
                                                   W.butDeal.PerformClick()
                                                   Return String.Join(",", W.Deck)
                                               End Function
                 Dim FirstDeals As New List(Of String)
                 ' Each of the two generators is checked the same way: Default Sequence restarts
                 ' it, so the next two deals repeat, while Randomize gives a different first deal.
                 For Each Generator As RadioButton In {W.optMT, W.optVBrnd}
                     Generator.PerformClick()
                     W.butDefaultSequence.PerformClick()
                     Dim A As String = Deal(), B As String = Deal()
                     Assert.NotEqual(A, B)
                     W.butDefaultSequence.PerformClick()
                     Assert.Equal(A, Deal())
                     Assert.Equal(B, Deal())
                     W.butRandomize.PerformClick()
                     Assert.NotEqual(A, Deal())
                     FirstDeals.Add(A)
                 Next
                 ' The two generators give different first deals from their default sequences.
                 Assert.NotEqual(FirstDeals(0), FirstDeals(1))
                 ' Reset, the twister starts again from its default seed, 5489, whose first number is 3499211612.
                 init_genrand(1)
                 genrand_int32()
                 ResetMT()
                 Assert.Equal(3499211612.0, genrand_int32())
             End Sub)
    End Sub

    <Fact>
    Public Sub SavedDeckLoadsTheSameGame()
        Dim DeckFile As String = TempFile("deck.txt")
        Dim Dealt As String = Nothing, Deck() As Integer = Nothing
        OnUi(Sub()
                 W.butDeal.PerformClick()
                 Dealt = Table()
                 Deck = W.Deck.ToArray()
             End Sub)
        WithDialog(Sub() OnUi(Sub() W.SaveThisDeckToolStripMenuItem.PerformClick()), FileAnswer(DeckFile))
        Dim Lines() As String = File.ReadAllLines(DeckFile)
        ' One line per card in deck order: its ID in two digits, a space, then TextIt's name.
        Assert.Equal(52, Lines.Length)
        OnUi(Sub()
                 For I As Integer = 1 To 52
                     Assert.Equal(Format(Deck(I), "00") & " " & W.TextIt(Deck(I)), Lines(I - 1))
                 Next
                 ' A fresh deal, so a later load has a different table to replace.
                 W.butDeal.PerformClick()
             End Sub)
        Dim Other As String = OnUi(Function() Table())
        ' With FileAnswer(Nothing) the load changes nothing.
        WithDialog(Sub() OnUi(Sub() W.LoadADeckToolStripMenuItem.PerformClick()), FileAnswer(Nothing))
        Assert.Equal(Other, OnUi(Function() Table()))
        ' Loading the saved file brings back the same deck and the same layout as when it was
        ' saved.
        WithDialog(Sub() OnUi(Sub() W.LoadADeckToolStripMenuItem.PerformClick()), FileAnswer(DeckFile))
        OnUi(Sub()
                 Assert.Equal(Deck, W.Deck)
                 Assert.Equal(Dealt, Table())
             End Sub)
        ' A file with a short or non-numeric line is refused after a message; the deck stays.
        File.WriteAllLines(DeckFile, {"01 Ace of Clubs", "xx"})
        ' The message box is answered OK.
        WithDialog(Sub() OnUi(Sub() W.LoadADeckToolStripMenuItem.PerformClick()), FileAnswer(DeckFile), Sub(Message) Message.DialogResult = DialogResult.OK)
        OnUi(Sub()
                 Assert.Equal(Deck, W.Deck)
                 ' Back to Deal still deals the saved deck, so the refused load left it intact.
                 W.butBackToDeal.PerformClick()
                 Assert.Equal(Dealt, Table())
             End Sub)
    End Sub

    <Fact>
    Public Sub TimesAroundEndsThePassesThroughTheStock()
        OnUi(Sub()
                 ' Times around 1 and 3, and 20 passes for the Lots option.
                 For Each Choice As KeyValuePair(Of RadioButton, Integer) In {New KeyValuePair(Of RadioButton, Integer)(W.optAround1, 1),
                                                                               New KeyValuePair(Of RadioButton, Integer)(W.optAround3, 3),
                                                                               New KeyValuePair(Of RadioButton, Integer)(W.optAroundLots, 20)}
                     Choice.Key.PerformClick()
                     W.butDeal.PerformClick()
                     Dim FirstPass As String = Nothing
                     For Pass As Integer = 1 To Choice.Value
                         ' The waste's top card after each draw of three; the next pass draws the same.
                         Dim Drawn As New List(Of Integer)(W.StackVisible.Skip(W.NStackVisible).Take(Math.Min(W.NStackVisible, 1)))
                         ' Draw until the stock is empty, recording the top card after each turn.
                         Do While W.NStackHidden > 0
                             W.TurnOverTheNextStackCards()
                             Drawn.Add(W.StackVisible(W.NStackVisible))
                         Loop
                         If FirstPass Is Nothing Then FirstPass = String.Join(",", Drawn)
                         ' Every pass must draw the same sequence as the first, so flipping keeps
                         ' the stock's order.
                         Assert.Equal(FirstPass, String.Join(",", Drawn))
                         W.DeterminePossibleMoves()
                         Dim CanFlip As Boolean = Enumerable.Range(1, W.nPossibleMoves).Any(Function(I) W.PossibleMoves(I).Description = "Can flip deck")
                         ' Flipping is offered, and TableLabel shows "O", only while passes
                         ' remain; on the last pass it shows "X".
                         Assert.Equal(Pass < Choice.Value, CanFlip)
                         Assert.Equal(If(Pass < Choice.Value, "O", "X"), W.TableLabel.Text)
                         If CanFlip Then W.FlipOverTheDeck()
                         ' A flip returns all 24 stock cards to the hidden stock.
                         Assert.Equal(If(CanFlip, 24, 0), W.NStackHidden)
                     Next
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub EqualMovesPreferTheColumnWithMostOrFewestHiddenCards()
        OnUi(Sub()
                 W.butDeal.PerformClick()
                 ' 6 of Clubs alone in column 1; 5 of Hearts over one hidden card in column 2, 5 of
                 ' Diamonds over three in column 3: two moves of rule 10.
                 W.ResetArrays()
                 W.NTableVisible(1) = 1 : W.TableVisible(1, 1) = 6
                 W.NTableHidden(2) = 1 : W.TableHidden(2, 1) = 2
                 W.NTableVisible(2) = 1 : W.TableVisible(2, 1) = 31
                 W.NTableHidden(3) = 3 : W.TableHidden(3, 1) = 3 : W.TableHidden(3, 2) = 4 : W.TableHidden(3, 3) = 7
                 W.NTableVisible(3) = 1 : W.TableVisible(3, 1) = 18
                 ' Most picks the 5 of Diamonds, ID 18, with three hidden cards under it; Least
                 ' picks the 5 of Hearts, ID 31, with one, and it goes to column 1.
                 W.optMost.PerformClick()
                 W.DeterminePossibleMoves()
                 Assert.Equal(2, W.nPossibleMoves)
                 Assert.Equal(18, W.PossibleMoves(1).CardID)
                 W.optLeast.PerformClick()
                 W.DeterminePossibleMoves()
                 Assert.Equal(31, W.PossibleMoves(1).CardID)
                 Assert.Equal(1, W.PossibleMoves(1).ColTo)
             End Sub)
    End Sub

    <Fact>
    Public Sub DelayLabelShowsSeconds()
        OnUi(Sub()
                 W.tbDelayBetweenMoves.Value = 1500
                 ' 1500 ms reads as 1.5 secs.
                 Assert.Equal("1.5 secs", W.lbl03.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub TableAndAcePileMovesFollowKlondikeRules()
        OnUi(Sub()
                 ' One rank lower, the other colour; an ace never goes onto the table.
                 Assert.True(W.isLegitTableMove(31, 6))
                 Assert.False(W.isLegitTableMove(18, 32))
                 Assert.False(W.isLegitTableMove(5, 6))
                 Assert.False(W.isLegitTableMove(6, 5))
                 Assert.False(W.isLegitTableMove(27, 2))
                 W.ResetArrays()
                 ' Ace of Hearts, 2 of Clubs and 3 of Diamonds exposed; the Clubs pile holds its ace.
                 W.Aces(1) = 1
                 W.NTableVisible(1) = 1 : W.TableVisible(1, 1) = 27
                 W.NTableVisible(2) = 1 : W.TableVisible(2, 1) = 2
                 W.NTableVisible(3) = 1 : W.TableVisible(3, 1) = 16
                 W.nPossibleMoves = 0
                 ' Ace piles are numbered by suit, 1 Clubs to 4 Spades: the Ace of Hearts opens
                 ' pile 3, the 2 of Clubs follows the ace on pile 1, and the 3 of Diamonds is not
                 ' offered while pile 2 is empty; here the moves come in the order of their
                 ' columns.
                 W.CanMoveTableCardToAcePile()
                 Dim Offered As Func(Of String()) = Function() Enumerable.Range(1, W.nPossibleMoves).Select(Function(I) W.PossibleMoves(I).CardID & ">" & W.PossibleMoves(I).ColTo).ToArray()
                 Assert.Equal({"27>-3", "2>-1"}, Offered())
                 ' Any suit pile's top comes back onto the table for the stack's top to follow: 5 of
                 ' Clubs onto 6 of Hearts for 4 of Diamonds, 5 of Diamonds onto 6 of Spades for 4 of Clubs.
                 W.ResetArrays()
                 W.Aces(1) = 5 : W.Aces(2) = 18
                 W.NTableVisible(1) = 1 : W.TableVisible(1, 1) = 32
                 W.NTableVisible(2) = 1 : W.TableVisible(2, 1) = 45
                 W.nPossibleMoves = 0
                 W.NStackVisible = 1
                 ' Each call looks at the current stack top; the two calls offer the 5 of Clubs
                 ' onto column 1 and the 5 of Diamonds onto column 2.
                 For Each StackTop As Integer In {17, 4}
                     W.StackVisible(1) = StackTop
                     W.CanMoveBackAceCard()
                 Next
                 Assert.Equal({"5>1", "18>2"}, Offered())
             End Sub)
    End Sub
End Class
