' Simulates games of solitaire on the form: it shuffles and deals the 52 numbered cards into seven
' tableau columns, a stock made of hidden and visible piles, and four suit piles. It then
' repeatedly builds a list of candidate moves and executes the first one. Each candidate comes
' from a Can... check gated by a MoveLogic entry, whose Valid flag enables it and whose Priority
' is passed along with the move. DeterminePossibleMoves gathers the candidates, MakeMove executes
' PossibleMoves(1) plus any chained follow-up, then rebuilds the list. All state is form-level
' arrays where each N... count marks how many slots are live, and when optShowAllMoves is checked
' the same steps also move and repaint the card pictures. Per-game and cumulative counts of how
' often each logic occurs and is used are shown in dgvLogic, and helpers report simulation speed.
Imports System.IO
Imports System.Math

Partial Public Class frmSolitaire
    Inherits System.Windows.Forms.Form

#Region "New Simulation Process"
    ''' <summary>
    ''' Copies the four counters of each logic into the grid. Rows can be re-sorted by priority, so
    ''' the MoveLogic index is read back from column 6 of each row instead of being assumed from the
    ''' row number.
    ''' </summary>
    Public Sub ReportLogicFrequency()
        Dim Row As Integer, i As Long
        With dgvLogic
            For i = 1 To nMoveLogics
                Row = i - 1
                Dim j As Integer = .Rows(Row).Cells(6).Value
                .Rows(Row).Cells(2).Value = MoveLogic(j).fOtg
                .Rows(Row).Cells(3).Value = MoveLogic(j).fUtg
                .Rows(Row).Cells(4).Value = MoveLogic(j).fOCum
                .Rows(Row).Cells(5).Value = MoveLogic(j).fUCum
            Next i
            ' Resizes all nine grid columns, 0 to 8, to fit the new numbers.
            For i = 0 To 8
                .AutoResizeColumn(i)
            Next i
        End With
    End Sub
    ''' <summary>
    ''' Busy-waits while PauseHere is set; DoEvents keeps the form responsive so a UI handler can
    ''' clear the flag and end the loop.
    ''' </summary>
    Public Sub PauseUntilUnpaused()
        Do While PauseHere
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Tallies one decision: every listed move counts as occurring, per game and cumulatively, and
    ''' only PossibleMoves(1), the entry MakeMove executes, also counts as used. It reads entry 1
    ''' unconditionally, so at least one move must be listed.
    ''' </summary>
    Public Sub UpdateLogicFrequency()
        Dim LogicIndex As Integer
        ' the first card is always logic one.  This is just avoid going into the loop
        LogicIndex = PossibleMoves(1).LogicIndex
        With MoveLogic(LogicIndex)
            .fUtg += 1
            .fUCum += 1
            .fOtg += 1
            .fOCum += 1
        End With
        Dim i As Integer
        ' Starts at 2 because entry 1 was counted above; a logic listed several times is counted
        ' once per listing.
        For i = 2 To nPossibleMoves
            LogicIndex = PossibleMoves(i).LogicIndex
            With MoveLogic(LogicIndex)
                .fOtg += 1
                .fOCum += 1
            End With
        Next
    End Sub
    ''' <summary>
    ''' Clears per-game counters only, so cumulative counts carry across games, then shuffles, deals
    ''' and builds the first move list.
    ''' </summary>
    Public Sub NewGame()
        ResetGameLogics()

        Shuffle(chkSequencedDeck.Checked)
        Deal()
        DeterminePossibleMoves()
        ' Deal has just reset NoMoveOnDeal to False, so it ends True only when the opening
        ' position offers a single candidate.
        If nPossibleMoves = 1 Then NoMoveOnDeal = True
    End Sub

    ''' <summary>
    ''' Aces(s) holds the card number of suit s's top card, and suit s covers numbers (s-1)*13+1 to
    ''' s*13, so subtracting the suit's offset gives that pile's card count. Example: Aces(3)=31
    ''' (five of suit 3) adds 31-26=5; an empty pile (0) adds nothing.
    ''' </summary>
    Public Function HowManyCardsOut() As Integer
        Dim n As Integer = 0
        n = Aces(1)
        If Aces(2) <> 0 Then n += Aces(2) - 13
        If Aces(3) <> 0 Then n += Aces(3) - 26
        If Aces(4) <> 0 Then n += Aces(4) - 39
        HowManyCardsOut = n
    End Function
    Public Function DidWin() As Boolean
        ' Complete piles hold 13, 26, 39 and 52, whose sum is 130.
        If Aces(1) + Aces(2) + Aces(3) + Aces(4) = 130 Then
            DidWin = True
        Else
            DidWin = False
        End If
    End Function
    ''' <summary>
    ''' Pumps messages until WaitTime GetTickCount units have passed; zero returns at once.
    ''' </summary>
    Public Sub Wait(ByVal WaitTime As Integer)
        Dim StartTick As Integer
        If WaitTime = 0 Then Exit Sub
        StartTick = GetTickCount()
        Do While (GetTickCount() - StartTick) < WaitTime
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Updates the progress bar and speed labels after N games. LastTick and Nlast are ByRef so the
    ''' tick and game count of this report carry into the next call, giving the recent rate.
    ''' Example: 500 of a 1000 maximum after 50 s gives 10 games/sec overall and 50 s remaining.
    ''' </summary>
    Public Sub ReportProgress(ByVal N As Integer, ByVal StartTick As Integer, _
        ByVal ReportInterval As Long, ByRef LastTick As Double, ByRef Nlast As Long)
        Dim CurrentTick As Integer
        Dim OverallTicks As Double
        Dim RecentAvg As Double
        Dim OverallAvg As Double
        Dim RecentTicks As Double
        Dim TimeRemaining As Double

        CurrentTick = GetTickCount()
        OverallTicks = (CurrentTick - StartTick) / 1000
        RecentTicks = (CurrentTick - LastTick) / 1000
        ' Each rate guards its interval, leaving 0 instead of dividing by zero.
        If OverallTicks <> 0 Then OverallAvg = N / OverallTicks Else OverallAvg = 0
        If RecentTicks <> 0 Then RecentAvg = (N - Nlast) / RecentTicks Else RecentAvg = 0
        ' The estimate assumes the overall average rate holds for the games left up to
        ' ProgressBar1.Maximum.
        If OverallAvg <> 0 Then TimeRemaining = (ProgressBar1.Maximum - N) / OverallAvg Else TimeRemaining = 0
        LastTick = CurrentTick
        ProgressBar1.Value = N
        Label5.Text = CleverTimeFormat(OverallTicks)
        Label22.Text = CleverTimeFormat(TimeRemaining)
        Label16.Text = Format(OverallAvg, "0.00 games/sec, ")
        ' The recent-rate label is left as it was when no time has passed since the previous
        ' report.
        If RecentTicks <> 0 Then Label32.Text = Format(RecentAvg, "0.00 games/sec")

        ' Refresh repaints each label immediately instead of waiting for the message loop to get
        ' to it.
        Label5.Refresh()
        Label22.Refresh()
        Label16.Refresh()
        Label32.Refresh()
        Nlast = N
    End Sub
    ''' <summary>
    ''' Formats V seconds with units chosen by size, singularising units equal to 1. Example: 4000
    ''' gives 0 days, 1 hour, 6 minutes and 40 seconds, falls in the hour range and returns "1 hour
    ''' 6 minutes".
    ''' </summary>
    Public Function CleverTimeFormat(ByVal V As Double) As String
        Dim Days As Integer
        Dim Hours As Integer
        Dim Minutes As Integer
        Dim Seconds As Integer
        Dim S As String
        Days = CInt(V \ 86400)
        Hours = CInt((V - Days * 86400) \ 3600)
        Minutes = CInt((V - Days * 86400 - Hours * 3600) \ 60)
        Seconds = CInt(V - Days * 86400 - Hours * 3600 - Minutes * 60)
        ' From 600 to 3600 seconds the seconds are dropped; from a day upward the minutes are
        ' dropped.
        If V < 60 Then
            S = Format(V, "0 seconds")
        ElseIf V < 600 And V >= 60 Then
            S = Minutes & " minutes " & Seconds & " seconds"
        ElseIf V < 3600 And V >= 600 Then
            S = Minutes & " minutes "
        ElseIf V < 86400 And V >= 3600 Then
            S = Hours & " hours " & Minutes & " minutes"
        Else
            S = Days & " days " & Hours & " hours"
        End If
        ' Replace only changes a unit that the chosen range actually printed; otherwise S is
        ' unchanged.
        If Seconds = 1 Then S = Replace(S, "seconds", "second")
        If Minutes = 1 Then S = Replace(S, "minutes", "minute")
        If Hours = 1 Then S = Replace(S, "hours", "hour")
        If Days = 1 Then S = Replace(S, "days", "day")
        CleverTimeFormat = S
    End Function


