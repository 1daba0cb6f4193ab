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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDraw3 As System.Windows.Forms.RadioButton
    Friend WithEvents optDraw1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optMT As System.Windows.Forms.RadioButton
    Friend WithEvents optVBrnd As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optAroundLots As System.Windows.Forms.RadioButton
    Friend WithEvents optAround3 As System.Windows.Forms.RadioButton
    Friend WithEvents optAround1 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents butMultiPlayStop As System.Windows.Forms.Button
    Friend WithEvents chkSequencedDeck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optWarp As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents optShowAllMoves As System.Windows.Forms.RadioButton
    Friend WithEvents optShowStartAndEndGameOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optShowStartGameOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optShowEndGameOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optTurbo As System.Windows.Forms.RadioButton
    Friend WithEvents optLight As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLabel As System.Windows.Forms.Label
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
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents tbDelayBetweenMoves As System.Windows.Forms.TrackBar
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents tbAnimationSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents txtPossibleMoves As System.Windows.Forms.TextBox
    Friend WithEvents lbl07 As System.Windows.Forms.Label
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
    Friend WithEvents chkOnlyBreakIftwo As System.Windows.Forms.CheckBox
    Friend WithEvents butLoadLogic As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblLogicFile As System.Windows.Forms.Label
    Friend WithEvents butDeal As System.Windows.Forms.Button
    Friend WithEvents butNextMove As System.Windows.Forms.Button
    Friend WithEvents butPlayToEnd As System.Windows.Forms.Button
    Friend WithEvents butBackToDeal As System.Windows.Forms.Button
    Friend WithEvents butSaveTablePicture As System.Windows.Forms.Button
    Friend WithEvents butSaveFormPicture As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butResetColors As System.Windows.Forms.Button
    Friend WithEvents SaveThisDeckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadADeckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAcesShowing As System.Windows.Forms.CheckBox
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
    Public NTableHidden(7) As Integer
    ''' <summary>
    ''' As with TableHidden, (7, 13) gives 8 rows of 14 slots, indices 0 to 13.
    ''' </summary>
    Public TableVisible(7, 13) As Integer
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
    Public picCard(52) As PictureBox
    Public CardBack As Bitmap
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
    Public AllOneColor As Boolean
    Public nAllOneColor As Long
#End Region

    Public V(52) As Long
    Public UpdateDisplays As Boolean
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
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
