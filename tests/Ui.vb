Imports System.Threading

''' <summary>
''' Starts the program as its start command does, My.Application on an STA thread of its own with
''' its message loop, and lets the tests act on its windows from their own thread.
''' </summary>
Module Ui
    Private ReadOnly StartLock As New Object
    Private Program As frmSolitaire
    Private Failure As Exception

    ''' <summary>The window that My.Application opened at the start.</summary>
    Function MainWindow() As frmSolitaire
        SyncLock StartLock
            If Program Is Nothing Then
                Dim Starter As New Thread(Sub() Fast_Solitaire.My.MyApplication.Main(New String() {}))
                Starter.IsBackground = True
                Starter.SetApartmentState(ApartmentState.STA)
                Starter.Start()
                ' Before the tests' domain goes, the windows go, without closing (which ends the
                ' process) and so that the program's thread is not aborted in the middle of its loop.
                AddHandler AppDomain.CurrentDomain.DomainUnload,
                    Sub()
                        Program.BeginInvoke(Sub()
                                                For Each Window As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                    Window.Dispose()
                                                Next
                                            End Sub)
                        Starter.Join(10000)
                    End Sub
                Do Until Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).IsHandleCreated
                    If Not Starter.IsAlive Then Throw New InvalidOperationException("the program did not start")
                    Thread.Sleep(50)
                Loop
                Program = Application.OpenForms(0)
                ' An exception on the program's thread fails the test that waits on it, instead of
                ' ending the program (and the test run) through the window's FormClosing.
                Program.Invoke(Sub() AddHandler Application.ThreadException, Sub(Sender, E) Failure = E.Exception)
                ' Load pumps messages once, so wait until the window shows, then a little more.
                Do Until CBool(Program.Invoke(Function() Program.Visible))
                    Thread.Sleep(50)
                Loop
                Thread.Sleep(500)
            End If
            Return Program
        End SyncLock
    End Function

    ''' <summary>A further window, shown (so loaded) on the program's thread, alone on the screen.</summary>
    Function NewWindow() As frmSolitaire
        Return OnUi(Function()
                        For Each Other As Form In Application.OpenForms
                            Other.Hide()
                        Next
                        Dim Window As New frmSolitaire With {.StartPosition = FormStartPosition.Manual, .Location = Point.Empty}
                        Window.Show()
                        Window.tbAnimationSpeed.Value = 0
                        Return Window
                    End Function)
    End Function

    Function OnUi(Of T)(ByVal Work As Func(Of T)) As T
        Dim Result As T = CType(MainWindow().Invoke(Work), T)
        If Failure IsNot Nothing Then
            Dim Thrown As Exception = Failure
            Failure = Nothing
            Throw New Exception("thrown on the program's thread", Thrown)
        End If
        Return Result
    End Function

    Sub OnUi(ByVal Work As Action)
        OnUi(Function()
                 Work()
                 Return True
             End Function)
    End Sub

    ''' <summary>Runs Work, and each Answer in turn on the program's thread on the next modal window
    ''' (a dialog) that opens; returns once they are answered and the program has gone on.</summary>
    Sub WithDialog(ByVal Work As Action, ByVal ParamArray Answers() As Action(Of Form))
        Dim Answered As New List(Of Form), Done As Integer
        OnUi(Sub()
                 Dim Tick As New System.Windows.Forms.Timer With {.Interval = 100}
                 AddHandler Tick.Tick, Sub()
                                           Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(F) F.Modal AndAlso Not Answered.Contains(F))
                                           If Dialog Is Nothing Then Exit Sub
                                           Answered.Add(Dialog)
                                           If Answered.Count = Answers.Length Then Tick.Dispose()
                                           Answers(Answered.Count - 1)(Dialog)
                                           Done = Answered.Count
                                       End Sub
                 Tick.Start()
             End Sub)
        Work()
        Dim GiveUp As Date = Now.AddSeconds(20)
        Do Until Done = Answers.Length OrElse Now > GiveUp
            Thread.Sleep(50)
        Loop
        Assert.True(Done = Answers.Length, Done & " of " & Answers.Length & " dialogs answered")
        OnUi(Sub() Application.DoEvents())
    End Sub

    ''' <summary>Clicks a control with a mouse button (1 left, 3 right) at a point, as a user does.</summary>
    Sub ClickAt(ByVal Target As Control, ByVal Where As Point, ByVal Button As Integer)
        Dim OnScreen As Point = OnUi(Function() Target.PointToScreen(Where))
        Thread.Sleep(SystemInformation.DoubleClickTime)
        Using Xdotool As Process = Process.Start("xdotool", "mousemove " & OnScreen.X & " " & OnScreen.Y & " click " & Button)
            Xdotool.WaitForExit()
        End Using
        Thread.Sleep(300)
        OnUi(Sub() Application.DoEvents())
    End Sub

    ''' <summary>Answers a file dialog as a user does: types the file name and presses Save or Open;
    ''' Nothing presses Cancel.</summary>
    Function FileAnswer(ByVal FileName As String) As Action(Of Form)
        Return Sub(Dialog)
                   If FileName Is Nothing Then
                       CType(Dialog.CancelButton, Button).PerformClick()
                   Else
                       AllControls(Dialog).OfType(Of ComboBox)().First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                       CType(Dialog.AcceptButton, Button).PerformClick()
                   End If
               End Sub
    End Function

    Function AllControls(ByVal Parent As Control) As List(Of Control)
        Dim Found As New List(Of Control)
        For Each Child As Control In Parent.Controls
            Found.Add(Child)
            Found.AddRange(AllControls(Child))
        Next
        Return Found
    End Function

    ''' <summary>A file name in a fresh folder of its own.</summary>
    Function TempFile(ByVal Name As String) As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        Return Path.Combine(Folder, Name)
    End Function
End Module