#End Region

#Region "Initialize"

    ''' <summary>
    ''' Numbers the cards suit by suit, so card N has suit (N-1)\13+1 and value (N-1) Mod 13+1; e.g.
    ''' suit 3 value 5 is card 31. Suits 1 and 4 get Color 0, the same number ranges IsItBlack
    ''' tests.
    ''' </summary>
    Public Sub InitializeCards()
        Dim iSuit As Integer
        Dim iV As Integer
        Dim N As Integer
        N = 0
        For iSuit = 1 To 4
            For iV = 1 To 13
                N += 1
                With Card(N)
                    .Suit = iSuit
                    .Value = iV
                    If iSuit = 1 Or iSuit = 4 Then .Color = 0 Else .Color = 1
                End With
            Next iV
        Next iSuit
    End Sub

    ''' <summary>
    ''' Loads the logics from the embedded Default_Logic text: the first line is the count, then
    ''' each logic takes three lines in order (priority, description, valid flag), converted
    ''' implicitly from the strings. Any read or conversion error shows a message and ends the
    ''' application.
    ''' </summary>
    Public Sub InitializeLogic()
        Dim Logic_CurrentFile As String
        On Error GoTo RetrieveLogicFile_ERROR
        Dim SR As New System.IO.StringReader(My.Resources.Default_Logic)

        nMoveLogics = SR.ReadLine
        'first line has # of entries
        For n As Integer = 1 To nMoveLogics
            MoveLogic(n).Priority = SR.ReadLine
            MoveLogic(n).Description = SR.ReadLine
            MoveLogic(n).Valid = SR.ReadLine 'True/False
        Next
        SR.Close()
        lblLogicFile.Text = Logic_CurrentFile

        InitializeTableColors()
        InitializeLogicTable()
        Exit Sub

RetrieveLogicFile_ERROR:
        MsgBox("Error reading file: " & Logic_CurrentFile)
        SR.Close()
        End '"Couldn't read that file so end here"
    End Sub


    ''' <summary>
    ''' Builds the logic grid with one row per logic in index order, storing the index in column 6
    ''' so later updates still find each logic after the priority sort.
    ''' </summary>
    Public Sub InitializeLogicTable()
        With dgvLogic
            ' One row more than nMoveLogics is allocated; only rows 0 to nMoveLogics-1 are filled.
            .RowCount = nMoveLogics + 1

            .Columns(0).HeaderText = "Used?"
            .Columns(1).HeaderText = "Logic Description"
            .Columns(2).HeaderText = "Occurs"
            .Columns(3).HeaderText = "Used"
            .Columns(4).HeaderText = "Occurs"
            .Columns(5).HeaderText = "Used"
            .Columns(6).HeaderText = "Index"
            .Columns(7).HeaderText = "Priority"
            .Columns(8).HeaderText = "Break?"
            Dim n As Long
            Dim Row As Integer
            For n = 1 To nMoveLogics
                Row = n - 1
                .Rows(Row).Cells(0).Value = MoveLogic(n).Valid
                .Rows(Row).Cells(1).Value = MoveLogic(n).Description
                .Rows(Row).Cells(2).Value = MoveLogic(n).fOtg
                .Rows(Row).Cells(3).Value = MoveLogic(n).fUtg
                .Rows(Row).Cells(4).Value = MoveLogic(n).fOCum
                .Rows(Row).Cells(5).Value = MoveLogic(n).fUCum
                .Rows(Row).Cells(6).Value = n 'The index number
                .Rows(Row).Cells(7).Value = MoveLogic(n).Priority
                .Rows(Row).Cells(8).Value = MoveLogic(n).Break  'break boolean
                .Rows(Row).HeaderCell.Value = CStr(MoveLogic(n).Priority)
                .Rows(Row).Cells(1).Style.BackColor = MoveLogic(n).Color
            Next


            ' Tab 1 is selected while sorting and autosizing, then the user's previous tab is
            ' restored.
            Dim SavedView As Integer = TabControl1.SelectedIndex
            If SavedView <> 1 Then TabControl1.SelectTab(1)

            Dim col As DataGridViewColumn = .Columns(7)
            ' Ascending sort on the Priority column puts rows in priority order; each row header
            ' also shows its priority.
            .Sort(col, System.ComponentModel.ListSortDirection.Ascending)
            .AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)

            For n = 0 To 8
                .AutoResizeColumn(n)
            Next n
            If SavedView <> 1 Then TabControl1.SelectTab(SavedView)
        End With

    End Sub
    ''' <summary>
    ''' Clears only the per-game counters; the cumulative ones persist until ResetCumLogics.
    ''' </summary>
    Public Sub ResetGameLogics()
        Dim i As Integer

        For i = 1 To nMoveLogics
            MoveLogic(i).fOtg = 0
            MoveLogic(i).fUtg = 0
        Next
    End Sub
    ''' <summary>
    ''' Clears the cumulative counters that ResetGameLogics leaves alone.
    ''' </summary>
    Public Sub ResetCumLogics()
        Dim i As Integer

        For i = 1 To nMoveLogics
            MoveLogic(i).fOCum = 0
            MoveLogic(i).fUCum = 0
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Fills Deck(1..52) with a permutation of card numbers. The random branch draws without
    ''' replacement: for Di from 52 down it picks position Si among the Di cards still unplaced,
    ''' stores that card at Deck(Di) and closes the gap.
    ''' </summary>
    Public Sub Shuffle(ByVal SequencedDeck As Boolean)
        Dim PotentialDeck(52) As Integer
        Dim Si As Integer
        Dim Di As Integer
        Dim j As Integer

        'user chooses a sequenced deck by pushing the Sequenced Deck button
        If Not SequencedDeck Then
            For Di = 1 To 52
                PotentialDeck(Di) = Di
            Next
            For Di = 52 To 1 Step -1
                ' For a GetRND result r with 0 <= r < 1 this gives 1..Di; e.g. Di=52, r=0.5 gives
                ' 27.
                Si = Int(Di * GetRND() + 1)
                Deck(Di) = PotentialDeck(Si)

                ' Shifting later cards down one removes the chosen card and keeps the unplaced
                ' cards in slots 1 to Di-1.
                For j = Si To Di - 1
                    PotentialDeck(j) = PotentialDeck(j + 1)
                Next
            Next
        Else
            ' Deck(Di)=Di makes every deal identical.
            For Di = 1 To 52
                Deck(Di) = Di
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deals from Deck in order: 28 cards to the tableau, then NumberToDraw cards face up onto the
    ''' visible stack, then the rest face down onto the hidden stack.
    ''' </summary>
    Public Sub Deal()
        Dim i As Integer
        Dim D As Integer
        Dim Di As Integer
        Dim Top As Integer
        Di = 0
        D = 0
        Call ResetArrays()

        ' Pass j deals one card to each column j..7; the card landing in column j is its face-up
        ' card and the others go face down in slot j, so column i ends with i-1 hidden cards and
        ' one visible. Deck(1..7) go to columns 1..7, Deck(8..13) to columns 2..7, and so on, 28
        ' cards in all.
        For j As Integer = 1 To 7
            For i = j To 7
                Di = Di + 1
                D = Deck(Di)
                If i = j Then
                    NTableVisible(i) = 1
                    TableVisible(i, 1) = D
                    Card(D).Faceup = True
                Else
                    NTableHidden(i) += 1
                    TableHidden(i, j) = D
                    Card(D).Faceup = False
                End If
            Next
        Next

        ' The stock starts with NumberToDraw cards already turned up, before any draw move.
        NStackVisible = NumberToDraw
        For i = 1 To NStackVisible
            Di = Di + 1
            D = Deck(Di)
            StackVisible(i) = D
            Card(D).Faceup = True
        Next i

        ' The rest are stored in reverse so StackHidden(NStackHidden), the next card drawn, is
        ' Deck(Top+1). With three drawn, Top is 31 and 21 cards stay hidden.
        Top = Di
        For Di = 52 To Top + 1 Step -1
            D = Deck(Di)
            StackHidden(53 - Di) = D
            Card(D).Faceup = False
        Next Di
        NStackHidden = 52 - Top
        JustDealt = True
        TimesAround = 1

        GameOver = False
        Moved_Something = False
        NoMoveOnDeal = False
        AllOneColor = CheckIfAllOneColor()
    End Sub
    ''' <summary>
    ''' True only if the top visible stack card and the first visible card of every column share one
    ''' colour; the first mismatch leaves through Exit Function with the default False. Needs a
    ''' non-empty visible stack, as after Deal.
    ''' </summary>
    Public Function CheckIfAllOneColor() As Boolean
        Dim First As Boolean = IsItBlack(StackVisible(NStackVisible))
        For j As Integer = 1 To 7
            If IsItBlack(TableVisible(j, 1)) <> First Then Exit Function
        Next
        Return True
    End Function
    Public Function IsItBlack(ByVal J As Integer) As Boolean
        ' Numbers 1-13 and 40-52 are suits 1 and 4, the suits InitializeCards gives Color 0.
        If J <= 13 Or J >= 40 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Executes PossibleMoves(1), then any follow-up chained to it, then rebuilds the list. CardID
    ''' 0 draws from the stock, first flipping the visible stack back if the hidden stack is empty.
    ''' A negative CardID turns up card -CardID in column ColTo. A positive one moves that card,
    ''' with any cards on it, to column ColTo, or to suit pile -ColTo when ColTo is negative.
    ''' </summary>
    Public Sub MakeMove()
        Dim Si, i As Integer
        Dim X1, Y1 As Integer
        If GameOver Then Exit Sub
        If nPossibleMoves = 0 Then Exit Sub

        Do
            If PossibleMoves(1).CardID = 0 Then
                ' Flipping first refills the hidden stack so the draw that follows has cards.
                If NStackHidden = 0 And NStackVisible <> 0 Then FlipOverTheDeck()
                TurnOverTheNextStackCards()
            ElseIf PossibleMoves(1).CardID < 0 Then
                'The table card is face down so turn it over
                i = PossibleMoves(1).ColTo
                Si = -PossibleMoves(1).CardID
                If optShowAllMoves.Checked Then
                    Card(Si).Faceup = True
                    TurnCardFaceUp(Si)
                    picCard(Si).Refresh()
                End If
                'Need to adjust arrays here
                NTableVisible(i) = 1
                TableVisible(i, 1) = Si
                NTableHidden(i) -= 1
                Moved_Something = True
            Else
                Call SelectCardsToMove(PossibleMoves(1).CardID)

                If optShowAllMoves.Checked Then
                    i = PossibleMoves(1).ColTo
                    If i > 0 Then
                        ' Target sits just below the column's current last card.
                        X1 = Gap + (i - 1) * Columnwidth
                        Y1 = Gap + CardHeight + Gap + NTableHidden(i) * HiddenCardYGap + NTableVisible(i) * VisibleCardYGap
                    Else
                        ' Suit piles are on the top row; pile s lands at column position 2+s, e.g.
                        ' ColTo=-1 gives X1 = Gap + 3*Columnwidth.
                        X1 = Gap + Columnwidth * 2 - (i * Columnwidth)
                        Y1 = Gap
                    End If
                    MoveTheCardsToMoveArray(X1, Y1)
                End If
                ' Uses ToMove, filled by SelectCardsToMove, to take the cards from their source
                ' and place them at ColTo.
                Call UpdateArraysAfterMove(PossibleMoves(1).ColTo)
                Moved_Something = True
            End If
            ' A follow-up is copied into entry 1 and then cleared, so the loop runs it next and
            ' stops after it.
            If PossibleMoves(1).FollowUpDescription = "" Then Exit Do
            PossibleMoves(1).CardID = PossibleMoves(1).FollowUpCardID
            PossibleMoves(1).ColTo = PossibleMoves(1).FollowUpColTo
            PossibleMoves(1).Description = PossibleMoves(1).FollowUpDescription
            PossibleMoves(1).FollowUpCardID = 0
            PossibleMoves(1).FollowUpColTo = 0
            PossibleMoves(1).FollowUpDescription = ""
        Loop
        DeterminePossibleMoves()
        If optShowAllMoves.Checked Then ListPossibleMoves()
    End Sub
    ''' <summary>
    ''' Moves the visible stack back to the hidden stack reversed: StackHidden(1) gets the top
    ''' visible card and StackHidden(N) the bottom one, so drawing from the end again yields the
    ''' cards in their earlier order.
    ''' </summary>
    Public Sub FlipOverTheDeck()
        Dim Si, i As Integer
        For i = 1 To NStackVisible
            Si = StackVisible(NStackVisible - i + 1)
            StackHidden(i) = Si
            Card(Si).Faceup = False
            If optShowAllMoves.Checked Then
                TurnCardFaceDown(Si)
                picCard(Si).Refresh()
                Call picCard(Si).BringToFront()
                MoveCard(Si, Gap, Gap, False)
            End If
        Next i
        NStackHidden = NStackVisible
        NStackVisible = 0
        ' TimesAround counts passes; IsFinishedWithDeck compares it with the chosen limit.
        TimesAround = TimesAround + 1
    End Sub
    ''' <summary>
    ''' Draws up to NumberToDraw cards from the end of StackHidden onto the visible stack; fewer
    ''' when the hidden stack runs short, e.g. a 3-card draw with 2 hidden draws 2.
    ''' </summary>
    Public Sub TurnOverTheNextStackCards()
        Dim n, i, Si As Integer
        Dim WithAnimation As Boolean
        If NStackHidden = 0 Then Exit Sub
        'Move the top card off to the side
        If optShowAllMoves.Checked Then
            ' Display only: the last two visible cards slide back to the first waste position so
            ' new cards can fan out beside them; slots at or below 0 are skipped.
            For i = NStackVisible - 1 To NStackVisible
                If i <= 0 Then Continue For
                Si = StackVisible(i)
                If tbAnimationSpeed.Value = 0 Then WithAnimation = False Else WithAnimation = True
                MoveCard(Si, Gap + CardWidth + Gap, Gap, WithAnimation)
                picCard(Si).BringToFront()
            Next i
        End If

        n = Min(NumberToDraw, NStackHidden)
        For i = 1 To n
            Si = StackHidden(NStackHidden)
            NStackHidden = NStackHidden - 1
            NStackVisible = NStackVisible + 1
            StackVisible(NStackVisible) = Si
            Card(Si).Faceup = True
            If optShowAllMoves.Checked Then
                TurnCardFaceUp(Si)
                picCard(Si).BringToFront()
                picCard(Si).Refresh()
                If tbAnimationSpeed.Value = 0 Then WithAnimation = False Else WithAnimation = True
                MoveCard(Si, Gap + CardWidth + Gap * i, Gap, WithAnimation)
                ' Once the hidden stack empties, the label shows X if no further pass is allowed,
                ' else O.
                If NStackHidden = 0 Then
                    If IsFinishedWithDeck() Then
                        TableLabel.ForeColor = Color.Red
                        TableLabel.Text = "X"
                    Else
                        TableLabel.ForeColor = Color.Green
                        TableLabel.Text = "O"
                    End If
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Fills ToMove with card Index followed by every card above it in its column. A top stack
    ''' card, or a card found in no column, moves alone. nToMove is reset first so ToMove describes
    ''' only this move.
    ''' </summary>
    Public Sub SelectCardsToMove(ByVal Index As Integer)
        'Index is what's going to move

        Dim J, k, i As Integer 'J is the column
        nToMove = 0
        Call IncrementToMove(Index)
        If IsThisTheTopDeckCard(Index) Then Exit Sub
        For J = 1 To 7
            For k = 1 To NTableVisible(J)
                If Index = TableVisible(J, k) Then
                    For i = k + 1 To NTableVisible(J)
                        Call IncrementToMove(TableVisible(J, i))
                    Next i
                    ' Bringing cards forward in run order keeps the moved run drawn above other
                    ' cards.
                    If optShowAllMoves.Checked Then
                        picCard(Index).BringToFront()
                        For i = 1 To nToMove
                            picCard(ToMove(i)).BringToFront()
                        Next i
                    End If
                    Exit Sub
                End If
            Next k
        Next J
    End Sub
    ''' <summary>
    ''' Takes the cards in ToMove from their source and places them at Col. The source is found from
    ''' ToMove(1): a column is cut back to just below it, else the top visible stack card is popped,
    ''' else a suit pile topped by it steps down one card number. Col &gt; 0 appends all of ToMove,
    ''' Col &lt; 0 puts ToMove(1) on pile -Col, Col = 0 places nothing.
    ''' </summary>
    Public Sub UpdateArraysAfterMove(ByVal Col As Integer)
        Dim J, i, k As Integer
        For J = 1 To 7
            For k = 1 To NTableVisible(J)
                If TableVisible(J, k) = ToMove(1) Then
                    NTableVisible(J) = k - 1
                    ' Found in a column, so the stack and suit-pile checks are skipped.
                    GoTo PlaceTheCards
                End If
            Next k
        Next J
        If ToMove(1) = StackVisible(NStackVisible) Then
            NStackVisible = NStackVisible - 1
        Else
            For i = 1 To 4
                If ToMove(1) = Aces(i) Then
                    ' Card numbers within a suit are consecutive, so the card beneath is one less.
                    Aces(i) = Aces(i) - 1
                    Exit For
                End If
            Next
        End If

PlaceTheCards:
        If Col > 0 Then
            'put the stuff on to the column
            For i = 1 To nToMove
                TableVisible(Col, NTableVisible(Col) + i) = ToMove(i)
            Next i
            NTableVisible(Col) = NTableVisible(Col) + nToMove
        ElseIf Col < 0 Then
            Aces(Col * -1) = ToMove(1)
        End If
    End Sub
    ''' <summary>
    ''' Appends card J to ToMove; in display mode its current picture position is saved in
    ''' xOrig/yOrig at the same index.
    ''' </summary>
    Public Sub IncrementToMove(ByVal J As Integer)
        nToMove += 1
        ToMove(nToMove) = J

        If optShowAllMoves.Checked Then 'could just do this in all cases, not just here
            xOrig(nToMove) = picCard(ToMove(nToMove)).Left
            yOrig(nToMove) = picCard(ToMove(nToMove)).Top
        End If
    End Sub
    ''' <summary>
    ''' True only when N is the face-up top card of the visible stack; an empty visible stack gives
    ''' False.
    ''' </summary>
    Public Function IsThisTheTopDeckCard(ByVal N As Integer) As Boolean
        IsThisTheTopDeckCard = False
        If NStackVisible = 0 Then Exit Function
        If N = StackVisible(NStackVisible) And Card(N).Faceup Then
            IsThisTheTopDeckCard = True
        End If
    End Function
#Region "Utilities"

    Function GetRND() As Double
        'Uses the Visual Basic generator when it is selected,
        'else the Matsumoto algorithm.

        If optVBrnd.Checked Then
            GetRND = Rnd()
        Else
            GetRND = modRandom.RndMT()
        End If

    End Function
    ''' <summary>
    ''' Only counts are zeroed; old slot contents stay but are ignored because the counts mark how
    ''' many slots are live.
    ''' </summary>
    Public Sub ResetArrays()
        'Resetting Arrays
        Dim i As Integer

        NStackHidden = 0
        NStackVisible = 0
        For i = 1 To 7
            NTableHidden(i) = 0
            NTableVisible(i) = 0
        Next i
        For i = 1 To 4
            Aces(i) = 0
        Next
    End Sub

#End Region


    ''' <summary>
    ''' Because the two radio buttons change together, whichever of these handlers fires leaves
    ''' NumberToDraw at 3 for three-card draw and 1 otherwise.
    ''' </summary>
    Private Sub optDraw3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDraw3.CheckedChanged
        If optDraw3.Checked Then
            NumberToDraw = 3
        Else
            NumberToDraw = 1
        End If
    End Sub

    Private Sub optDraw1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDraw1.CheckedChanged
        If optDraw1.Checked Then
            NumberToDraw = 1
        Else
            NumberToDraw = 3
        End If
    End Sub
#Region "Checking for Moves"

    ''' <summary>
    ''' Rebuilds PossibleMoves from scratch: each check appends its candidates with its MoveLogic
    ''' priority, and the Boolean results are not used. CheckIfNeedMoveForKing runs before the
    ''' table-to-table check, which reads NeedMoveForKing. No candidate at all ends the game;
    ''' otherwise the list is sorted and equal moves prioritised, and MakeMove executes entry 1.
    ''' </summary>
    Public Sub DeterminePossibleMoves()
        'Called at the end of MakeMove
        Dim BA As Boolean
        nPossibleMoves = 0
        '1 Moving the Stack
        BA = CanTurnOverStack()
        '2 Once Cycled Through the Entire Deck
        BA = CanFlipDeck()
        '3 Moving Visible Table Cards to the Top of Stack
        BA = CanTurnOverTableCard()
        '4 Moving StackVisibleVisible to Either the Table or Ace Pile
        BA = CanPossibleMovestackCard()
        '5 Going After Priority of Empty Rows
        Call CheckIfNeedMoveForKing()
        '6 Looking for Moves from Table to Aces
        BA = CanMoveTableCardToAcePile()

        '7 Move a King to an Empty Row
        BA = CanMoveTableCardKingToSpace()
        '8 Move Between Rows
        BA = CanMoveTableCardToOtherTableCard()
        '9 Split to Send Ace
        BA = CanSplitToMoveToAcePile()

        '10 Moving back up
        BA = CanMoveBackAceCard()

        '11 Move Tabel Card to Aces if it gives the deck card room to go to the Aces
        BA = MoveTableCardToAcePileIfItAllowsADeckCardToGoToTheAcePile()

        If nPossibleMoves = 0 Then GameOver = True
        SortPossibleMoves()
        PrioritizeEqualMoves()
    End Sub

    ''' <summary>
    ''' Offers turning the stock over (CardID 0, column 0, logic 14) only when every card is drawn,
    ''' some are visible and another pass is allowed; MakeMove's CardID 0 branch then flips and
    ''' draws in one step.
    ''' </summary>
    Public Function CanFlipDeck() As Boolean
        CanFlipDeck = False

        If Not MoveLogic(14).Valid Then Exit Function

        If NStackVisible <> 0 And NStackHidden = 0 Then
            'Only after stored through entire deck
            If IsFinishedWithDeck() Then Exit Function
            CanFlipDeck = True
            IncrementPossibleMoves("Can flip deck", 0, 0, MoveLogic(14).Priority)
        End If
    End Function
    Public Function IsFinishedWithDeck() As Boolean
        'If TimesAround has reached the number of times around the user chose, we are done with the deck
        If TimesAround = 3 And optAround3.Checked Or TimesAround = 1 And _
            optAround1.Checked Or TimesAround = 20 And optAroundLots.Checked Then
            IsFinishedWithDeck = True
        Else
            IsFinishedWithDeck = False
        End If
    End Function
    ''' <summary>
    ''' Logic 4: each column with face-down cards but none face up gets a move whose CardID is its
    ''' top hidden card negated, which MakeMove reads as "turn it up".
    ''' </summary>
    Public Function CanTurnOverTableCard() As Boolean
        Dim i As Integer
        CanTurnOverTableCard = False
        If Not MoveLogic(4).Valid Then Exit Function

        For i = 1 To 7
            If NTableHidden(i) <> 0 And NTableVisible(i) = 0 Then
                CanTurnOverTableCard = True
                IncrementPossibleMoves("Can turn over table card col " & i, TableHidden(i, NTableHidden(i)) * -1, i, MoveLogic(4).Priority)
            End If
        Next i
    End Function

    ''' <summary>
    ''' Offers a draw while hidden cards remain, with logic 3 when the visible stack is empty and
    ''' logic 13 otherwise. The result is True whenever hidden cards remain, even if that logic is
    ''' disabled.
    ''' </summary>
    Public Function CanTurnOverStack() As Boolean
        'The logic being used is only Pos or decreasing priority order
        Dim MyPriority As Single
        CanTurnOverStack = False
        If NStackHidden <> 0 Then
            'There are cards that could be turned over
            CanTurnOverStack = True
            If NStackVisible = 0 Then
                MyPriority = MoveLogic(3).Priority
                If Not MoveLogic(3).Valid Then Exit Function
            Else
                MyPriority = MoveLogic(13).Priority
                If Not MoveLogic(13).Valid Then Exit Function
            End If
            IncrementPossibleMoves("Can turn over stack card", 0, 0, MyPriority)
        End If
    End Function
    ''' <summary>
    ''' Logic 12: a king heading a column's visible cards with hidden cards beneath may move to any
    ''' other column holding no cards; one candidate per such column. Kings with nothing beneath are
    ''' not offered.
    ''' </summary>
    Public Function CanMoveTableCardKingToSpace() As Boolean
        Dim J, i, k As Integer
        CanMoveTableCardKingToSpace = False
        If Not MoveLogic(12).Valid Then Exit Function

        For J = 1 To 7
            If NTableVisible(J) <> 0 Then
                k = TableVisible(J, 1)
                If Card(k).Value = 13 And NTableHidden(J) <> 0 Then
                    For i = 1 To 7
                        If i <> J Then
                            If NTableVisible(i) = 0 And NTableHidden(i) = 0 Then 'includes kings
                                CanMoveTableCardKingToSpace = True
                                IncrementPossibleMoves("Can move " & TextIt(k) & " to empty column", k, i, MoveLogic(12).Priority)
                            End If
                        End If
                    Next i
                End If
            End If
        Next J
    End Function
    ''' <summary>
    ''' Only the first visible card of each column is tried, so the whole face-up run moves, onto
    ''' the last card of every other non-empty column. Logic 15 applies when the source has no
    ''' hidden cards, so the move empties it, and no king needs a space; otherwise logic 10. True
    ''' once any legal target is seen, even if its logic is disabled.
    ''' </summary>
    Public Function CanMoveTableCardToOtherTableCard() As Boolean
        Dim J As Integer
        Dim i As Integer
        Dim A, B As Integer
        CanMoveTableCardToOtherTableCard = False
        For J = 1 To 7
            If NTableVisible(J) <> 0 Then
                A = TableVisible(J, 1)
                For i = 1 To 7
                    If i <> J Then
                        If NTableVisible(i) <> 0 Then
                            B = TableVisible(i, NTableVisible(i))
                            If isLegitTableMove(A, B) Then
                                CanMoveTableCardToOtherTableCard = True
                                If (NTableHidden(J) = 0 And Not NeedMoveForKing) Then
                                    'The second Pos below is NOT considered Special Logic
                                    If Not MoveLogic(15).Valid Then Continue For
                                    IncrementPossibleMoves("Can move " & TextIt(A) & " to " _
                                        & TextIt(B), A, i, MoveLogic(15).Priority)
                                Else
                                    If Not MoveLogic(10).Valid Then Continue For
                                    IncrementPossibleMoves("Can move " & TextIt(A) & " to " _
                                        & TextIt(B), A, i, MoveLogic(10).Priority)
                                End If
                            End If
                        End If
                    End If
                Next i
            End If
        Next J
    End Function
    ''' <summary>
    ''' Checks each column's last card: an ace, or the card numbered one above its suit pile's top,
    ''' can go up, e.g. with Aces(2)=17 card 18 qualifies. Logic 2 covers aces, logic 16 a lone card
    ''' in a column with nothing hidden when no king needs a space, logic 11 the rest; the target is
    ''' minus the suit.
    ''' </summary>
    Public Function CanMoveTableCardToAcePile() As Boolean
        Dim i As Integer
        Dim X As Integer
        Dim MyPriority As Single
        CanMoveTableCardToAcePile = False
        ' Refreshes NeedMoveForKing, which the logic-16 test reads.
        Call CheckIfNeedMoveForKing()
        For i = 1 To 7
            If NTableVisible(i) = 0 Then GoTo NextColumn
            X = TableVisible(i, NTableVisible(i))
            If Card(X).Value = 1 Or X = Aces(Card(X).Suit) + 1 Then
                CanMoveTableCardToAcePile = True
                If Card(X).Value = 1 Then
                    If Not MoveLogic(2).Valid Then GoTo NextColumn
                    MyPriority = MoveLogic(2).Priority
                ElseIf NTableHidden(i) = 0 And NTableVisible(i) = 1 And Not NeedMoveForKing Then
                    If Not MoveLogic(16).Valid Then GoTo NextColumn
                    MyPriority = MoveLogic(16).Priority
                Else
                    If Not MoveLogic(11).Valid Then GoTo NextColumn
                    MyPriority = MoveLogic(11).Priority
                End If
                IncrementPossibleMoves("Can move " & TextIt(X) & " to Ace pile", X, Card(X).Suit * -1, MyPriority)
            End If
