Option Explicit On
Option Strict On

Imports Fast_Solitaire.ScreenShot
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class frmSolitaire
    Inherits System.Windows.Forms.Form

    'card structure: suit (1=C, 2=D, 3=H, 4=S), value(1=A-->13=K), color (1=r, 0=b), faceup (T=Faceup), cardface picture
    Structure CardStructure
        Dim Suit As Integer
        Dim Value As Integer
        Dim Color As Integer
        Dim Faceup As Boolean
        Dim CardFace As Bitmap
    End Structure

    'logic structure
    Structure MoveLogicStructure
        ''' <summary>
        ''' Priority holds a rank from 1 to nMoveLogics that orders the logics. Valid and Break
        ''' mirror grid columns 0 and 8.
        ''' </summary>
        Dim Description As String       'description of move
        Dim Priority As Integer         'how important
        Dim Valid As Boolean            'do we do this move?
        Dim Break As Boolean            'pause?

        'stats
        Dim fOtg As Long                'move frequencny One Time Around
        Dim fUtg As Long                'move frequencny Unlimited Times Around
        Dim fOCum As Long               'cumulative move frequencny One Time Around
        Dim fUCum As Long               'cumulative move frequencny Unlimited Times Around

        'picture
        Dim Color As Color                  'table color
    End Structure

    'move structre
    Structure MoveStructure
        Dim CardID As Integer           'card to move
        Dim ColTo As Integer            'column to move to
        Dim Priority As Single          'priority of move
        Dim Description As String       'move description
        Dim FollowUpCardID As Integer   'followup card to move
        Dim FollowUpColTo As Integer    'followup card column to move to
        Dim FollowUpDescription As String   'description of followup move
        Dim LogicIndex As Integer           'logic index of move -- needed to set break on move
    End Structure

    Private Sub dgvLogic_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLogic.CellContentClick

        Dim lMLIndex As Integer                                     'index of actual logic MoveLogic
        Dim lDGVRowIndex As Integer                                 'row we clicked
        Dim lDGVColumnIndex As Integer                              'column we clicked
        Dim lChecked As Boolean                                     'checked status

        lDGVRowIndex = e.RowIndex
        lDGVColumnIndex = e.ColumnIndex

        'leave if header row
        If lDGVRowIndex = -1 Then Exit Sub

        'commit change right away
        dgvLogic.EndEdit()

        'one or two
        If lDGVColumnIndex = 0 Then

            'get current check from table we clicked for valid
            lChecked = CBool(dgvLogic.Rows(lDGVRowIndex).Cells(0).Value)

            'get logic index
            lMLIndex = CInt(dgvLogic.Rows(lDGVRowIndex).Cells(6).Value)

            'set the valid to the what it got changed to in the grid
            MoveLogic(lMLIndex).Valid = lChecked

        ElseIf lDGVColumnIndex = 8 Then

            'get current check from table we clicked for break
            lChecked = CBool(dgvLogic.Rows(lDGVRowIndex).Cells(8).Value)

            'get logic index
            lMLIndex = CInt(dgvLogic.Rows(lDGVRowIndex).Cells(6).Value)

            'set the break to the what it got changed to in the grid
            MoveLogic(lMLIndex).Break = lChecked

        End If

    End Sub

    Private Sub butDefaultSequence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDefaultSequence.Click

        'reinitialize random numbers to default seed
        InitializeRandomNumberGenerators()

    End Sub

    Private Sub butRandomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRandomize.Click

        'randomize number seed based upon current time 
        RandomizeRandomNumberGenerators()

    End Sub

    Private Sub butReloadDefaultLogic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butReloadDefaultLogic.Click

        'redefault logic
        ResetGameLogics()

        'reset cumulative logics
        ResetCumLogics()

        'reinit
        InitializeLogic()

        dgvLogic.ClearSelection()

    End Sub

    Private Sub butMoveLogicUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMoveLogicUp.Click

        Dim L2 As Integer                                           'loop counter
        Dim MLIndex As Integer                                      'index of actual logic MoveLogic
        Dim lDGVRowIndex As Integer                                 'row we clicked
        Dim MyPriority As Integer                                   'priority of moved logic

        If dgvLogic.SelectedCells.Count = 0 Then Exit Sub

        'get the index of the selected move logic in the MoveLogic structure
        lDGVRowIndex = dgvLogic.SelectedCells(0).RowIndex

        'leave if past the end
        If lDGVRowIndex > nMoveLogics - 1 Then Exit Sub

        'get logic index in the MoveLogic structure
        MLIndex = CInt(dgvLogic.Rows(lDGVRowIndex).Cells(6).Value)

        'get its priority
        MyPriority = MoveLogic(MLIndex).Priority

        'bot if at top
        If MyPriority = 1 Then Exit Sub

        'loop through the table rows
        For L2 = 1 To nMoveLogics

            'if this logic priority is one less than the one we are moving, swap priorities and reinitialize logic and table
            If MoveLogic(L2).Priority = MyPriority - 1 Then

                'swap priorities
                MoveLogic(L2).Priority = MyPriority
                MoveLogic(MLIndex).Priority = MyPriority - 1

                'reset logic and display it
                ResetGameLogics()
                ResetCumLogics()
                InitializeLogicTable()
                Exit For

            End If

        Next

        dgvLogic.ClearSelection()

        'keep it selected
        dgvLogic.Rows(lDGVRowIndex - 1).Selected = True

        ' The order no longer matches any loaded or saved file, so the file name is cleared.
        lblLogicFile.Text = ""

    End Sub

    Private Sub butMoveLogicDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMoveLogicDown.Click

        Dim L2 As Integer                                           'loop counter
        Dim MLIndex As Integer                                      'index of actual logic MoveLogic
        Dim lDGVRowIndex As Integer                                 'row we clicked
        Dim MyPriority As Integer                                   'priority of moved logic

        If dgvLogic.SelectedCells.Count = 0 Then Exit Sub

        'get the index of the selected move logic in the MoveLogic structure
        lDGVRowIndex = dgvLogic.SelectedCells(0).RowIndex

        'bot if going past the bottom
        If lDGVRowIndex > nMoveLogics - 2 Then Exit Sub

        'get logic index in the MoveLogic structure
        MLIndex = CInt(dgvLogic.Rows(lDGVRowIndex).Cells(6).Value)

        'get its priority
        MyPriority = MoveLogic(MLIndex).Priority

        'bot if at bottom
        If MyPriority = nMoveLogics Then Exit Sub

        'loop through the table rows
        For L2 = 1 To nMoveLogics

            'if this logic priority is one more than the one we are moving, swap priorities and reinitialize logic and table
            If MoveLogic(L2).Priority = MyPriority + 1 Then

                'swap priorities
                MoveLogic(L2).Priority = MyPriority
                MoveLogic(MLIndex).Priority = MyPriority + 1

                'reset logic and display it
                ResetGameLogics()
                ResetCumLogics()
                InitializeLogicTable()
                Exit For

            End If

        Next

        dgvLogic.ClearSelection()

        'keep it selected
        dgvLogic.Rows(lDGVRowIndex + 1).Selected = True

        lblLogicFile.Text = ""

    End Sub

    Private Sub butSaveLogic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveLogic.Click

        Dim result As String
        Dim logicname As String
        Dim L2 As Integer

        logicname = "Logic " & _
                    Format(Now, "yyyy-MM-dd HH.mm.ss") & _
                    ".txt"

        On Error GoTo Bye

        'show general file dialog box with default and .txt extension
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.FileName = logicname
        result = CStr(SaveFileDialog1.ShowDialog())
        ' ShowDialog returns a DialogResult, and CStr turns it into its number. The test works
        ' because DialogResult.Cancel and MsgBoxResult.Cancel are both 2, so a cancelled dialog
        ' reads "2".
        If SaveFileDialog1.FileName = "" Or result = CStr(MsgBoxResult.Cancel) Then Exit Sub


        Dim str As New StreamWriter(SaveFileDialog1.FileName)

        ' File layout is the count on the first line, then three lines per logic in index order:
        ' priority, description, and Valid written as True or False. butLoadLogic reads them back
        ' in this exact order.
        str.WriteLine(nMoveLogics)

        For L2 = 1 To nMoveLogics
            str.WriteLine(MoveLogic(L2).Priority)
            str.WriteLine(MoveLogic(L2).Description)
            str.WriteLine(MoveLogic(L2).Valid)
        Next

        str.Close()

        lblLogicFile.Text = SaveFileDialog1.FileName

        Exit Sub

