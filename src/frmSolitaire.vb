Option Explicit On

Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSolitaire
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields attach their Handles-clause handlers to whatever object the field
    ''' currently holds. Assigning a new control to one of these fields moves the handlers to that
    ''' control and detaches them from the old one.
    ''' </summary>
    Friend WithEvents butMultiPlayGo As System.Windows.Forms.Button
    ''' <summary>
    ''' Radio buttons that share a parent container form one exclusive group. GroupBox1 holds only
    ''' optDraw1 and optDraw3, and the designer checks neither, so both start unchecked.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDraw3 As System.Windows.Forms.RadioButton
    Friend WithEvents optDraw1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' optMT is the one button the designer checks in GroupBox2, so it is selected at startup and
    ''' optVBrnd is not.
    ''' </summary>
    Friend WithEvents optMT As System.Windows.Forms.RadioButton
    Friend WithEvents optVBrnd As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' GroupBox3 holds optAround1, optAround3 and optAroundLots, and the designer checks none of
    ''' them, so no option in this group is selected at startup.
    ''' </summary>
    Friend WithEvents optAroundLots As System.Windows.Forms.RadioButton
    Friend WithEvents optAround3 As System.Windows.Forms.RadioButton
    Friend WithEvents optAround1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' NumericUpDown1 is limited to 0 through 10,000,000 and starts at 1,000; its Value is a
    ''' Decimal. The largest value is well inside both Integer and the Long GamesToPlay, so
    ''' converting it cannot overflow.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents butMultiPlayStop As System.Windows.Forms.Button
    Friend WithEvents chkSequencedDeck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optWarp As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' ToolTip1 is the only component built with the components container, so Dispose releases it
    ''' through components.Dispose.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' GroupBox5 holds seven options whose captions are numbered 1 to 7; only optTurbo (caption "5
    ''' Turbo") is checked by the designer.
    ''' </summary>
    Friend WithEvents optShowAllMoves As System.Windows.Forms.RadioButton
    Friend WithEvents optShowStartAndEndGameOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optShowStartGameOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optShowEndGameOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optTurbo As System.Windows.Forms.RadioButton
    Friend WithEvents optLight As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Panel1 fills TabPage1 exactly: both are 822 by 574, and Panel1 sits at (0, 0) with a dark
    ''' green background.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' TableLabel is added to Panel1 before any card box, so it takes index 0 in Panel1.Controls
    ''' and is drawn in front of every PictureBox it overlaps. It starts 30 by 30 at (200, 40) with
    ''' 18-point bold text and no caption.
    ''' </summary>
    Friend WithEvents TableLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' All 52 card boxes start at the same point (10, 10) at 71 by 96, stacked on one another. They
    ''' are added to Panel1 from 01 to 52, and earlier controls sit higher in the z-order, so
    ''' PictureBox01 is in front and PictureBox52 is at the back until code moves them.
    ''' </summary>
    Friend WithEvents PictureBox52 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox51 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox41 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox42 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox43 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox44 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox45 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox46 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox47 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox48 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox49 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox50 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox31 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox32 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox33 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox34 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox35 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox36 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox37 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox38 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox39 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox40 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox27 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox28 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox29 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox30 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox09 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox08 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox07 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox06 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox05 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox04 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox03 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox02 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox01 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The designer sets no range for ProgressBar1, so it keeps the WinForms defaults of 0 to 100.
    ''' Setting its Value outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' tbDelayBetweenMoves runs from 0 to 2000, with ticks every 100, a small step of 100 and a
    ''' large step of 500. It starts at 0, which agrees with lbl03's initial text "0.0 secs".
    ''' </summary>
    Friend WithEvents tbDelayBetweenMoves As System.Windows.Forms.TrackBar
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    ''' <summary>
    ''' tbAnimationSpeed runs from 0 to 20 and starts at 10. lbl06 ("Off") sits at its left end and
    ''' lbl07 ("Slow") at its right end, so the lowest position is the one labelled "Off".
    ''' </summary>
    Friend WithEvents tbAnimationSpeed As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' txtPossibleMoves is multiline and read-only with a vertical scroll bar, so only code can
    ''' change its text and long text scrolls rather than grows the box.
    ''' </summary>
    Friend WithEvents txtPossibleMoves As System.Windows.Forms.TextBox
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    ''' <summary>
    ''' The statistics panel pairs a fixed caption label at x 1130 with value labels at x 1230 and
    ''' sometimes x 1350, all AutoSize and empty at start. Label5 is Elapsed, Label22 Remaining,
    ''' Label16 and Label32 Speed, Label8 Played, Label11 Won, Label6 Win rate, Label9 Gambled,
    ''' Label10 Made, Label12 Net, Label19 and Label26 No moves, Label21 and Label27 No aces,
    ''' Label25 and Label29 All one colour, and Label30 and Label31 No move on deal.
    ''' </summary>
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Chart1 gets one chart area and two series, added red first and green second. Series(0) is
    ''' therefore the red series and Series(1) the green one, and reordering the Add calls swaps
    ''' them.
    ''' </summary>
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents butPauseHere As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents butRandomize As System.Windows.Forms.Button
    Friend WithEvents butDefaultSequence As System.Windows.Forms.Button
    Friend WithEvents butResetCounters As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optLeast As System.Windows.Forms.RadioButton
    Friend WithEvents optMost As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The AddRange order fixes the column indices: Column1 (check box) is 0, Column2 to Column5
    ''' are 1 to 4, Used is 5, Index is 6, Priority is 7 and Column6 (check box) is 8. Any code that
    ''' reads cells by position depends on this order.
    ''' </summary>
    Friend WithEvents dgvLogic As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Used As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Index As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Priority As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents butReloadDefaultLogic As System.Windows.Forms.Button
    Friend WithEvents butSaveLogic As System.Windows.Forms.Button
    Friend WithEvents butMoveLogicDown As System.Windows.Forms.Button
    Friend WithEvents butMoveLogicUp As System.Windows.Forms.Button
    ''' <summary>
    ''' The caption says the break applies only when the top two moves have the same priority.
    ''' </summary>
    Friend WithEvents chkOnlyBreakIftwo As System.Windows.Forms.CheckBox
    Friend WithEvents butLoadLogic As System.Windows.Forms.Button
    ''' <summary>
    ''' The designer sets no Filter, DefaultExt or InitialDirectory on either file dialog, so those
    ''' defaults stay in force unless set before ShowDialog.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblLogicFile As System.Windows.Forms.Label
    Friend WithEvents butDeal As System.Windows.Forms.Button
    Friend WithEvents butNextMove As System.Windows.Forms.Button
    Friend WithEvents butPlayToEnd As System.Windows.Forms.Button
    Friend WithEvents butBackToDeal As System.Windows.Forms.Button
    Friend WithEvents butSaveTablePicture As System.Windows.Forms.Button
    Friend WithEvents butSaveFormPicture As System.Windows.Forms.Button
    ''' <summary>
    ''' Label1 in GroupBox6 tells the user to right-click a logic cell to choose its colour, and
    ''' butResetColors sits beside it in the same group.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butResetColors As System.Windows.Forms.Button
    ''' <summary>
    ''' The File menu lists its items in the order Save this deck, Load a deck, Save results, as
    ''' given to DropDownItems.AddRange.
    ''' </summary>
    Friend WithEvents SaveThisDeckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadADeckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAcesShowing As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' numAcesShowing is limited to 0 through 8 and starts at 0; it sits beside chkAcesShowing
    ''' ("Only deals showing") in GroupBox7.
    ''' </summary>
    Friend WithEvents numAcesShowing As System.Windows.Forms.NumericUpDown

#Region "Global Variables"

#Region "Used to set up and maintain the deck"

    ''' <summary>
    ''' Each of these (52) arrays has 53 elements, indices 0 to 52. Code that indexes by card number
    ''' therefore fits one-based numbering, with slot 0 left over.
    ''' </summary>
    Public Card(52) As CardStructure
    Public nMoveLogics As Integer
    ''' <summary>
    ''' MoveLogic(18) holds 19 entries (0 to 18). nMoveLogics must stay within that range for any
    ''' loop bounded by it.
    ''' </summary>
    Public MoveLogic(18) As MoveLogicStructure
    ''' <summary>
    ''' PossibleMoves(20) holds 21 entries (0 to 20). Raising nPossibleMoves past that range and
    ''' then writing at that index throws.
    ''' </summary>
    Public PossibleMoves(20) As MoveStructure
    Public nPossibleMoves As Integer
    Public Deck(52) As Integer
    Public StackHidden(52) As Integer
    Public NStackHidden As Integer
    Public StackVisible(52) As Integer
    Public NStackVisible As Integer
    ''' <summary>
    ''' A VB array bound is the highest index, not the count. So TableHidden(7, 6) is 8 by 7,
    ''' holding indices 0 to 6 in each of eight rows. Any loop that writes past index 6 in the
    ''' second dimension throws IndexOutOfRangeException.
    ''' </summary>
    Public TableHidden(7, 6) As Integer
    ''' <summary>
    ''' NTableHidden(7) has eight entries, one for each row of TableHidden, whose first dimension
    ''' also has bound 7.
    ''' </summary>
    Public NTableHidden(7) As Integer
    ''' <summary>
    ''' As with TableHidden, (7, 13) gives 8 rows of 14 slots, indices 0 to 13.
    ''' </summary>
    Public TableVisible(7, 13) As Integer
    ''' <summary>
    ''' NTableVisible(7) likewise has one entry for each of the eight rows of TableVisible.
    ''' </summary>
    Public NTableVisible(7) As Integer
    ''' <summary>
    ''' Aces(4) has five slots, indices 0 to 4.
    ''' </summary>
    Public Aces(4) As Integer
    Public NumberToDraw As Integer
    Public JustDealt As Boolean
    Public TimesAround As Integer
    Public GameOver As Boolean
    Public Moved_Something As Boolean
    Public NoMoveOnDeal As Boolean
    Public KeepGoing As Boolean
    Public nToMove As Integer
    ''' <summary>
    ''' ToMove, xOrig and yOrig share the bound 13, so each holds 14 entries. Keep the three bounds
    ''' equal if one changes.
    ''' </summary>
    Public ToMove(13) As Integer
    ''' <summary>
    ''' Long is 64-bit in VB.NET. Assigning these values to Integer control properties such as Left
    ''' or Top narrows them, and that throws OverflowException outside the Integer range.
    ''' </summary>
    Public xOrig(13) As Long
    Public yOrig(13) As Long
    Public NeedMoveForKing As Boolean
    Public CouldMoveForKing As Boolean
#End Region

#Region "For multiplays and moves"
    ''' <summary>
    ''' GamesToPlay is a 64-bit Long, so a requested game count beyond the Integer range still fits
    ''' here.
    ''' </summary>
    Public GamesToPlay As Long
    Public FewestMovesOut As Long
    Public StopEverything As Boolean
    Public PauseHere As Boolean
#End Region

#Region "Used to draw the pictures"
    ''' <summary>
    ''' The array holds 53 slots, all Nothing after New returns, because InitializeComponent creates
    ''' PictureBox01 to PictureBox52 as separate fields and never stores them here.
    ''' </summary>
    Public picCard(52) As PictureBox
    Public CardBack As Bitmap
    ''' <summary>
    ''' The designer gives every card PictureBox a size of 71 by 96 on its own; it does not read
    ''' this field or CardHeight.
    ''' </summary>
    Public CardWidth As Long
    Public CardHeight As Long
    Public Columnwidth As Long
    Public Gap As Long
    Public HiddenCardYGap As Long
    Public VisibleCardYGap As Long
    Public Vstring As String
    Public Sstring As String
#End Region

#Region "Tracking games played"
    ''' <summary>
    ''' Long counters are 64-bit, so totals over very long multi-game runs stay far inside their
    ''' range.
    ''' </summary>
    Public Won As Long
    Public Gambled As Long
    Public WonThisGame As Long
    Public Made As Long
    Public Played As Long
    Public Net As Long
    Public NoMoves As Long
    Public NoAces As Long
    Public nNoMoveOnDeal As Long
    ''' <summary>
    ''' AllOneColor is a single Boolean, while nAllOneColor is a separate Long counter.
    ''' </summary>
    Public AllOneColor As Boolean
    Public nAllOneColor As Long