NextColumn:
        Next i
    End Function
    ''' <summary>
    ''' Checks the top visible stack card: to its suit pile (logic 1 for an ace, 5 otherwise), onto
    ''' the last card of a non-empty column (logic 7), or, if a king, into a column with no cards at
    ''' all (logic 6). A disabled suit-pile logic skips only that candidate; the column checks still
    ''' run.
    ''' </summary>
    Public Function CanPossibleMovestackCard() As Boolean
        Dim n As Integer
        'Look at the Top Card of StackVisible to see what it might go to
        Dim A As Integer
        Dim j As Integer
        Dim B As Integer
        Dim MyPriority As Single
        CanPossibleMovestackCard = False
        If NStackVisible = 0 Then Exit Function
        n = StackVisible(NStackVisible)

        If Card(n).Value = 1 Or n = Aces(Card(n).Suit) + 1 Then
            CanPossibleMovestackCard = True
            If Card(n).Value = 1 Then
                If Not MoveLogic(1).Valid Then GoTo CheckTableMoves
                MyPriority = MoveLogic(1).Priority
            Else
                If Not MoveLogic(5).Valid Then GoTo CheckTableMoves
                MyPriority = MoveLogic(5).Priority
            End If
            IncrementPossibleMoves("Can move " & TextIt(n) & " to Ace pile", n, Card(n).Suit * -1, MyPriority)
        End If