Bye:    'oh-oh

        MsgBox("Error saving 'Logic.txt' file")
        If str IsNot Nothing Then str.Close()

    End Sub

    Private Sub butLoadLogic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLoadLogic.Click

        Dim result As String
        Dim L2 As Integer

        On Error GoTo Bye


        'show general file dialog box with default and .txt extension
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        result = CStr(OpenFileDialog1.ShowDialog())
        If OpenFileDialog1.FileName = "" Or result = CStr(MsgBoxResult.Cancel) Then Exit Sub


        Dim str As New StreamReader(OpenFileDialog1.FileName)

        'kept to be put back if the file can't be read
        Dim KeptLogic() As MoveLogicStructure = CType(MoveLogic.Clone(), MoveLogicStructure())
        Dim nKeptLogics As Integer = nMoveLogics

        ' The count comes from the file and MoveLogic is not resized here, so it must fit the
        ' array's current upper bound. A larger count fails inside the loop, and the handler puts
        ' the table back as it was.
        nMoveLogics = CInt(str.ReadLine)

        For L2 = 1 To nMoveLogics
            MoveLogic(L2).Priority = CInt(str.ReadLine)
            MoveLogic(L2).Description = str.ReadLine
            MoveLogic(L2).Valid = CBool(str.ReadLine)
        Next

        str.Close()

        'reinit
        ResetGameLogics()
        ResetCumLogics()
        InitializeLogicTable()
        InitializeTableColors()

        lblLogicFile.Text = OpenFileDialog1.FileName

        Exit Sub

