' Part of the solitaire form that looks for particular candidate moves, keeps the ranked list of
' possible moves, draws and animates the cards, and keeps and shows the run statistics. The move
' finders append entries with IncrementPossibleMoves and then call AddFollowUpMove, which writes
' into the entry just appended, so that pair must stay in that order. SortPossibleMoves then
' orders the list by ascending Priority, PrioritizeEqualMoves may swap one move into slot 1, and
' ListPossibleMoves prints the list. Card index N is always drawn by picCard(N), and card
' positions come from shared state such as Aces, TableVisible, TableHidden and StackVisible.
Partial Public Class frmSolitaire
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds a suit-pile top card that could come back down onto a table column so that another
    ''' card can then be played onto it. Each hit is recorded as a possible move with a matching
    ''' follow-up. The result is True if any such pattern exists, even when the MoveLogic entry that
    ''' would record it is disabled.
    ''' </summary>
    Public Function CanMoveBackAceCard() As Boolean

        'can't find an "aggressive" move on the face of the deck - find a spot for 
        ' an ace that is on the table - either face up or face down if we can move
        ' a face up on followed by a face down

        Dim iA As Integer
        Dim iB As Integer
        Dim iPile As Integer

        Dim bCanMoveBackAceCard As Boolean

        bCanMoveBackAceCard = False

        For iPile = 1 To 4

            ' Aces holds the index of each pile's top card, and 0 means the pile is empty.
            If Aces(iPile) = 0 Then GoTo NextPile

            ' Only a pile from its two to its king (indices iPile * 13 - 11 to iPile * 13) can give a card back.
            If Not (Aces(iPile) >= iPile * 13 - 11 And Aces(iPile) <= iPile * 13) Then GoTo NextPile

            For iA = 1 To 7
                ' Only a column with at least one face-up card offers a bottom card to land on.
                If NTableVisible(iA) > 0 Then
                    ' The suit-pile top card must fit on the column's last visible card, which is
                    ' the bottom card of that column.
                    If isLegitTableMove(Aces(iPile), TableVisible(iA, NTableVisible(iA))) Then
                        If NStackVisible <> 0 Then
                            ' The face-up stack card would then fit on the returned card, so two
                            ' moves free a card from the stack.
                            If isLegitTableMove(StackVisible(NStackVisible), Aces(iPile)) Then
                                ' The flag is set before MoveLogic(8).Valid is checked, so the
                                ' function reports the pattern even when logic 8 is switched off.
                                bCanMoveBackAceCard = True
                                If MoveLogic(8).Valid Then
                                    IncrementPossibleMoves("Can move " + TextIt(Aces(iPile)) + " to " + TextIt(TableVisible(iA, NTableVisible(iA))) + " allowing " + TextIt(StackVisible(NStackVisible)) + " to move from stack", Aces(iPile), iA, MoveLogic(8).Priority)
                                    AddFollowUpMove("Must move " + TextIt(StackVisible(NStackVisible)) + " to " + TextIt(Aces(iPile)), StackVisible(NStackVisible), iA)
                                End If
                            End If
                        End If
                        For iB = 1 To 7
                            If iB <> iA Then
                                If NTableHidden(iB) <> 0 Then
                                    ' A column iB with hidden cards whose first visible card fits
                                    ' on the returned card could then be moved there, which would
                                    ' open iB's hidden cards.
                                    If isLegitTableMove(TableVisible(iB, 1), Aces(iPile)) Then
                                        bCanMoveBackAceCard = True
                                        If MoveLogic(9).Valid Then
                                            IncrementPossibleMoves("Can move " + TextIt(Aces(iPile)) + " to " + TextIt(TableVisible(iA, NTableVisible(iA))) + " allowing " + TextIt(TableVisible(iB, 1)) + " to move", Aces(iPile), iA, MoveLogic(9).Priority)
                                            AddFollowUpMove("Must move " + TextIt(TableVisible(iB, 1)) + " to " + TextIt(Aces(iPile)), TableVisible(iB, 1), iA)
                                        End If
                                    End If
                                End If
                            End If
                        Next iB
                    End If
                End If
            Next iA
