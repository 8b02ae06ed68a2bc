Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's forms live on one thread with a message loop, as under My.Application. The
''' My.Forms default instances belong to the thread that asks for them, so every test reaches the
''' forms through this thread.
''' </summary>
Module Ui
    Private ReadOnly host As Control = StartLoop()

    Private Function StartLoop() As Control
        Dim made As Control = Nothing
        Dim ready As New ManualResetEvent(False)
        Dim loopThread As New Thread(Sub()
                                         ' Set even when no display opens, so the tests fail instead of waiting.
                                         Try
                                             made = New Control()
                                             made.CreateControl()
                                         Finally
                                             ready.Set()
                                         End Try
                                         Application.Run()
                                     End Sub)
        loopThread.IsBackground = True
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
        ready.WaitOne()
        Return made
    End Function

    Function Forms() As Global.DiskStatus.My.MyProject.MyForms
        Return Global.DiskStatus.My.MyProject.Forms
    End Function

    ''' <summary>Runs f on the forms' thread; fails when that thread has stopped, as after a crash.</summary>
    Function OnUi(Of T)(ByVal f As Func(Of T)) As T
        Dim pending As IAsyncResult = host.BeginInvoke(f)
        Assert.True(pending.AsyncWaitHandle.WaitOne(10000), "The forms' thread does not answer.")
        Return host.EndInvoke(pending)
    End Function

    Sub OnUi(ByVal a As Action)
        OnUi(Function()
                 a()
                 Return True
             End Function)
    End Sub

    ''' <summary>Polls cond on the forms' thread until it holds; False after timeoutMs.</summary>
    Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 5000) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until OnUi(cond)
            If clock.ElapsedMilliseconds > timeoutMs Then Return False
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    Sub CloseAll()
        OnUi(Sub()
                 For Each open As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                     open.Close()
                 Next
             End Sub)
    End Sub

    ''' <summary>Closes what an earlier test left open, then shows TitleForm as My.Application does.</summary>
    Function StartSplash() As TitleForm
        CloseAll()
        Return OnUi(Function()
                        Forms.TitleForm.Show()
                        Return Forms.TitleForm
                    End Function)
    End Function

    ''' <summary>Starts the program and waits until the splash has handed over to MainForm.</summary>
    Function Start() As MainForm
        Dim title As TitleForm = StartSplash()
        Assert.True(WaitFor(Function() title.IsDisposed AndAlso Forms.MainForm.Visible))
        Return OnUi(Function() Forms.MainForm)
    End Function

    ''' <summary>
    ''' Clicks the indicator with a mouse button (1 left, 3 right) as a user would, then the item of
    ''' the menu that opens.
    ''' </summary>
    Sub Choose(ByVal main As MainForm, ByVal button As Integer, ByVal menu As ContextMenuStrip, ByVal text As String)
        Dim spot As Point = OnUi(Function() New Point(main.Left + main.Width \ 2, main.Top + main.Height \ 2))
        Xdotool("mousemove", spot.X, spot.Y, "click", button)
        Assert.True(WaitFor(Function() menu.Visible))
        spot = OnUi(Function()
                        Dim item As ToolStripItem = menu.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = text)
                        Return menu.PointToScreen(New Point(item.Bounds.X + item.Bounds.Width \ 2, item.Bounds.Y + item.Bounds.Height \ 2))
                    End Function)
        Xdotool("mousemove", spot.X, spot.Y, "click", 1)
    End Sub

    Private Sub Xdotool(ByVal ParamArray args As Object())
        Dim start As New ProcessStartInfo("xdotool", String.Join(" ", args)) With {.UseShellExecute = False}
        Using run As Process = Process.Start(start)
            run.WaitForExit()
        End Using
    End Sub
End Module