Bye:    'oh-oh

        ' After the message the reader is closed and the table is put back as it was.
        MsgBox("Error reading '" & OpenFileDialog1.FileName & "' file")
        If str IsNot Nothing Then str.Close()
        If KeptLogic IsNot Nothing Then MoveLogic = KeptLogic : nMoveLogics = nKeptLogics

    End Sub

    Private Sub butDeal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeal.Click

        optShowAllMoves.Checked = True

        'get a new game
        NewGame()

        'list the moves
        ListPossibleMoves()

        'display the game
        PicDisplay()

        'another game is begun
        KeepGoing = True

    End Sub

    Private Sub butNextMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNextMove.Click

        If GameOver Then Exit Sub
        If nPossibleMoves = 0 Then Exit Sub

        UpdateLogicFrequency()

        optShowAllMoves.Checked = True

        'make the move
        MakeMove()

    End Sub

    Private Sub butPlayToEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPlayToEnd.Click

        Dim LoopCounter As Long

        If nPossibleMoves = 0 Then Exit Sub

        KeepGoing = True
        ' PauseHere is cleared first so a pause left over from earlier play does not stop the
        ' first move.
        PauseHere = False

        Do While KeepGoing And GameOver = False

            ' Frequencies are counted before the move, the same order butNextMove uses.
            UpdateLogicFrequency()

            'check for break and pause automatically
            CheckForBreak()

            'make a move
            MakeMove()

            'check for pause for break
            For LoopCounter = 1 To nPossibleMoves
                ' Any listed move with priority 18 halts play until unpaused. The check walks
                ' entries 1 to nPossibleMoves after the move has been made.
                If PossibleMoves(CInt(LoopCounter)).Priority = 18 Then PauseUntilUnpaused()
            Next

            'wait timer
            Wait(tbDelayBetweenMoves.Value)

            'check for manual pause
            If PauseHere Then PauseUntilUnpaused()

        Loop

    End Sub

    Private Sub butBackToDeal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBackToDeal.Click

        'restart at the beginning of this deal
        Deal()

        'ensure that there is a move on the deal
        DeterminePossibleMoves()
        ' Exactly one listed move is treated as no move on the deal. A count of zero does not set
        ' the flag here.
        If nPossibleMoves = 1 Then NoMoveOnDeal = True

        ListPossibleMoves()
        PicDisplay()

        'begin in this deal
        KeepGoing = True

    End Sub

    Private Sub butSaveTablePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveTablePicture.Click

        Dim result As String
        Dim TheScreenShot As ScreenCapture
        Dim TableShot As Bitmap
        Dim rectangle As Rectangle
        Dim pntIt As Point
        Dim picname As String

        TheScreenShot = New ScreenCapture

        'rectangle in one screen coordinates
        pntIt = Me.Location
        rectangle = New Rectangle( _
                        pntIt.X + Panel1.Left + 24, _
                        Me.Location.Y + Panel1.Top + 87, _
                        Panel1.Width, _
                        Panel1.Height)

        'capture the rectangle of the desktop
        TableShot = TheScreenShot.CaptureDeskTopRectangle(rectangle, Panel1.Width, Panel1.Height)

        picname = "Table " & _
                  Format(Now, "yyyy-MM-dd HH.mm.ss") & _
                  ".png"

        'save it
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.FileName = picname
        result = CStr(SaveFileDialog1.ShowDialog())
        If SaveFileDialog1.FileName = "" Or result = CStr(MsgBoxResult.Cancel) Then Exit Sub

        TableShot.Save(SaveFileDialog1.FileName, ImageFormat.Png)

    End Sub

    Private Sub butSaveFormPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveFormPicture.Click

        Dim result As String
        Dim TheScreenShot As ScreenCapture
        Dim picname As String

        TheScreenShot = New ScreenCapture

        picname = "Form " & _
                  Format(Now, "yyyy-MM-dd HH.mm.ss") & _
                  ".png"

        'save it
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.FileName = picname
        result = CStr(SaveFileDialog1.ShowDialog())
        If SaveFileDialog1.FileName = "" Or result = CStr(MsgBoxResult.Cancel) Then Exit Sub

        TheScreenShot.CaptureWindowToFile(Me.Handle, SaveFileDialog1.FileName, ImageFormat.Png)

    End Sub

    Public Sub GradientFillTable()

        Dim myBitMap As Bitmap
        Dim myGraphics As Graphics
        Dim myBrush As LinearGradientBrush

        myBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, Panel1.Height), Color.Black, Color.Green)

        myBitMap = New Bitmap(Panel1.Width, Panel1.Height)
        myGraphics = Graphics.FromImage(myBitMap)
        myGraphics.FillRectangle(myBrush, 0, 0, Panel1.Width, Panel1.Height)
        ' This draws straight onto the panel through CreateGraphics, so the gradient is lost the
        ' next time the panel repaints. It runs black at the top to green at the bottom.
        Using PanelGraphics As Graphics = Panel1.CreateGraphics
            PanelGraphics.DrawImage(myBitMap, 0, 0)
        End Using
        myGraphics.Dispose() : myBitMap.Dispose() : myBrush.Dispose()

    End Sub

    Private Sub dgvLogic_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLogic.CellMouseClick

        Dim lButton As MouseButtons
        Dim lRowIndex As Integer
        Dim lColIndex As Integer
        Dim lMLIndex As Integer                                     'index of actual logic MoveLogic

        lColIndex = e.ColumnIndex
        lRowIndex = e.RowIndex
        lButton = e.Button

        Select Case lButton
            Case Windows.Forms.MouseButtons.Left

            Case Windows.Forms.MouseButtons.Right

                'a header cell has no rule
                If lRowIndex = -1 Or lColIndex = -1 Then Exit Sub

                If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

                'set cell background to user-selected color
                dgvLogic.Rows(lRowIndex).Cells(lColIndex).Style.BackColor = ColorDialog1.Color

                'get logic index
                lMLIndex = CInt(dgvLogic.Rows(lRowIndex).Cells(6).Value)

                'set the table color
                MoveLogic(lMLIndex).Color = ColorDialog1.Color

            Case Windows.Forms.MouseButtons.Middle

        End Select

    End Sub

    Private Sub butResetColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butResetColors.Click

        'set back to rainbow colors with a 0.8 lightenup factor
        InitializeTableColors()

        'reinit the logic table
        InitializeLogicTable()

    End Sub

    Public Sub InitializeTableColors()

        Dim I As Integer

        'assign rainbow colors to each move logic and lighten them up
        With dgvLogic
            For I = 1 To nMoveLogics

                ' Each logic gets a hue from its index among nMoveLogics, lightened by a factor of
                ' 0.8.
                MoveLogic(I).Color = LightenUp(GetRainbow(I, nMoveLogics), 0.8)

            Next

        End With

    End Sub

    Public Sub InitializeRandomNumberGenerators()

        'reinitialize random numbers to default seed
        Rnd(-1)                                     'default seed for VB Rnd
        Randomize(1)                                'default var in VB -- so get a known seed
        ResetMT()                                   'reinit MT random number generator
        init_genrand(1)                             'make sure seed = 1, default seed for vb rnd

    End Sub

    Public Sub RandomizeRandomNumberGenerators()

        'randomize number seeds based upon milliseconds since system start
        Randomize(GetTickCount())                   'VB random
        init_genrand(GetTickCount())                    'MT random

    End Sub

    Private Sub SaveThisDeckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveThisDeckToolStripMenuItem.Click

        Dim result As String
        Dim filename As String
        Dim L4 As Integer
        Dim strline As String
        Dim str As StreamWriter

        filename = "Deck " & _
                    Format(Now, "yyyy-MM-dd HH.mm.ss") & _
                    ".txt"

        On Error GoTo Bye

        'show general file dialog box with default and .txt extension
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.FileName = filename
        result = CStr(SaveFileDialog1.ShowDialog())
        If SaveFileDialog1.FileName = "" Or result = CStr(MsgBoxResult.Cancel) Then Exit Sub


        str = New StreamWriter(SaveFileDialog1.FileName)

        For L4 = 1 To 52

            'write the cards to the file
            strline = Format(Deck(L4), "00 ") & TextIt(Deck(L4))
            str.WriteLine(strline)
        Next

        str.Close()

        Exit Sub