NextPile:
        Next iPile

        CanMoveBackAceCard = bCanMoveBackAceCard

    End Function

    ''' <summary>
    ''' Looks for a suit pile that lacks exactly one card before the face-up stack card can follow
    ''' it, with that card at the bottom of a table column. It records the table card as the move
    ''' and the stack card as its follow-up.
    ''' </summary>
    Public Function MoveTableCardToAcePileIfItAllowsADeckCardToGoToTheAcePile() As Boolean

        Dim iPile As Integer
        Dim iCol As Integer

        Dim bMoveTableCardToAcePileIfItAllowsADeckCardToGoToTheAcePile As Boolean

        bMoveTableCardToAcePileIfItAllowsADeckCardToGoToTheAcePile = False

        ' With logic 18 disabled the function exits and returns its default, False.
        If Not MoveLogic(18).Valid Then Exit Function

        For iPile = 1 To 4
            ' Cards on a suit pile use consecutive indices, so index arithmetic gives the next
            ' ranks. For example, pile top index 5 and stack top index 7 qualify, and the code
            ' then looks for index 6 at the bottom of a column. The suit tests keep the three
            ' cards in the same suit.
            If Aces(iPile) + 2 = StackVisible(NStackVisible) And Card(Aces(iPile)).Suit = Card(StackVisible(NStackVisible)).Suit Then
                For iCol = 1 To 7
                    If NTableVisible(iCol) > 0 Then
                        ' The column's last visible card must be the card one index below the
                        ' stack card, which is the card that closes the gap on the pile.
                        If TableVisible(iCol, NTableVisible(iCol)) = StackVisible(NStackVisible) - 1 And Card(TableVisible(iCol, NTableVisible(iCol))).Suit = Card(StackVisible(NStackVisible)).Suit Then
                            bMoveTableCardToAcePileIfItAllowsADeckCardToGoToTheAcePile = True
                            ' A negative ColTo (-iPile) marks suit pile iPile as the target, where a
                            ' positive ColTo is a table column.
                            IncrementPossibleMoves("Can move " + TextIt(TableVisible(iCol, NTableVisible(iCol))) + " to Suit Pile allowing " + TextIt(StackVisible(NStackVisible)) + " to move to Suit Pile", TableVisible(iCol, NTableVisible(iCol)), iPile * -1, MoveLogic(18).Priority)
                            AddFollowUpMove("Must move " + TextIt(StackVisible(NStackVisible)) + " to Suit Pile", StackVisible(NStackVisible), iPile * -1)
                        End If
                    End If
                Next iCol
            End If
        Next iPile

        MoveTableCardToAcePileIfItAllowsADeckCardToGoToTheAcePile = bMoveTableCardToAcePileIfItAllowsADeckCardToGoToTheAcePile

    End Function

    ''' <summary>
    ''' Sets NeedMoveForKing only when no column is fully empty, not all four kings are settled, and
    ''' a king is waiting either on top of the stack or on top of a column's hidden cards.
    ''' </summary>
    Public Sub CheckIfNeedMoveForKing()

        Dim I As Integer
        Dim nSettledKings As Integer

        NeedMoveForKing = False

        '  if there is a spot for a king, should activate moved logic #

        'first check if there is a spot on the table
        For I = 1 To 7
            ' A column with no hidden and no visible cards is an open spot, so no king move is
            ' needed and the flag stays False.
            If NTableVisible(I) = 0 And NTableHidden(I) = 0 Then Exit Sub
        Next I

        'Second, check if there is a spot in the ace pile
        nSettledKings = 0
        For I = 1 To 7
            ' A king that heads a column with nothing hidden under it is treated as settled.
            If Card(TableVisible(I, 1)).Value = 13 And NTableHidden(I) = 0 Then nSettledKings = nSettledKings + 1

        Next I
        For I = 1 To 4
            ' A pile whose top index is I * 13 holds its king, so that king also counts as
            ' settled. For example, pile 2 is complete at index 26.
            If Aces(I) = I * 13 Then nSettledKings = nSettledKings + 1
        Next I

        ' With all four kings settled, no king can be waiting for a spot.
        If nSettledKings = 4 Then Exit Sub

        'check if can move king from stack
        If NStackVisible > 0 Then
            If Card(StackVisible(NStackVisible)).Value = 13 Then
                NeedMoveForKing = True
                Exit Sub
            End If
        End If

        'check if can move king from hidden
        For I = 2 To 7
            ' A king that is the first visible card over hidden cards would open those cards if it
            ' could move to an empty column.
            If NTableHidden(I) > 0 Then
                If Card(TableVisible(I, 1)).Value = 13 Then
                    NeedMoveForKing = True
                    Exit Sub
                End If
            End If
        Next I

    End Sub

    ''' <summary>
    ''' Appends one entry to the 1-based PossibleMoves array and clears its follow-up fields, which
    ''' AddFollowUpMove may fill next. There is no bound check on nPossibleMoves.
    ''' </summary>
    Public Sub IncrementPossibleMoves(ByVal Desc As String, ByVal Index As Integer, ByVal Col As Integer, ByVal Priority As Single)

        Dim IsL As Long

        nPossibleMoves = nPossibleMoves + 1

        PossibleMoves(nPossibleMoves).Description = Desc
        PossibleMoves(nPossibleMoves).CardID = Index
        PossibleMoves(nPossibleMoves).ColTo = Col
        PossibleMoves(nPossibleMoves).Priority = Priority

        PossibleMoves(nPossibleMoves).FollowUpDescription = ""
        PossibleMoves(nPossibleMoves).FollowUpCardID = 0
        PossibleMoves(nPossibleMoves).FollowUpColTo = 0

        'Add a LogicIndex to the TheseMoves structure
        For IsL = 1 To nMoveLogics
            ' LogicIndex is found by matching Priority against each MoveLogic. If two logics share
            ' a priority, the one with the lower index is recorded. If none matches, LogicIndex
            ' keeps whatever value the slot held before.
            If MoveLogic(IsL).Priority = Priority Then
                PossibleMoves(nPossibleMoves).LogicIndex = IsL
                Exit For
            End If
        Next IsL

    End Sub

    ''' <summary>
    ''' Always writes to the most recently added move, so it must be called right after
    ''' IncrementPossibleMoves for the entry it belongs to.
    ''' </summary>
    Public Sub AddFollowUpMove(ByVal Desc As String, ByVal Index As Integer, ByVal Col As Integer)

        PossibleMoves(nPossibleMoves).FollowUpDescription = Desc
        PossibleMoves(nPossibleMoves).FollowUpCardID = Index
        PossibleMoves(nPossibleMoves).FollowUpColTo = Col

    End Sub

    ''' <summary>
    ''' Sorts moves 1 to nPossibleMoves by ascending Priority, so the lowest Priority value ends up
    ''' first, where PrioritizeEqualMoves and the move list expect it. Shell sort is not stable, so
    ''' moves with equal priority may change their relative order.
    ''' </summary>
    Public Sub SortPossibleMoves()

        'shell sort
        If GameOver Then Exit Sub

        Dim I As Integer
        Dim J As Integer
        ' This local Gap hides the form-level Gap field, which holds screen spacing, for the whole
        ' routine.
        Dim Gap As Integer
        Dim Up As Integer
        Dim Temp As MoveStructure

        Gap = nPossibleMoves

        Do While True
            ' Math.Round rounds halves to the even number, so 5 moves give gaps 2 and then 1
            ' before 0.5 rounds to 0 and ends the sort. With 0 or 1 moves the first gap is already
            ' 0.
            Gap = System.Math.Round(Gap / 2)
            If Gap = 0 Then Exit Sub
            Up = nPossibleMoves - Gap

            For J = 1 To Up
                ' This is a gapped insertion: an element moves back by Gap steps while the one in
                ' front has a higher priority, and the loop stops at the first pair that is in
                ' order.
                For I = J To 1 Step -Gap
                    If PossibleMoves(I).Priority > PossibleMoves(I + Gap).Priority Then
                        Temp = PossibleMoves(I)
                        PossibleMoves(I) = PossibleMoves(I + Gap)
                        PossibleMoves(I + Gap) = Temp
                    Else
                        Exit For
                    End If
                Next I
            Next J
        Loop

    End Sub

    ''' <summary>
    ''' Must run after SortPossibleMoves. It takes the leading run of moves that share the first
    ''' move's LogicIndex and may swap one of them into slot 1, choosing by the hidden-card count of
    ''' the column the moving card heads. optMost favours the largest count, and otherwise the
    ''' smallest count wins.
    ''' </summary>
    Public Sub PrioritizeEqualMoves()

        '  basically, having made the progress to sort the possible moves,
        '  this function makes a subtle refenement in that,
        '  for equal weighted moves, it prioritizes moves ending on a column with fewer
        '  buried down cards

        'if there's only one move, get out of here before we start screwing around
        If nPossibleMoves < 2 Then Exit Sub

        Dim LogicIndexOne As Integer
        Dim nEqualPriority As Integer
        Dim Iq As Integer
        Dim Iz As Integer
        Dim nHidden(20) As Integer

        ' Equal weighting is judged by LogicIndex, not by Priority, and only the unbroken run at
        ' the top of the list counts.
        LogicIndexOne = PossibleMoves(1).LogicIndex

        'Count number of equally weighted moves
        nEqualPriority = 1
        For Iq = 2 To nPossibleMoves
            If PossibleMoves(Iq).LogicIndex <> LogicIndexOne Then Exit For
            nEqualPriority = nEqualPriority + 1
        Next Iq

        'exit if there's only one
        If nEqualPriority < 2 Then Exit Sub

        'if move is one of these moves, don't prioritize
        Select Case LogicIndexOne
            ' For the logic indices listed with Exit Sub, the sorted order is kept as it is.
            Case 2
                Exit Sub
                'logic to keep untested logics buried until all else fails
            Case 4
                Exit Sub
            Case 6
                Exit Sub
            Case 8
                Exit Sub
            Case 9
                Exit Sub
            Case 15
                Exit Sub
            Case 16
                Exit Sub
            Case 7
                Exit Sub
            Case 17
                Exit Sub
            ' These cases show a message box and then fall through to the reordering, as do any
            ' indices not listed.
            Case 1
                MsgBox("Got 2 of " + CStr(LogicIndexOne))
            Case 3
                MsgBox("Got 2 of " + CStr(LogicIndexOne))
            Case 5
                MsgBox("Got 2 of " + CStr(LogicIndexOne))
            Case 13
                MsgBox("Got 2 of " + CStr(LogicIndexOne))
            Case 14
                MsgBox("Got 2 of " + CStr(LogicIndexOne))
            Case 18
                MsgBox("Got 2 of " + CStr(LogicIndexOne))
        End Select

        'Get # hidden cards where each move ends
        For Iz = 1 To nEqualPriority
            For Iq = 1 To 7
                ' nHidden(Iz) takes the hidden-card count of the column whose first visible card
                ' is the move's card. If the card heads no column, the count stays 0.
                If TableVisible(Iq, 1) = PossibleMoves(Iz).CardID Then
                    nHidden(Iz) = NTableHidden(Iq)
                End If
            Next Iq
        Next Iz

        'Find move to prioritize
        Dim iTarget As Integer
        Dim Tempie As MoveStructure

        ' Example: three equal moves with counts 0, 3 and 3. With optMost the search tries 6, 5, 4
        ' and then 3, stops at Iz = 2 and swaps moves 1 and 2. Otherwise the search stops at 0
        ' with Iz = 1 and nothing moves.
        If optMost.Checked Then
            For iTarget = 6 To 0 Step -1
                For Iz = 1 To nEqualPriority
                    If nHidden(Iz) = iTarget Then GoTo Switcheroo
                Next Iz
            Next iTarget
        Else
            For iTarget = 0 To 6
                For Iz = 1 To nEqualPriority
                    If nHidden(Iz) = iTarget Then GoTo Switcheroo
                Next Iz
            Next iTarget
        End If
