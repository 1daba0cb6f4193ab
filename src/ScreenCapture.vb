Imports System.Drawing.Imaging

Namespace ScreenShot

    ''' <summary>
    ''' Copies parts of the screen into bitmaps with Graphics.CopyFromScreen.
    ''' </summary>
    Public Class ScreenCapture

        ''' <summary>
        ''' The screen area at rectangle's location, width by height pixels.
        ''' </summary>
        Public Function CaptureDeskTopRectangle(ByVal rectangle As Rectangle, ByVal width As Integer, ByVal height As Integer) As Bitmap
            Dim Shot As New Bitmap(width, height)
            Using G As Graphics = Graphics.FromImage(Shot)
                G.CopyFromScreen(rectangle.Location, Point.Empty, New Size(width, height))
            End Using
            Return Shot
        End Function

        ''' <summary>
        ''' Saves the whole window of this program's form whose handle is given.
        ''' </summary>
        Public Sub CaptureWindowToFile(ByVal handle As IntPtr, ByVal filename As String, ByVal format As ImageFormat)
            Dim Window As Control = Control.FromHandle(handle)
            ' A dialog closed just before may still cover the window on the screen: draw it again first.
            Window.Refresh()
            Application.DoEvents()
            Dim Bounds As Rectangle = Window.Bounds
            Using Shot As Bitmap = CaptureDeskTopRectangle(Bounds, Bounds.Width, Bounds.Height)
                Shot.Save(filename, format)
            End Using
        End Sub

    End Class

End Namespace