Bye:    'oh-oh

        MsgBox("Error saving 'Logic.txt' file")
        If str IsNot Nothing Then str.Close()

    End Sub

    Private Sub LoadADeckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadADeckToolStripMenuItem.Click

        Dim result As String
        Dim L4 As Integer
        Dim strline As String

        On Error GoTo Bye

        'show general file dialog box with default and .txt extension
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        result = CStr(OpenFileDialog1.ShowDialog())
        If OpenFileDialog1.FileName = "" Or result = CStr(MsgBoxResult.Cancel) Then Exit Sub

        'Set deck
        Dim str As New StreamReader(OpenFileDialog1.FileName)
        Dim KeptDeck() As Integer = CType(Deck.Clone(), Integer())   'put back if the file can't be read

        For L4 = 1 To 52

            'get the card
            strline = str.ReadLine()
            ' Only the first two characters are read, so the card number must stay zero-padded to
            ' two digits, as the save writes it. A short or non-numeric line raises an error, and
            ' the handler then puts the deck back as it was.
            Deck(L4) = CInt(Strings.Left(strline, 2))

        Next

        str.Close()

        'set 'show all moves
        optShowAllMoves.Checked = True

        'reset the game logics
        ResetGameLogics()

        'reset the board
        Deal()

        'ensure that there is something other than the final move that can be made, if not set up to start when a key is pressed
        DeterminePossibleMoves()
        If nPossibleMoves = 1 Then NoMoveOnDeal = True

        'list posible moves 
        ListPossibleMoves()

        'display the game
        PicDisplay()

        'begin in this deal
        KeepGoing = True

        Exit Sub

