''' <summary>Pictures of the table and of the whole window.</summary>
Public Class PictureTests

    ''' <summary>
    ''' Each test class instance gets its own window, shown alone at the screen's top left.
    ''' </summary>
    Private ReadOnly W As frmSolitaire = NewWindow()

    ''' <summary>Gives the window the time a user's eye takes to see it drawn.</summary>
    Private Sub Look()
        ' The pause and then the DoEvents call let waiting paint messages run, so the window is
        ' fully drawn before any picture is taken.
        Threading.Thread.Sleep(500)
        OnUi(Sub() Application.DoEvents())
    End Sub

    Private Shared Function Pixel(ByVal Picture As Bitmap, ByVal At As Point) As Integer
        Return Picture.GetPixel(At.X, At.Y).ToArgb()
    End Function

    <Fact>
    Public Sub TablePictureHoldsTheTable()
        Dim PictureFile As String = TempFile("table.png")
        OnUi(Sub() W.butDeal.PerformClick())
        Look()
        WithDialog(Sub() OnUi(Sub() W.butSaveTablePicture.PerformClick()), FileAnswer(PictureFile))
        Dim Table As Size = OnUi(Function() W.Panel1.Size)
        ' TableVisible(1, 1) is the first visible card of column 1, and its picture box's location
        ' is where it lies on the table; adding 35, 48 reaches near the middle of a 71 by 96 card.
        Dim FirstColumn As Point = OnUi(Function() W.picCard(W.TableVisible(1, 1)).Location)
        Using Picture As New Bitmap(PictureFile)
            Assert.Equal(Table, Picture.Size)
            Assert.Equal(Color.FromArgb(32, 80, 160).ToArgb(), Pixel(Picture, New Point(15, 15)))
            Assert.Equal(Color.White.ToArgb(), Pixel(Picture, FirstColumn + New Size(35, 48)))
            Assert.Equal(Color.DarkGreen.ToArgb(), Pixel(Picture, New Point(Table.Width - 5, Table.Height - 5)))
        End Using
    End Sub

    <Fact>
    Public Sub FormPictureHoldsTheWholeWindow()
        Dim PictureFile As String = TempFile("form.png")
        Look()
        WithDialog(Sub() OnUi(Sub() W.butSaveFormPicture.PerformClick()), FileAnswer(PictureFile))
        Dim Window As Size = OnUi(Function() W.Size)
        ' PointToScreen puts the table's corner in screen coordinates, and subtracting the
        ' window's location turns it into a point in the window picture, which starts at the
        ' window's top left.
        Dim TableCorner As Point = OnUi(Function() W.Panel1.PointToScreen(New Point(W.Panel1.Width - 5, W.Panel1.Height - 5)) - New Size(W.Location))
        Using Picture As New Bitmap(PictureFile)
            Assert.Equal(Window, Picture.Size)
            Assert.Equal(Color.DarkGreen.ToArgb(), Pixel(Picture, TableCorner))
        End Using
    End Sub

    <Fact>
    Public Sub CancelledPictureWritesNothing()
        ' Counting files in the startup folder before and after shows whether cancelling both save
        ' dialogs wrote no picture there.
        Dim Before As Integer = Directory.GetFiles(Application.StartupPath).Length
        WithDialog(Sub() OnUi(Sub() W.butSaveTablePicture.PerformClick()), FileAnswer(Nothing))
        WithDialog(Sub() OnUi(Sub() W.butSaveFormPicture.PerformClick()), FileAnswer(Nothing))
        Assert.Equal(Before, Directory.GetFiles(Application.StartupPath).Length)
    End Sub
End Class