CheckTableMoves:
        For A = 1 To 7
            If NTableVisible(A) <> 0 Then
                'Get the card
                j = TableVisible(A, NTableVisible(A))
                If isLegitTableMove(n, j) Then
                    CanPossibleMovestackCard = True
                    If Not MoveLogic(7).Valid Then Continue For
                    IncrementPossibleMoves("Can move " & TextIt(n) & " to " & TextIt(j), n, A, MoveLogic(7).Priority)
                End If
            ElseIf Card(n).Value = 13 And NTableHidden(A) = 0 Then
                CanPossibleMovestackCard = True
                If Not MoveLogic(6).Valid Then Continue For
                IncrementPossibleMoves("Can move " & TextIt(n) & " to empty slot", n, A, MoveLogic(6).Priority)
            End If
        Next A
    End Function
    ''' <summary>
    ''' Logic 17: for each suit pile it takes J1 = Aces(i)+1; if J1 is face up in a column with card
    ''' K1 directly on it, and K1 can legally go onto another column's last card, it lists moving K1
    ''' and everything above it there. AddFollowUpMove then adds J1 to pile -i, which MakeMove's
    ''' follow-up loop executes straight after.
    ''' </summary>
    Public Function CanSplitToMoveToAcePile() As Boolean
        Dim i, j, J1, k, K1, Ci As Integer
        CanSplitToMoveToAcePile = False
        If Not MoveLogic(17).Valid Then Exit Function
        For i = 1 To 4
            If Aces(i) = 0 Or Card(Aces(i)).Value <> i * 13 Then
                J1 = Aces(i) + 1

                For j = 1 To 7
                    ' Stops one short of the last card because J1 needs a card on it to split off.
                    For k = 1 To NTableVisible(j) - 1
                        If TableVisible(j, k) = J1 Then
                            K1 = TableVisible(j, k + 1)
                            For Ci = 1 To 7
                                If Ci <> j Then
                                    'Split to Move to AcePile
                                    Dim ThisIndex As Integer = TableVisible(Ci, NTableVisible(Ci))
                                    If isLegitTableMove(K1, ThisIndex) Then
                                        CanSplitToMoveToAcePile = True
                                        IncrementPossibleMoves("Can move " & TextIt(K1) & " to " & TextIt(ThisIndex) _
                                            & " allowing " & TextIt(J1) & " to move to Suit Pile", K1, Ci, MoveLogic(17).Priority)
                                        AddFollowUpMove("Must move " & TextIt(J1) & " to " & TextIt(Aces(i)), J1, i * -1)
                                    End If
                                End If
                            Next Ci
                            ' Ends the search of this column once J1 is found.
                            Exit For
                        End If
                    Next k
                Next j
            End If
        Next i
    End Function
#End Region

End Class