Bye:    'oh-oh

        MsgBox("Error reading '" & OpenFileDialog1.FileName() & "' file")
        If str IsNot Nothing Then str.Close()
        If KeptDeck IsNot Nothing Then Deck = KeptDeck

    End Sub

    Private Sub SaveResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveResultsToolStripMenuItem.Click

        Dim result As String
        Dim filename As String
        Dim L5 As Integer
        Dim L6 As Integer
        Dim drawstr As String
        Dim str As StreamWriter

        filename = "Results " & _
                    Format(Now, "yyyy-MM-dd HH.mm.ss") & _
                    ".txt"

        On Error GoTo Bye

        'show general file dialog box with default and .txt extension
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        SaveFileDialog1.FileName = filename
        result = CStr(SaveFileDialog1.ShowDialog())
        If SaveFileDialog1.FileName = "" Or result = CStr(MsgBoxResult.Cancel) Then Exit Sub

        str = New StreamWriter(SaveFileDialog1.FileName)

        'get time
        str.WriteLine(Format(Now, "yyyy-MM-dd HH.mm.ss") & vbCrLf)

        'draw mode
        If optDraw1.Checked = True Then drawstr = "Draw One" Else drawstr = "Draw Three"
        If optAround1.Checked = True Then
            drawstr = drawstr & ", One Time Around"
        ElseIf optAround3.Checked = True Then
            drawstr = drawstr & ", Three Times Around"
        Else
            drawstr = drawstr & ", Many Times Around"
        End If
        str.WriteLine(drawstr & vbCrLf)

        'play and win stats
        str.WriteLine("Games Played: " & CStr(Played))
        str.WriteLine("Games Won:    " & CStr(Won))
        If Won > 0 Then

            ' Long divided by Long gives a Double in VB, so nothing is truncated, and "0.000%"
            ' multiplies by 100. For 1000 played and 125 won, this prints "12.500%, 1 in 8.000
            ' games". The Won > 0 test keeps Played / Won from dividing by zero.
            str.WriteLine("              " & _
                                Format(Won / Played, "0.000%") & ", 1 in " & _
                                Format(Played / Won, "0.000 games"))

        End If
        str.WriteLine("")

        'gambling stats
        str.WriteLine("Gambled $:    " & Format(Gambled, "0"))
        str.WriteLine("Made $:       " & Format(Made, "0"))
        str.WriteLine("Net $:        " & Format(Net, "0") & vbCrLf)

        'no moves stats
        str.WriteLine("Games with all red or all black deal: " & CStr(nAllOneColor))
        If nAllOneColor > 0 Then
            str.WriteLine("                                      " & _
                                Format(nAllOneColor / Played, "0.000%") & ", 1 in " & _
                                Format(Played / nAllOneColor, "0.000 games"))
        End If

        str.WriteLine("Games with no move on deal:           " & CStr(nNoMoveOnDeal))
        If nNoMoveOnDeal > 0 Then
            str.WriteLine("                                      " & _
                                Format(nNoMoveOnDeal / Played, "0.000%") & ", 1 in " & _
                                Format(Played / nNoMoveOnDeal, "0.000 games"))
        End If
        str.WriteLine("Games where no Aces appear at all:    " & CStr(NoAces))
        If NoAces > 0 Then
            str.WriteLine("                                      " & _
                                Format(NoAces / Played, "0.000%") & ", 1 in " & _
                                Format(Played / NoAces, "0.000 games"))
        End If
        str.WriteLine("")

        'logic
        str.WriteLine("Logic priority:" & vbCrLf)
        For L5 = 1 To nMoveLogics

            'print in possible move priority order
            For L6 = 1 To nMoveLogics

                ' The inner scan picks the logic holding rank L5, so lines come out in priority
                ' order. Disabled logics are skipped, leaving gaps in the printed ranks.
                If MoveLogic(L6).Priority = L5 Then

                    If MoveLogic(L6).Valid Then
                        str.WriteLine(Format(L5, "00 ") & MoveLogic(L6).Description)
                    End If

                End If

            Next

        Next

        str.Close()

        Exit Sub

Bye:    'oh-oh

        MsgBox("Error saving 'Logic.txt' file")
        If str IsNot Nothing Then str.Close()

    End Sub

End Class