#End Region

    Public V(52) As Long
    Public UpdateDisplays As Boolean
    ''' <summary>
    ''' ArrayRed and ArrayGreen each have bound 52, the same as V, so the three arrays can be
    ''' indexed in step from 0 to 52.
    ''' </summary>
    Public ArrayRed(52) As Long
    Public ArrayGreen(52) As Long
#End Region

#Region "Game execution"
    ''' <summary>
    ''' GetTickCount gives milliseconds since system start as an unsigned 32-bit count. Declared
    ''' here as Integer, it reads negative once uptime passes about 24.9 days (2^31 ms) and wraps to
    ''' zero after about 49.7 days (2^32 ms). With VB's default overflow checking, subtracting two
    ''' readings across that point can throw.
    ''' </summary>
    Declare Function GetTickCount Lib "Kernel32" () As Integer
    Public DisplayLevel As Integer
    Public nToDeal As Integer
#End Region

    ''' <summary>
    ''' InitializeComponent must run first. Until it does, every WithEvents control field above is
    ''' Nothing and none of their handlers is attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose itself even if disposing the components
        ' container throws.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched,
            ' so the container is released only on an explicit Dispose. components stays Nothing
            ' when the designer added no component that needs it, hence the check.
            If disposing AndAlso components IsNot Nothing Then
                ' ToolTip1 was built with this container, so disposing it here also disposes the
                ' tooltip.
                components.Dispose()
            End If
        Finally
            ' The base Form disposes its child controls, including Panel1, the picture boxes and
            ' Chart1, so they need no separate Dispose calls here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveThisDeckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadADeckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLabel = New System.Windows.Forms.Label()
        Me.PictureBox01 = New System.Windows.Forms.PictureBox()
        Me.PictureBox02 = New System.Windows.Forms.PictureBox()
        Me.PictureBox03 = New System.Windows.Forms.PictureBox()
        Me.PictureBox04 = New System.Windows.Forms.PictureBox()
        Me.PictureBox05 = New System.Windows.Forms.PictureBox()
        Me.PictureBox06 = New System.Windows.Forms.PictureBox()
        Me.PictureBox07 = New System.Windows.Forms.PictureBox()
        Me.PictureBox08 = New System.Windows.Forms.PictureBox()
        Me.PictureBox09 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.PictureBox27 = New System.Windows.Forms.PictureBox()
        Me.PictureBox28 = New System.Windows.Forms.PictureBox()
        Me.PictureBox29 = New System.Windows.Forms.PictureBox()
        Me.PictureBox30 = New System.Windows.Forms.PictureBox()
        Me.PictureBox31 = New System.Windows.Forms.PictureBox()
        Me.PictureBox32 = New System.Windows.Forms.PictureBox()
        Me.PictureBox33 = New System.Windows.Forms.PictureBox()
        Me.PictureBox34 = New System.Windows.Forms.PictureBox()
        Me.PictureBox35 = New System.Windows.Forms.PictureBox()
        Me.PictureBox36 = New System.Windows.Forms.PictureBox()
        Me.PictureBox37 = New System.Windows.Forms.PictureBox()
        Me.PictureBox38 = New System.Windows.Forms.PictureBox()
        Me.PictureBox39 = New System.Windows.Forms.PictureBox()
        Me.PictureBox40 = New System.Windows.Forms.PictureBox()
        Me.PictureBox41 = New System.Windows.Forms.PictureBox()
        Me.PictureBox42 = New System.Windows.Forms.PictureBox()
        Me.PictureBox43 = New System.Windows.Forms.PictureBox()
        Me.PictureBox44 = New System.Windows.Forms.PictureBox()
        Me.PictureBox45 = New System.Windows.Forms.PictureBox()
        Me.PictureBox46 = New System.Windows.Forms.PictureBox()
        Me.PictureBox47 = New System.Windows.Forms.PictureBox()
        Me.PictureBox48 = New System.Windows.Forms.PictureBox()
        Me.PictureBox49 = New System.Windows.Forms.PictureBox()
        Me.PictureBox50 = New System.Windows.Forms.PictureBox()
        Me.PictureBox51 = New System.Windows.Forms.PictureBox()
        Me.PictureBox52 = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dgvLogic = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Used = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Index = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Priority = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.butMoveLogicUp = New System.Windows.Forms.Button()
        Me.butMoveLogicDown = New System.Windows.Forms.Button()
        Me.butSaveLogic = New System.Windows.Forms.Button()
        Me.butLoadLogic = New System.Windows.Forms.Button()
        Me.butReloadDefaultLogic = New System.Windows.Forms.Button()
        Me.chkOnlyBreakIftwo = New System.Windows.Forms.CheckBox()
        Me.lblLogicFile = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butResetColors = New System.Windows.Forms.Button()
        Me.butDeal = New System.Windows.Forms.Button()
        Me.butNextMove = New System.Windows.Forms.Button()
        Me.butPlayToEnd = New System.Windows.Forms.Button()
        Me.butBackToDeal = New System.Windows.Forms.Button()
        Me.butPauseHere = New System.Windows.Forms.Button()
        Me.txtPossibleMoves = New System.Windows.Forms.TextBox()
        Me.butSaveTablePicture = New System.Windows.Forms.Button()
        Me.butSaveFormPicture = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDraw1 = New System.Windows.Forms.RadioButton()
        Me.optDraw3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optAround1 = New System.Windows.Forms.RadioButton()
        Me.optAround3 = New System.Windows.Forms.RadioButton()
        Me.optAroundLots = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optMT = New System.Windows.Forms.RadioButton()
        Me.optVBrnd = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optMost = New System.Windows.Forms.RadioButton()
        Me.optLeast = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.optShowAllMoves = New System.Windows.Forms.RadioButton()
        Me.optShowStartAndEndGameOnly = New System.Windows.Forms.RadioButton()
        Me.optShowStartGameOnly = New System.Windows.Forms.RadioButton()
        Me.optShowEndGameOnly = New System.Windows.Forms.RadioButton()
        Me.optTurbo = New System.Windows.Forms.RadioButton()
        Me.optLight = New System.Windows.Forms.RadioButton()
        Me.optWarp = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkAcesShowing = New System.Windows.Forms.CheckBox()
        Me.numAcesShowing = New System.Windows.Forms.NumericUpDown()
        Me.chkSequencedDeck = New System.Windows.Forms.CheckBox()
        Me.butRandomize = New System.Windows.Forms.Button()
        Me.butDefaultSequence = New System.Windows.Forms.Button()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.lbl06 = New System.Windows.Forms.Label()
        Me.lbl07 = New System.Windows.Forms.Label()
        Me.tbAnimationSpeed = New System.Windows.Forms.TrackBar()
        Me.lbl04 = New System.Windows.Forms.Label()
        Me.tbDelayBetweenMoves = New System.Windows.Forms.TrackBar()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.butMultiPlayGo = New System.Windows.Forms.Button()
        Me.butMultiPlayStop = New System.Windows.Forms.Button()
        Me.butResetCounters = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.dgvLogic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAcesShowing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbAnimationSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbDelayBetweenMoves, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1466, 24)
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveThisDeckToolStripMenuItem, Me.LoadADeckToolStripMenuItem, Me.SaveResultsToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'SaveThisDeckToolStripMenuItem
        '
        Me.SaveThisDeckToolStripMenuItem.Name = "SaveThisDeckToolStripMenuItem"
        Me.SaveThisDeckToolStripMenuItem.Text = "Save this deck"
        '
        'LoadADeckToolStripMenuItem
        '
        Me.LoadADeckToolStripMenuItem.Name = "LoadADeckToolStripMenuItem"
        Me.LoadADeckToolStripMenuItem.Text = "Load a deck"
        '
        'SaveResultsToolStripMenuItem
        '
        Me.SaveResultsToolStripMenuItem.Name = "SaveResultsToolStripMenuItem"
        Me.SaveResultsToolStripMenuItem.Text = "Save results"
        '
        'TabControl1
        '
        Me.TabControl1.Location = New System.Drawing.Point(20, 66)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(830, 600)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(822, 574)
        Me.TabPage1.Text = "Table"
        Me.TabPage1.Controls.Add(Me.Panel1)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkGreen
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(822, 574)
        Me.Panel1.Controls.Add(Me.TableLabel)
        Me.Panel1.Controls.Add(Me.PictureBox01)
        Me.Panel1.Controls.Add(Me.PictureBox02)
        Me.Panel1.Controls.Add(Me.PictureBox03)
        Me.Panel1.Controls.Add(Me.PictureBox04)
        Me.Panel1.Controls.Add(Me.PictureBox05)
        Me.Panel1.Controls.Add(Me.PictureBox06)
        Me.Panel1.Controls.Add(Me.PictureBox07)
        Me.Panel1.Controls.Add(Me.PictureBox08)
        Me.Panel1.Controls.Add(Me.PictureBox09)
        Me.Panel1.Controls.Add(Me.PictureBox10)
        Me.Panel1.Controls.Add(Me.PictureBox11)
        Me.Panel1.Controls.Add(Me.PictureBox12)
        Me.Panel1.Controls.Add(Me.PictureBox13)
        Me.Panel1.Controls.Add(Me.PictureBox14)
        Me.Panel1.Controls.Add(Me.PictureBox15)
        Me.Panel1.Controls.Add(Me.PictureBox16)
        Me.Panel1.Controls.Add(Me.PictureBox17)
        Me.Panel1.Controls.Add(Me.PictureBox18)
        Me.Panel1.Controls.Add(Me.PictureBox19)
        Me.Panel1.Controls.Add(Me.PictureBox20)
        Me.Panel1.Controls.Add(Me.PictureBox21)
        Me.Panel1.Controls.Add(Me.PictureBox22)
        Me.Panel1.Controls.Add(Me.PictureBox23)
        Me.Panel1.Controls.Add(Me.PictureBox24)
        Me.Panel1.Controls.Add(Me.PictureBox25)
        Me.Panel1.Controls.Add(Me.PictureBox26)
        Me.Panel1.Controls.Add(Me.PictureBox27)
        Me.Panel1.Controls.Add(Me.PictureBox28)
        Me.Panel1.Controls.Add(Me.PictureBox29)
        Me.Panel1.Controls.Add(Me.PictureBox30)
        Me.Panel1.Controls.Add(Me.PictureBox31)
        Me.Panel1.Controls.Add(Me.PictureBox32)
        Me.Panel1.Controls.Add(Me.PictureBox33)
        Me.Panel1.Controls.Add(Me.PictureBox34)
        Me.Panel1.Controls.Add(Me.PictureBox35)
        Me.Panel1.Controls.Add(Me.PictureBox36)
        Me.Panel1.Controls.Add(Me.PictureBox37)
        Me.Panel1.Controls.Add(Me.PictureBox38)
        Me.Panel1.Controls.Add(Me.PictureBox39)
        Me.Panel1.Controls.Add(Me.PictureBox40)
        Me.Panel1.Controls.Add(Me.PictureBox41)
        Me.Panel1.Controls.Add(Me.PictureBox42)
        Me.Panel1.Controls.Add(Me.PictureBox43)
        Me.Panel1.Controls.Add(Me.PictureBox44)
        Me.Panel1.Controls.Add(Me.PictureBox45)
        Me.Panel1.Controls.Add(Me.PictureBox46)
        Me.Panel1.Controls.Add(Me.PictureBox47)
        Me.Panel1.Controls.Add(Me.PictureBox48)
        Me.Panel1.Controls.Add(Me.PictureBox49)
        Me.Panel1.Controls.Add(Me.PictureBox50)
        Me.Panel1.Controls.Add(Me.PictureBox51)
        Me.Panel1.Controls.Add(Me.PictureBox52)
        '
        'TableLabel
        '
        Me.TableLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.TableLabel.Location = New System.Drawing.Point(200, 40)
        Me.TableLabel.Name = "TableLabel"
        Me.TableLabel.Size = New System.Drawing.Size(30, 30)
        Me.TableLabel.Text = ""
        '
        'PictureBox01
        '
        Me.PictureBox01.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox01.Name = "PictureBox01"
        Me.PictureBox01.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox02
        '
        Me.PictureBox02.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox02.Name = "PictureBox02"
        Me.PictureBox02.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox03
        '
        Me.PictureBox03.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox03.Name = "PictureBox03"
        Me.PictureBox03.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox04
        '
        Me.PictureBox04.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox04.Name = "PictureBox04"
        Me.PictureBox04.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox05
        '
        Me.PictureBox05.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox05.Name = "PictureBox05"
        Me.PictureBox05.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox06
        '
        Me.PictureBox06.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox06.Name = "PictureBox06"
        Me.PictureBox06.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox07
        '
        Me.PictureBox07.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox07.Name = "PictureBox07"
        Me.PictureBox07.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox08
        '
        Me.PictureBox08.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox08.Name = "PictureBox08"
        Me.PictureBox08.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox09
        '
        Me.PictureBox09.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox09.Name = "PictureBox09"
        Me.PictureBox09.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox13
        '
        Me.PictureBox13.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox15
        '
        Me.PictureBox15.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox17
        '
        Me.PictureBox17.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox18
        '
        Me.PictureBox18.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox19
        '
        Me.PictureBox19.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox20
        '
        Me.PictureBox20.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox21
        '
        Me.PictureBox21.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox22
        '
        Me.PictureBox22.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox23
        '
        Me.PictureBox23.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox24
        '
        Me.PictureBox24.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox25
        '
        Me.PictureBox25.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox26
        '
        Me.PictureBox26.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox27
        '
        Me.PictureBox27.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox28
        '
        Me.PictureBox28.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox29
        '
        Me.PictureBox29.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox30
        '
        Me.PictureBox30.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox31
        '
        Me.PictureBox31.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox32
        '
        Me.PictureBox32.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox33
        '
        Me.PictureBox33.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox34
        '
        Me.PictureBox34.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox34.Name = "PictureBox34"
        Me.PictureBox34.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox35
        '
        Me.PictureBox35.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox36
        '
        Me.PictureBox36.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox36.Name = "PictureBox36"
        Me.PictureBox36.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox37
        '
        Me.PictureBox37.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox37.Name = "PictureBox37"
        Me.PictureBox37.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox38
        '
        Me.PictureBox38.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox38.Name = "PictureBox38"
        Me.PictureBox38.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox39
        '
        Me.PictureBox39.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox39.Name = "PictureBox39"
        Me.PictureBox39.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox40
        '
        Me.PictureBox40.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox40.Name = "PictureBox40"
        Me.PictureBox40.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox41
        '
        Me.PictureBox41.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox41.Name = "PictureBox41"
        Me.PictureBox41.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox42
        '
        Me.PictureBox42.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox42.Name = "PictureBox42"
        Me.PictureBox42.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox43
        '
        Me.PictureBox43.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox43.Name = "PictureBox43"
        Me.PictureBox43.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox44
        '
        Me.PictureBox44.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox44.Name = "PictureBox44"
        Me.PictureBox44.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox45
        '
        Me.PictureBox45.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox45.Name = "PictureBox45"
        Me.PictureBox45.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox46
        '
        Me.PictureBox46.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox46.Name = "PictureBox46"
        Me.PictureBox46.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox47
        '
        Me.PictureBox47.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox47.Name = "PictureBox47"
        Me.PictureBox47.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox48
        '
        Me.PictureBox48.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox48.Name = "PictureBox48"
        Me.PictureBox48.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox49
        '
        Me.PictureBox49.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox49.Name = "PictureBox49"
        Me.PictureBox49.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox50
        '
        Me.PictureBox50.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox50.Name = "PictureBox50"
        Me.PictureBox50.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox51
        '
        Me.PictureBox51.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox51.Name = "PictureBox51"
        Me.PictureBox51.Size = New System.Drawing.Size(71, 96)
        '
        'PictureBox52
        '
        Me.PictureBox52.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox52.Name = "PictureBox52"
        Me.PictureBox52.Size = New System.Drawing.Size(71, 96)
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(822, 574)
        Me.TabPage2.Text = "Logic"
        Me.TabPage2.Controls.Add(Me.dgvLogic)
        Me.TabPage2.Controls.Add(Me.butMoveLogicUp)
        Me.TabPage2.Controls.Add(Me.butMoveLogicDown)
        Me.TabPage2.Controls.Add(Me.butSaveLogic)
        Me.TabPage2.Controls.Add(Me.butLoadLogic)
        Me.TabPage2.Controls.Add(Me.butReloadDefaultLogic)
        Me.TabPage2.Controls.Add(Me.chkOnlyBreakIftwo)
        Me.TabPage2.Controls.Add(Me.lblLogicFile)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        '
        'dgvLogic
        '
        Me.dgvLogic.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Used, Me.Index, Me.Priority, Me.Column6})
        Me.dgvLogic.Location = New System.Drawing.Point(6, 6)
        Me.dgvLogic.Name = "dgvLogic"
        Me.dgvLogic.Size = New System.Drawing.Size(810, 450)
        '
        'Column1
        '
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.Name = "Column5"
        '
        'Used
        '
        Me.Used.Name = "Used"
        '
        'Index
        '
        Me.Index.Name = "Index"
        '
        'Priority
        '
        Me.Priority.Name = "Priority"
        '
        'Column6
        '
        Me.Column6.Name = "Column6"
        '
        'butMoveLogicUp
        '
        Me.butMoveLogicUp.Location = New System.Drawing.Point(6, 462)
        Me.butMoveLogicUp.Name = "butMoveLogicUp"
        Me.butMoveLogicUp.Size = New System.Drawing.Size(90, 23)
        Me.butMoveLogicUp.Text = "Move Up"
        '
        'butMoveLogicDown
        '
        Me.butMoveLogicDown.Location = New System.Drawing.Point(102, 462)
        Me.butMoveLogicDown.Name = "butMoveLogicDown"
        Me.butMoveLogicDown.Size = New System.Drawing.Size(90, 23)
        Me.butMoveLogicDown.Text = "Move Down"
        '
        'butSaveLogic
        '
        Me.butSaveLogic.Location = New System.Drawing.Point(198, 462)
        Me.butSaveLogic.Name = "butSaveLogic"
        Me.butSaveLogic.Size = New System.Drawing.Size(90, 23)
        Me.butSaveLogic.Text = "Save Logic"
        '
        'butLoadLogic
        '
        Me.butLoadLogic.Location = New System.Drawing.Point(294, 462)
        Me.butLoadLogic.Name = "butLoadLogic"
        Me.butLoadLogic.Size = New System.Drawing.Size(90, 23)
        Me.butLoadLogic.Text = "Load Logic"
        '
        'butReloadDefaultLogic
        '
        Me.butReloadDefaultLogic.Location = New System.Drawing.Point(390, 462)
        Me.butReloadDefaultLogic.Name = "butReloadDefaultLogic"
        Me.butReloadDefaultLogic.Size = New System.Drawing.Size(150, 23)
        Me.butReloadDefaultLogic.Text = "Reload Default Logic"
        '
        'chkOnlyBreakIftwo
        '
        Me.chkOnlyBreakIftwo.Location = New System.Drawing.Point(6, 492)
        Me.chkOnlyBreakIftwo.Name = "chkOnlyBreakIftwo"
        Me.chkOnlyBreakIftwo.Size = New System.Drawing.Size(400, 20)
        Me.chkOnlyBreakIftwo.Text = "Only break when the top two moves have the same priority"
        '
        'lblLogicFile
        '
        Me.lblLogicFile.Location = New System.Drawing.Point(6, 516)
        Me.lblLogicFile.Name = "lblLogicFile"
        Me.lblLogicFile.Size = New System.Drawing.Size(810, 16)
        Me.lblLogicFile.Text = ""
        '
        'GroupBox6
        '
        Me.GroupBox6.Location = New System.Drawing.Point(6, 534)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(810, 36)
        Me.GroupBox6.Text = "Colours"
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.butResetColors)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(440, 16)
        Me.Label1.Text = "Right-click a logic cell to choose its colour"
        '
        'butResetColors
        '
        Me.butResetColors.Location = New System.Drawing.Point(696, 9)
        Me.butResetColors.Name = "butResetColors"
        Me.butResetColors.Size = New System.Drawing.Size(108, 23)
        Me.butResetColors.Text = "Reset Colours"
        '
        'butDeal
        '
        Me.butDeal.Location = New System.Drawing.Point(20, 672)
        Me.butDeal.Name = "butDeal"
        Me.butDeal.Size = New System.Drawing.Size(112, 25)
        Me.butDeal.Text = "Deal"
        '
        'butNextMove
        '
        Me.butNextMove.Location = New System.Drawing.Point(143, 672)
        Me.butNextMove.Name = "butNextMove"
        Me.butNextMove.Size = New System.Drawing.Size(112, 25)
        Me.butNextMove.Text = "Next Move"
        '
        'butPlayToEnd
        '
        Me.butPlayToEnd.Location = New System.Drawing.Point(266, 672)
        Me.butPlayToEnd.Name = "butPlayToEnd"
        Me.butPlayToEnd.Size = New System.Drawing.Size(112, 25)
        Me.butPlayToEnd.Text = "Play to End"
        '
        'butBackToDeal
        '
        Me.butBackToDeal.Location = New System.Drawing.Point(389, 672)
        Me.butBackToDeal.Name = "butBackToDeal"
        Me.butBackToDeal.Size = New System.Drawing.Size(112, 25)
        Me.butBackToDeal.Text = "Back to Deal"
        '
        'butPauseHere
        '
        Me.butPauseHere.Location = New System.Drawing.Point(512, 672)
        Me.butPauseHere.Name = "butPauseHere"
        Me.butPauseHere.Size = New System.Drawing.Size(112, 25)
        Me.butPauseHere.Text = "Pause"
        '
        'txtPossibleMoves
        '
        Me.txtPossibleMoves.Multiline = True
        Me.txtPossibleMoves.ReadOnly = True
        Me.txtPossibleMoves.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPossibleMoves.Location = New System.Drawing.Point(20, 704)
        Me.txtPossibleMoves.Name = "txtPossibleMoves"
        Me.txtPossibleMoves.Size = New System.Drawing.Size(830, 150)
        '
        'butSaveTablePicture
        '
        Me.butSaveTablePicture.Location = New System.Drawing.Point(20, 862)
        Me.butSaveTablePicture.Name = "butSaveTablePicture"
        Me.butSaveTablePicture.Size = New System.Drawing.Size(150, 25)
        Me.butSaveTablePicture.Text = "Save Table Picture"
        '
        'butSaveFormPicture
        '
        Me.butSaveFormPicture.Location = New System.Drawing.Point(176, 862)
        Me.butSaveFormPicture.Name = "butSaveFormPicture"
        Me.butSaveFormPicture.Size = New System.Drawing.Size(150, 25)
        Me.butSaveFormPicture.Text = "Save Form Picture"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(860, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(120, 70)
        Me.GroupBox1.Text = "Draw"
        Me.GroupBox1.Controls.Add(Me.optDraw1)
        Me.GroupBox1.Controls.Add(Me.optDraw3)
        '
        'optDraw1
        '
        Me.optDraw1.Location = New System.Drawing.Point(10, 20)
        Me.optDraw1.Name = "optDraw1"
        Me.optDraw1.Size = New System.Drawing.Size(100, 20)
        Me.optDraw1.Text = "Draw 1"
        '
        'optDraw3
        '
        Me.optDraw3.Location = New System.Drawing.Point(10, 42)
        Me.optDraw3.Name = "optDraw3"
        Me.optDraw3.Size = New System.Drawing.Size(100, 20)
        Me.optDraw3.Text = "Draw 3"
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(990, 30)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(130, 90)
        Me.GroupBox3.Text = "Times Around"
        Me.GroupBox3.Controls.Add(Me.optAround1)
        Me.GroupBox3.Controls.Add(Me.optAround3)
        Me.GroupBox3.Controls.Add(Me.optAroundLots)
        '
        'optAround1
        '
        Me.optAround1.Location = New System.Drawing.Point(10, 20)
        Me.optAround1.Name = "optAround1"
        Me.optAround1.Size = New System.Drawing.Size(110, 20)
        Me.optAround1.Text = "1"
        '
        'optAround3
        '
        Me.optAround3.Location = New System.Drawing.Point(10, 42)
        Me.optAround3.Name = "optAround3"
        Me.optAround3.Size = New System.Drawing.Size(110, 20)
        Me.optAround3.Text = "3"
        '
        'optAroundLots
        '
        Me.optAroundLots.Location = New System.Drawing.Point(10, 64)
        Me.optAroundLots.Name = "optAroundLots"
        Me.optAroundLots.Size = New System.Drawing.Size(110, 20)
        Me.optAroundLots.Text = "Lots"
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(860, 122)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(260, 70)
        Me.GroupBox2.Text = "Random Numbers"
        Me.GroupBox2.Controls.Add(Me.optMT)
        Me.GroupBox2.Controls.Add(Me.optVBrnd)
        '
        'optMT
        '
        Me.optMT.Checked = True
        Me.optMT.Location = New System.Drawing.Point(10, 20)
        Me.optMT.Name = "optMT"
        Me.optMT.Size = New System.Drawing.Size(240, 20)
        Me.optMT.Text = "Mersenne Twister"
        '
        'optVBrnd
        '
        Me.optVBrnd.Location = New System.Drawing.Point(10, 42)
        Me.optVBrnd.Name = "optVBrnd"
        Me.optVBrnd.Size = New System.Drawing.Size(240, 20)
        Me.optVBrnd.Text = "VB Rnd"
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(860, 196)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(260, 70)
        Me.GroupBox4.Text = "Equal Moves"
        Me.GroupBox4.Controls.Add(Me.optMost)
        Me.GroupBox4.Controls.Add(Me.optLeast)
        '
        'optMost
        '
        Me.optMost.Location = New System.Drawing.Point(10, 20)
        Me.optMost.Name = "optMost"
        Me.optMost.Size = New System.Drawing.Size(240, 20)
        Me.optMost.Text = "Column with most hidden cards"
        '
        'optLeast
        '
        Me.optLeast.Checked = True
        Me.optLeast.Location = New System.Drawing.Point(10, 42)
        Me.optLeast.Name = "optLeast"
        Me.optLeast.Size = New System.Drawing.Size(240, 20)
        Me.optLeast.Text = "Column with fewest hidden cards"
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(860, 270)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(260, 178)
        Me.GroupBox5.Text = "Display"
        Me.GroupBox5.Controls.Add(Me.optShowAllMoves)
        Me.GroupBox5.Controls.Add(Me.optShowStartAndEndGameOnly)
        Me.GroupBox5.Controls.Add(Me.optShowStartGameOnly)
        Me.GroupBox5.Controls.Add(Me.optShowEndGameOnly)
        Me.GroupBox5.Controls.Add(Me.optTurbo)
        Me.GroupBox5.Controls.Add(Me.optLight)
        Me.GroupBox5.Controls.Add(Me.optWarp)
        '
        'optShowAllMoves
        '
        Me.optShowAllMoves.Location = New System.Drawing.Point(10, 20)
        Me.optShowAllMoves.Name = "optShowAllMoves"
        Me.optShowAllMoves.Size = New System.Drawing.Size(240, 20)
        Me.optShowAllMoves.Text = "1 Show all moves"
        '
        'optShowStartAndEndGameOnly
        '
        Me.optShowStartAndEndGameOnly.Location = New System.Drawing.Point(10, 42)
        Me.optShowStartAndEndGameOnly.Name = "optShowStartAndEndGameOnly"
        Me.optShowStartAndEndGameOnly.Size = New System.Drawing.Size(240, 20)
        Me.optShowStartAndEndGameOnly.Text = "2 Show start and end of game"
        '
        'optShowStartGameOnly
        '
        Me.optShowStartGameOnly.Location = New System.Drawing.Point(10, 64)
        Me.optShowStartGameOnly.Name = "optShowStartGameOnly"
        Me.optShowStartGameOnly.Size = New System.Drawing.Size(240, 20)
        Me.optShowStartGameOnly.Text = "3 Show start of game only"
        '
        'optShowEndGameOnly
        '
        Me.optShowEndGameOnly.Location = New System.Drawing.Point(10, 86)
        Me.optShowEndGameOnly.Name = "optShowEndGameOnly"
        Me.optShowEndGameOnly.Size = New System.Drawing.Size(240, 20)
        Me.optShowEndGameOnly.Text = "4 Show end of game only"
        '
        'optTurbo
        '
        Me.optTurbo.Checked = True
        Me.optTurbo.Location = New System.Drawing.Point(10, 108)
        Me.optTurbo.Name = "optTurbo"
        Me.optTurbo.Size = New System.Drawing.Size(240, 20)
        Me.optTurbo.Text = "5 Turbo"
        '
        'optLight
        '
        Me.optLight.Location = New System.Drawing.Point(10, 130)
        Me.optLight.Name = "optLight"
        Me.optLight.Size = New System.Drawing.Size(240, 20)
        Me.optLight.Text = "6 Light"
        '
        'optWarp
        '
        Me.optWarp.Location = New System.Drawing.Point(10, 152)
        Me.optWarp.Name = "optWarp"
        Me.optWarp.Size = New System.Drawing.Size(240, 20)
        Me.optWarp.Text = "7 Warp"
        '
        'GroupBox7
        '
        Me.GroupBox7.Location = New System.Drawing.Point(860, 452)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(260, 48)
        Me.GroupBox7.Text = "Aces Showing"
        Me.GroupBox7.Controls.Add(Me.chkAcesShowing)
        Me.GroupBox7.Controls.Add(Me.numAcesShowing)
        '
        'chkAcesShowing
        '
        Me.chkAcesShowing.Location = New System.Drawing.Point(10, 20)
        Me.chkAcesShowing.Name = "chkAcesShowing"
        Me.chkAcesShowing.Size = New System.Drawing.Size(170, 20)
        Me.chkAcesShowing.Text = "Only deals showing"
        '
        'numAcesShowing
        '
        Me.numAcesShowing.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.numAcesShowing.Location = New System.Drawing.Point(190, 19)
        Me.numAcesShowing.Name = "numAcesShowing"
        Me.numAcesShowing.Size = New System.Drawing.Size(50, 20)
        '
        'chkSequencedDeck
        '
        Me.chkSequencedDeck.Location = New System.Drawing.Point(860, 506)
        Me.chkSequencedDeck.Name = "chkSequencedDeck"
        Me.chkSequencedDeck.Size = New System.Drawing.Size(260, 20)
        Me.chkSequencedDeck.Text = "Sequenced deck"
        '
        'butRandomize
        '
        Me.butRandomize.Location = New System.Drawing.Point(860, 530)
        Me.butRandomize.Name = "butRandomize"
        Me.butRandomize.Size = New System.Drawing.Size(125, 25)
        Me.butRandomize.Text = "Randomize"
        '
        'butDefaultSequence
        '
        Me.butDefaultSequence.Location = New System.Drawing.Point(995, 530)
        Me.butDefaultSequence.Name = "butDefaultSequence"
        Me.butDefaultSequence.Size = New System.Drawing.Size(125, 25)
        Me.butDefaultSequence.Text = "Default Sequence"
        '
        'lbl01
        '
        Me.lbl01.Location = New System.Drawing.Point(860, 564)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(260, 16)
        Me.lbl01.Text = "Animation"
        '
        'lbl06
        '
        Me.lbl06.Location = New System.Drawing.Point(860, 584)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(40, 16)
        Me.lbl06.Text = "Off"
        '
        'tbAnimationSpeed
        '
        Me.tbAnimationSpeed.Maximum = 20
        Me.tbAnimationSpeed.Value = 10
        Me.tbAnimationSpeed.Location = New System.Drawing.Point(900, 580)
        Me.tbAnimationSpeed.Name = "tbAnimationSpeed"
        Me.tbAnimationSpeed.Size = New System.Drawing.Size(180, 45)
        '
        'lbl07
        '
        Me.lbl07.Location = New System.Drawing.Point(1082, 584)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(38, 16)
        Me.lbl07.Text = "Slow"
        '
        'lbl04
        '
        Me.lbl04.Location = New System.Drawing.Point(860, 628)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(180, 16)
        Me.lbl04.Text = "Delay between moves"
        '
        'lbl03
        '
        Me.lbl03.Location = New System.Drawing.Point(1040, 628)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(80, 16)
        Me.lbl03.Text = "0.0 secs"
        '
        'tbDelayBetweenMoves
        '
        Me.tbDelayBetweenMoves.LargeChange = 500
        Me.tbDelayBetweenMoves.Maximum = 2000
        Me.tbDelayBetweenMoves.SmallChange = 100
        Me.tbDelayBetweenMoves.TickFrequency = 100
        Me.tbDelayBetweenMoves.Location = New System.Drawing.Point(860, 646)
        Me.tbDelayBetweenMoves.Name = "tbDelayBetweenMoves"
        Me.tbDelayBetweenMoves.Size = New System.Drawing.Size(260, 45)
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown1.Location = New System.Drawing.Point(1130, 32)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(90, 20)
        '
        'butMultiPlayGo
        '
        Me.butMultiPlayGo.Location = New System.Drawing.Point(1226, 30)
        Me.butMultiPlayGo.Name = "butMultiPlayGo"
        Me.butMultiPlayGo.Size = New System.Drawing.Size(70, 25)
        Me.butMultiPlayGo.Text = "Play"
        '
        'butMultiPlayStop
        '
        Me.butMultiPlayStop.Location = New System.Drawing.Point(1300, 30)
        Me.butMultiPlayStop.Name = "butMultiPlayStop"
        Me.butMultiPlayStop.Size = New System.Drawing.Size(70, 25)
        Me.butMultiPlayStop.Text = "Stop"
        '
        'butResetCounters
        '
        Me.butResetCounters.Location = New System.Drawing.Point(1366, 30)
        Me.butResetCounters.Name = "butResetCounters"
        Me.butResetCounters.Size = New System.Drawing.Size(96, 25)
        Me.butResetCounters.Text = "Reset Counters"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(1130, 62)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(332, 18)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(1130, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.Text = "Elapsed:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(1230, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = ""
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(1130, 108)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 16)
        Me.Label13.Text = "Remaining:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(1230, 108)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(1130, 128)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 16)
        Me.Label14.Text = "Speed:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(1230, 128)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = ""
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(1350, 128)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(1130, 148)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 16)
        Me.Label15.Text = "Played:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1230, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(1130, 168)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 16)
        Me.Label17.Text = "Won:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(1230, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = ""
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(1130, 188)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 16)
        Me.Label18.Text = "Win rate:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1230, 188)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(1130, 208)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(100, 16)
        Me.Label20.Text = "Gambled:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(1230, 208)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = ""
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(1130, 228)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 16)
        Me.Label23.Text = "Made:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(1230, 228)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(1130, 248)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(100, 16)
        Me.Label24.Text = "Net:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(1230, 248)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = ""
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(1130, 268)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(100, 16)
        Me.Label28.Text = "No moves:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(1230, 268)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = ""
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(1350, 268)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = ""
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(1130, 288)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(100, 16)
        Me.Label33.Text = "No aces:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(1230, 288)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = ""
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(1350, 288)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = ""
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(1130, 308)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 16)
        Me.Label34.Text = "All one colour:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(1230, 308)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = ""
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(1350, 308)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = ""
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(1130, 328)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(100, 16)
        Me.Label35.Text = "No move on deal:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(1230, 328)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = ""
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(1350, 328)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = ""
        '
        'Chart1
        '
        Me.Chart1.Location = New System.Drawing.Point(1130, 356)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(332, 300)
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Series1.Color = System.Drawing.Color.Red
        Me.Chart1.Series.Add(Series1)
        Series2.Color = System.Drawing.Color.Green
        Me.Chart1.Series.Add(Series2)
        '
        'frmSolitaire
        '
        Me.ClientSize = New System.Drawing.Size(1466, 894)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.butDeal)
        Me.Controls.Add(Me.butNextMove)
        Me.Controls.Add(Me.butPlayToEnd)
        Me.Controls.Add(Me.butBackToDeal)
        Me.Controls.Add(Me.butPauseHere)
        Me.Controls.Add(Me.txtPossibleMoves)
        Me.Controls.Add(Me.butSaveTablePicture)
        Me.Controls.Add(Me.butSaveFormPicture)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.chkSequencedDeck)
        Me.Controls.Add(Me.butRandomize)
        Me.Controls.Add(Me.butDefaultSequence)
        Me.Controls.Add(Me.lbl01)
        Me.Controls.Add(Me.lbl06)
        Me.Controls.Add(Me.tbAnimationSpeed)
        Me.Controls.Add(Me.lbl07)
        Me.Controls.Add(Me.lbl04)
        Me.Controls.Add(Me.lbl03)
        Me.Controls.Add(Me.tbDelayBetweenMoves)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.butMultiPlayGo)
        Me.Controls.Add(Me.butMultiPlayStop)
        Me.Controls.Add(Me.butResetCounters)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Chart1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmSolitaire"
        Me.Text = "Fast Solitaire"
        Me.MenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.dgvLogic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAcesShowing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbAnimationSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbDelayBetweenMoves, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