Switcheroo:

        ' When the chosen move is already first, no swap is needed.
        If Iz = 1 Then Exit Sub

        'switcheroo
        Tempie = PossibleMoves(1)
        PossibleMoves(1) = PossibleMoves(Iz)
        PossibleMoves(Iz) = Tempie

    End Sub


    ''' <summary>
    ''' True when A is exactly one rank below B, A and B differ in Color, and A is not an ace. An
    ''' ace is never placed on the table this way.
    ''' </summary>
    Public Function isLegitTableMove(ByVal A As Integer, ByVal B As Integer) As Boolean

        'This boolean function indicates whether a move of card A on top
        'of card B is legit according to the rules of solitaire

        If Card(A).Value = Card(B).Value - 1 And Card(A).Color <> Card(B).Color And Card(A).Value <> 1 Then
            isLegitTableMove = True
        Else
            isLegitTableMove = False
        End If

    End Function

    ''' <summary>
    ''' True when A is exactly one rank above B and in the same suit. For example, a 4 may go on a 3
    ''' of its own suit.
    ''' </summary>
    Public Function isLegitAcePileMove(ByVal A As Integer, ByVal B As Integer) As Boolean

        'this boolean function indicates whether a move of card A on top of card B
        'is legit according to the ace pile rules of solitaire

        If Card(A).Value = Card(B).Value + 1 And Card(A).Suit = Card(B).Suit Then
            isLegitAcePileMove = True
        Else
            isLegitAcePileMove = False
        End If


    End Function

    ''' <summary>
    ''' Joins rank and suit text, for example a card with Value 12 and Suit 3 gives "Queen of
    ''' Hearts".
    ''' </summary>
    Public Function TextIt(ByVal N As Integer) As String

        Return TextValue(N) & " of " & TextSuit(N)

    End Function


    ''' <summary>
    ''' Suit codes 1 to 4 map to names, and any other code gives an empty string.
    ''' </summary>
    Public Function TextSuit(ByVal N As Integer) As String

        Select Case Card(N).Suit
            Case 1
                TextSuit = "Clubs"
            Case 2
                TextSuit = "Diamonds"
            Case 3
                TextSuit = "Hearts"
            Case 4
                TextSuit = "Spades"
            Case Else
                TextSuit = ""
        End Select

    End Function


    ''' <summary>
    ''' Ranks 2 through 10 are shown as their number, while 1, 11, 12 and 13 get names.
    ''' </summary>
    Public Function TextValue(ByVal N As Integer) As String


        Select Case Card(N).Value
            Case 1
                TextValue = "Ace"
            Case 11
                TextValue = "Jack"
            Case 12
                TextValue = "Queen"
            Case 13
                TextValue = "King"
            Case Else
                TextValue = CStr(Card(N).Value)
        End Select


    End Function

    ''' <summary>
    ''' Only raises the StopEverything flag; the running play has to read it to stop.
    ''' </summary>
    Private Sub butMultiPlayStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMultiPlayStop.Click

        StopEverything = True

    End Sub

    ''' <summary>
    ''' Binds picCard(1..52) to the designer picture boxes, so card index N is always shown by
    ''' picCard(N). This must run before any routine that touches picCard.
    ''' </summary>
    Public Sub InitializeControlArray()

        picCard(1) = PictureBox01
        picCard(2) = PictureBox02
        picCard(3) = PictureBox03
        picCard(4) = PictureBox04
        picCard(5) = PictureBox05
        picCard(6) = PictureBox06
        picCard(7) = PictureBox07
        picCard(8) = PictureBox08
        picCard(9) = PictureBox09
        picCard(10) = PictureBox10
        picCard(11) = PictureBox11
        picCard(12) = PictureBox12
        picCard(13) = PictureBox13
        picCard(14) = PictureBox14
        picCard(15) = PictureBox15
        picCard(16) = PictureBox16
        picCard(17) = PictureBox17
        picCard(18) = PictureBox18
        picCard(19) = PictureBox19
        picCard(20) = PictureBox20
        picCard(21) = PictureBox21
        picCard(22) = PictureBox22
        picCard(23) = PictureBox23
        picCard(24) = PictureBox24
        picCard(25) = PictureBox25
        picCard(26) = PictureBox26
        picCard(27) = PictureBox27
        picCard(28) = PictureBox28
        picCard(29) = PictureBox29
        picCard(30) = PictureBox30
        picCard(31) = PictureBox31
        picCard(32) = PictureBox32
        picCard(33) = PictureBox33
        picCard(34) = PictureBox34
        picCard(35) = PictureBox35
        picCard(36) = PictureBox36
        picCard(37) = PictureBox37
        picCard(38) = PictureBox38
        picCard(39) = PictureBox39
        picCard(40) = PictureBox40
        picCard(41) = PictureBox41
        picCard(42) = PictureBox42
        picCard(43) = PictureBox43
        picCard(44) = PictureBox44
        picCard(45) = PictureBox45
        picCard(46) = PictureBox46
        picCard(47) = PictureBox47
        picCard(48) = PictureBox48
        picCard(49) = PictureBox49
        picCard(50) = PictureBox50
        picCard(51) = PictureBox51
        picCard(52) = PictureBox52

    End Sub

    ''' <summary>
    ''' Cuts the 52 card faces out of one resource bitmap into Card(1..52).CardFace and sets
    ''' CardWidth and CardHeight. InitializeConstants uses those sizes, so this must run first.
    ''' </summary>
    Public Sub InitializeGraphics()


        'initialize graphic variables


        Dim SourceBitmap As System.Drawing.Bitmap
        Dim SourceRectangle As System.Drawing.Rectangle
        Dim CardIndex As Long
        Dim RowIndex As Long
        Dim ColumnIndex As Long

        ' Bitmap rows are read in the order 0, 3, 1, 2, so indices 1 to 13 come from row 0, 14 to
        ' 26 from row 3, and so on.
        Dim Row() As Integer = {0, 3, 1, 2}
        SourceBitmap = My.Resources.windows_playing_cards
        ' Each face is 71 by 96 pixels. Faces sit 73 pixels apart across and 98 down, which leaves
        ' 2-pixel borders, for example card 3 of a row starts at x = 2 + 2 * 73 = 148.
        SourceRectangle.Width = 71
        SourceRectangle.Height = 96
        CardWidth = SourceRectangle.Width
        CardHeight = SourceRectangle.Height

        'load (by simultaneously cloning) clipped images into card array
        'assumes a resource file graphic named windows_playing_cards is in the project with Action = None


        CardIndex = 0
        For RowIndex = 0 To 3
            SourceRectangle.Y = 2 + Row(RowIndex) * 98
            For ColumnIndex = 1 To 13
                CardIndex = CardIndex + 1
                SourceRectangle.X = 2 + (ColumnIndex - 1) * 73
                Card(CardIndex).CardFace = SourceBitmap.Clone(SourceRectangle, SourceBitmap.PixelFormat)
            Next ColumnIndex
        Next RowIndex

        CardBack = My.Resources.CardBack1


    End Sub

    ''' <summary>
    ''' Columnwidth depends on CardWidth, so InitializeGraphics must run first. With a card width of
    ''' 71 and Gap 10, each column is 81 pixels wide.
    ''' </summary>
    Public Sub InitializeConstants()

        'initialize variables

        Gap = 10                        'space between card piles on screen
        Columnwidth = CardWidth + Gap
        HiddenCardYGap = 8
        VisibleCardYGap = 18
        ' The strings give one character per rank and one per suit.
        Vstring = "A23456789TJQK"
        Sstring = "CDHS"
        FewestMovesOut = 999999
        DisplayLevel = 5  'how fast to go

    End Sub


    ''' <summary>
    ''' Redraws the whole layout from the game arrays. The stack and suit piles sit in the top row,
    ''' and the seven columns start one card height plus two gaps down, at y = 116.
    ''' </summary>
    Public Sub PicDisplay()
        'plop pic windows in their correct locations for the beginning of the game

        Dim I As Integer
        Dim J As Integer
        Dim ColPosX As Long
        Dim RowPosY As Long

        'table
        For I = 1 To 7
            ColPosX = Gap + (I - 1) * Columnwidth
            'hidden cards
            For J = 1 To NTableHidden(I)
                ' Hidden cards step down 8 pixels each. Visible cards start below all hidden ones
                ' and step down 18, so the third visible card over 2 hidden sits at 116 + 16 + 36
                ' = 168.
                RowPosY = Gap + CardHeight + Gap + (J - 1) * HiddenCardYGap
                UpdateCard(TableHidden(I, J), False, ColPosX, RowPosY)
            Next J
            'visible cards
            For J = 1 To NTableVisible(I)
                RowPosY = Gap + CardHeight + Gap + NTableHidden(I) * HiddenCardYGap + (J - 1) * VisibleCardYGap
                UpdateCard(TableVisible(I, J), True, ColPosX, RowPosY)
            Next J
        Next I

        'aces.  Note, plop all cards on pile, not just top one, these will be covered up
        For I = 1 To 4
            If Aces(I) <> 0 Then
                ColPosX = Gap + (I + 2) * Columnwidth
                ' Cards are drawn from the pile's first index up to its top in ascending order.
                ' Each UpdateCard brings its card to the front, so the top card ends up visible.
                For J = (I - 1) * 13 + 1 To Aces(I)
                    UpdateCard(J, True, ColPosX, Gap)
                Next J
            End If
        Next I

        'stack
        For I = 1 To NStackHidden
            UpdateCard(StackHidden(I), False, Gap, Gap)
        Next I
        For I = 1 To NStackVisible
            ' All visible stack cards share one spot, and the last one drawn, the top card, stays
            ' in front.
            UpdateCard(StackVisible(I), True, Gap + CardWidth + Gap, Gap)
        Next I
    End Sub

    ''' <summary>
    ''' Sets the card's Faceup flag and image, brings it to the front, and places it without
    ''' animation. Later calls therefore draw over earlier ones.
    ''' </summary>
    Public Sub UpdateCard(ByVal Index As Integer, ByVal FaceUp As Boolean, ByVal X As Long, ByVal Y As Long)

        Card(Index).Faceup = FaceUp
        If FaceUp Then
            TurnCardFaceUp(Index)
        Else
            TurnCardFaceDown(Index)
        End If
        picCard(Index).Refresh()
        picCard(Index).BringToFront()
        MoveCard(Index, X, Y, False)
        picCard(Index).Visible = True

    End Sub

    Public Sub MoveAllCardsOffTable()

        Dim I As Long

        For I = 1 To 52
            ' At x = -100 a 71-pixel card lies wholly off the left edge of the form.
            MoveCard(I, -100, 0, False)
        Next I

    End Sub

    ''' <summary>
    ''' Moves picCard(J) to the target. When Animate is set, it first passes through nIncrements - 1
    ''' intermediate points on a straight line, and it always ends exactly on the target.
    ''' </summary>
    Public Sub MoveCard(ByVal J As Long, ByVal Xto As Long, ByVal Yto As Long, ByVal Animate As Boolean)

        '  move card with name cname to x = xto and y = yto
        '  animate if flag is set (takes a little longer)

        Dim I As Long
        Dim Xfrom As Double
        Dim Yfrom As Double
        Dim Xdelta As Double
        Dim Ydelta As Double
        Dim D As Double
        Dim Temp As Point
        Dim nIncrements As Long
        Dim PointFrom As Point
        Dim PointTo As Point

        PointFrom = picCard(J).Location
        picCard(J).BringToFront()
        PointTo.X = Xto
        PointTo.Y = Yto

        If Animate Then

            Xfrom = Xto - PointFrom.X
            Yfrom = Yto - PointFrom.Y

            ' The step count is distance divided by (21 - animation speed). For example, 405
            ' pixels at speed 12 gives 45 steps, and a higher speed value gives more, smaller
            ' steps.
            D = System.Math.Sqrt(Xfrom * Xfrom + Yfrom * Yfrom)

            'calculate nincrements instead of hard coding
            nIncrements = System.Math.Round(D / (21 - tbAnimationSpeed.Value))

            If nIncrements <> 0 Then

                Xdelta = Xfrom / nIncrements
                Ydelta = Yfrom / nIncrements

                For I = 1 To nIncrements - 1
                    Temp.X = PointFrom.X + I * Xdelta
                    Temp.Y = PointFrom.Y + I * Ydelta
                    picCard(J).Location = Temp
                    RefreshAll(52)
                    ' DoEvents lets the form repaint and handle clicks, such as Pause or Stop,
                    ' while the animation runs.
                    System.Windows.Forms.Application.DoEvents()
                Next I

            End If

        End If

        picCard(J).Location = PointTo

    End Sub

    ''' <summary>
    ''' Moves the group of cards in ToMove together from their xOrig/yOrig positions. The steps are
    ''' sized from the first card's distance and added to every card, so the group keeps its shape.
    ''' </summary>
    Public Sub MoveTheCardsToMoveArray(ByVal Xnew As Long, ByVal Ynew As Long)

        '  move the cards in the ToMove array to x = xnew and y = ynew
        '  animate if the animation speed is not zero

        Dim I As Integer
        Dim Xd As Double, Yd As Double
        Dim Temp As Point
        Dim I2 As Long
        Dim nIncrements As Long
        Dim X As Long
        Dim Y As Long
        Dim Xdd As Double

        For I = 1 To nToMove
            picCard(ToMove(I)).BringToFront()
        Next

        ' An animation speed of 0 skips the steps, and the cards jump straight to their final
        ' places.
        If tbAnimationSpeed.Value <> 0 Then

            X = xOrig(1)
            Y = yOrig(1)

            Xdd = System.Math.Sqrt((Xnew - X) ^ 2 + (Ynew - Y) ^ 2)

            nIncrements = System.Math.Round(Xdd / (21 - tbAnimationSpeed.Value))

            If nIncrements <> 0 Then
                Xd = (Xnew - X) / nIncrements
                Yd = (Ynew - Y) / nIncrements
                For I2 = 1 To nIncrements - 1
                    For I = 1 To nToMove
                        Temp.X = xOrig(I) + I2 * Xd
                        Temp.Y = yOrig(I) + I2 * Yd
                        picCard(ToMove(I)).Location = Temp
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    RefreshAll(52)
                Next I2
            End If

        End If

        For I = 1 To nToMove
            Temp.X = Xnew
            ' All cards land at x = Xnew and keep their vertical offset from the first card. For
            ' example, cards at y 150, 168 and 186 sent to Ynew 300 land at 300, 318 and 336.
            Temp.Y = yOrig(I) - yOrig(1) + Ynew
            picCard(ToMove(I)).Location = Temp
        Next

        RefreshAll(52)

    End Sub

    ''' <summary>
    ''' Repaints picture boxes 1 to UpTo. Callers pass 52, which covers every card.
    ''' </summary>
    Public Sub RefreshAll(ByRef UpTo As Long)

        ' force window to redisplay
        Dim I As Long

        For I = 1 To UpTo
            picCard(I).Refresh()
        Next I

    End Sub


    ''' <summary>
    ''' Only the image changes here. The Faceup flag is set in UpdateCard.
    ''' </summary>
    Public Sub TurnCardFaceDown(ByVal J As Long)

        picCard(J).Image = CardBack

    End Sub

    Public Sub TurnCardFaceUp(ByVal J As Long)

        picCard(J).Image = Card(J).CardFace

    End Sub

    Private Sub tbDelayBetweenMoves_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles tbDelayBetweenMoves.ValueChanged

        ' The track bar value is in milliseconds and is shown as seconds with one decimal, for
        ' example 1500 shows 1.5.
        lbl03.Text = Format(tbDelayBetweenMoves.Value / 1000, "0.0 secs")

    End Sub


    Public Sub ListPossibleMoves()
        ' This subroutine lists the possible moves

        Dim I As Integer
        Dim T As String

        T = ""
        If GameOver Then
            T = "End of Game, no more moves"
        Else
            ' Each line starts with the priority as two digits, for example 7 prints as "07",
            ' followed by the description.
            For I = 1 To nPossibleMoves
                T = T & Format((PossibleMoves(I).Priority), "00  ") & PossibleMoves(I).Description & vbCrLf
            Next I
        End If

        txtPossibleMoves.Text = T
        txtPossibleMoves.Refresh()
    End Sub

    ''' <summary>
    ''' Adds one game played, and one won if DidWin reports a win.
    ''' </summary>
    Public Sub UpdatePlayedWon()
        ' update played and won

        Played = Played + 1

        If DidWin() Then
            Won = Won + 1
        End If

    End Sub


    ''' <summary>
    ''' Rolls the finished game into the run totals. Each game costs 52 and each card on the suit
    ''' piles earns 5.
    ''' </summary>
    Public Sub UpdateCounters()
        ' update the run counters at the end of a game

        Dim I2 As Long
        Dim Net0 As Long


        'number of times with no moves
        If Not Moved_Something Then
            NoMoves = NoMoves + 1
        End If

        'total made
        Net0 = 0
        For I2 = 1 To 4
            If Aces(I2) <> 0 Then
                ' Cards on pile I2 are its top index minus the block start, so pile 2 with top
                ' index 18 holds 18 - 13 = 5 cards. A full set of 52 cards earns 260.
                Net0 = Net0 + Aces(I2) - (I2 - 1) * 13

            End If
        Next I2



        Gambled = Gambled + 52
        WonThisGame = 5 * Net0
        Made = Made + 5 * Net0


        'no aces
        If Aces(1) = 0 And Aces(2) = 0 And Aces(3) = 0 And Aces(4) = 0 Then
            NoAces = NoAces + 1
        End If

        ' Net is recomputed from the running totals, so it stays consistent with Made and Gambled.
        Net = Made - Gambled

        If AllOneColor Then
            nAllOneColor = nAllOneColor + 1
        End If
        If NoMoveOnDeal Then
            nNoMoveOnDeal = nNoMoveOnDeal + 1
        End If

    End Sub

    ''' <summary>
    ''' Shows games played, games won and the win rate, for example 7 wins in 200 games shows
    ''' "3.500%, 1 in 28.571".
    ''' </summary>
    Public Sub ReportPlayedWon()
        ' report the value of players and won


        Label8.Text = Format(Played, "#,##0")
        Label8.Refresh()

        Label11.Text = Format(Won, "#,##0")
        Label11.Refresh()

        Label6.Text = ""
        ' Won above 0 also keeps Played / Won from dividing by zero.
        If Won > 0 Then
            Label6.Text = Format(((Won) / (Played)), "0.000%") & ", 1 in " & Format((Played / (Won)), "0.000")
        End If
        Label6.Refresh()

    End Sub


    ''' <summary>
    ''' With DisplayLevel 7 the statistic labels are blanked instead of filled.
    ''' </summary>
    Public Sub ReportCounters()
        ' update the labels and reports


        If DisplayLevel = 7 Then
            Label9.Text = ""
            Label26.Text = ""
            Label19.Text = ""
            Label10.Text = ""
            Label21.Text = ""
            Label27.Text = ""
            Label12.Text = ""
            Label25.Text = ""
            Label29.Text = ""
            Label30.Text = ""
            Label31.Text = ""
        Else
            ' Total stakes are shown as a negative amount.
            Label9.Text = Format(-1 * Gambled, "$#,##0")
            Label9.Refresh()

            ' number of no moves possible at start
            If NoMoves > 0 Then
                ' Each rate line shows a percentage and a "1 in N" figure; the count above 0 keeps
                ' Played / NoMoves from dividing by zero.
                Label26.Text = Format((NoMoves / Played), "0.0%") & ", 1 in " & Format((Played / NoMoves), "0.0")
                Label26.Refresh()

                Label19.Text = Format(NoMoves, "0")
                Label19.Refresh()

            End If


            Label10.Text = Format(Made, "$#,##0")
            Label10.Refresh()

            'no aces
            Label21.Text = Format(NoAces, "0")
            Label21.Refresh()
            If NoAces > 0 Then
                Label27.Text = Format((NoAces / Played), "0.0%") & ", 1 in " & Format((Played / NoAces), "0.0")
                Label27.Refresh()
            End If

            'profit
            If Net >= 0 Then
                ' The profit label turns red when Net is below zero.
                Label12.ForeColor = Color.Black
            Else : Label12.ForeColor = Color.Red
            End If
            Label12.Text = Format(Net, "$#,##0")
            Label12.Refresh()


            'how many all one color
            Label25.Text = nAllOneColor
            ' The count is assigned straight to Text, so it is converted to a string implicitly.
            Label25.Refresh()
            If Played > 0 And nAllOneColor > 0 Then
                Label29.Text = Format((nAllOneColor / Played), "0.0%") & ", 1 in " & Format((Played / nAllOneColor), "0.0")
                Label29.Refresh()
            End If

            Label30.Text = nNoMoveOnDeal
            Label30.Refresh()
            If Played > 0 And nNoMoveOnDeal > 0 Then
                Label31.Text = Format((nNoMoveOnDeal / Played), "0.0%") & ", 1 in " & Format((Played / nNoMoveOnDeal), "0.0")
                Label31.Refresh()
            End If
        End If

    End Sub

    Public Sub ExportResults()

    End Sub

    ''' <summary>
    ''' Clears the games played and won as well as everything ResetCountersExceptWonAndPlayed
    ''' clears.
    ''' </summary>
    Public Sub ResetCounters()
        ' reset counters and labels and graphs


        'run counters
        Won = 0
        Played = 0
        ResetCountersExceptWonAndPlayed()

    End Sub


    ''' <summary>
    ''' Zeroes the money and frequency counters, blanks their labels, resets the logic tallies and
    ''' clears both chart series and their bins, but leaves Played and Won as they are.
    ''' </summary>
    Public Sub ResetCountersExceptWonAndPlayed()

        Dim ITmp As Integer

        'run counters
        Gambled = 0
        Made = 0
        TimesAround = 0
        NoMoves = 0
        NoAces = 0
        nNoMoveOnDeal = 0
        nAllOneColor = 0

        Label5.Text = ""
        Label6.Text = ""
        Label8.Text = ""
        Label9.Text = ""
        Label10.Text = ""
        Label11.Text = ""
        Label12.Text = ""
        Label16.Text = ""
        Label19.Text = ""
        Label21.Text = ""
        Label22.Text = ""
        Label30.Text = ""
        Label31.Text = ""
        Label27.Text = ""
        Label26.Text = ""
        Label25.Text = ""
        Label29.Text = ""
        Label32.Text = ""


        ResetCumLogics()
        ResetGameLogics()

        ' Bins 0 to 52 cover every possible number of cards on the suit piles.
        For ITmp = 0 To 52
            ArrayGreen(ITmp) = 0
            ArrayRed(ITmp) = 0
        Next ITmp

        Chart1.Series(0).Points.Clear()
        Chart1.Series(1).Points.Clear()
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub InitializeChart()

        Dim ChA As System.Windows.Forms.DataVisualization.Charting.ChartArea = Chart1.ChartAreas(0)
        ' The X axis runs 0 to 53, so bins 0 to 52 all fit inside the chart.
        ChA.AxisX.Minimum = 0
        ChA.AxisX.Maximum = 53
        ChA.AxisY.Minimum = 0
        ChA.AxisX.Interval = 10
        ChA.AxisX.Title = "Cards to the Ace Piles"
        ChA.AxisY.Title = "Frequency"
        ChA = Nothing


    End Sub

    ''' <summary>
    ''' Games with 10 or fewer cards on the suit piles go into ArrayRed and the rest into
    ''' ArrayGreen, so each bin lives in only one of the two arrays.
    ''' </summary>
    Private Sub UpdateChartArrays(ByVal J As Integer)

        If J <= 10 Then
            ArrayRed(J) = ArrayRed(J) + 1
        Else
            ArrayGreen(J) = ArrayGreen(J) + 1
        End If

    End Sub

    Private Sub UpdateChart()

        Dim J As Long

        Chart1.Series(0).Points.Clear()
        Chart1.Series(1).Points.Clear()

        ' Each series gets a zero at the other series' X values, so both series cover every X from
        ' 0 to 52.
        For J = 0 To 10
            Chart1.Series(0).Points.AddXY(J, ArrayRed(J))
            Chart1.Series(1).Points.AddXY(J, 0)
        Next J
        For J = 11 To 52
            Chart1.Series(0).Points.AddXY(J, 0)
            Chart1.Series(1).Points.AddXY(J, ArrayGreen(J))
        Next J
        System.Windows.Forms.Application.DoEvents()

    End Sub


    Private Sub optWarp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optWarp.Click

        ' Warp also restarts every counter except played and won, and moves all cards off screen.
        DisplayLevel = 7
        ResetCountersExceptWonAndPlayed()
        MoveAllCardsOffTable()

    End Sub

    Private Sub optLight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optLight.Click

        DisplayLevel = 6
        MoveAllCardsOffTable()

    End Sub

    Private Sub optTurbo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optTurbo.Click

        DisplayLevel = 5
        MoveAllCardsOffTable()

    End Sub

    Private Sub optShowEndGameOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optShowEndGameOnly.Click

        DisplayLevel = 4

    End Sub

    Private Sub optShowStartGameOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optShowStartGameOnly.Click

        DisplayLevel = 3

    End Sub

    Private Sub optShowStartAndEndGameOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optShowStartAndEndGameOnly.Click

        DisplayLevel = 2

    End Sub

    Private Sub optShowAllMoves_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optShowAllMoves.Click

        DisplayLevel = 1

    End Sub

    Private Sub butPauseHere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles butPauseHere.Click

        ' Toggles PauseHere and switches the button caption between Pause and Resume to match.
        If PauseHere = False Then
            butPauseHere.Text = "Resume"
            PauseHere = True
        Else
            butPauseHere.Text = "Pause"
            PauseHere = False
        End If
        ' DoEvents lets the new caption paint at once.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub butResetCounters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles butResetCounters.Click
        ' ResetCounters already calls both logic resets, so they run twice here.
        ResetCounters()
        ResetCumLogics()
        ResetGameLogics()

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles TabControl1.SelectedIndexChanged
        ' Tab index 1 refreshes its logic frequency report each time it is selected.
        If TabControl1.SelectedIndex = 1 Then
            ReportLogicFrequency()
        End If

    End Sub

End Class
