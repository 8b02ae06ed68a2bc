Imports System.Reflection

''' <summary>
''' The splash, the indicator's place and its right-click menu. Xvfb gives five screens, more than
''' the screen table's first four slots; the first two differ in size, so a move to the second shows.
''' </summary>
Public Class IndicatorTests

    ' Where SetPosition puts the indicator on a screen: bottom-right, less 10 and 30 pixels.
    Private Shared Function Corner(ByVal screenIndex As Integer, ByVal size As Size) As Rectangle
        Dim bounds As Rectangle = Screen.AllScreens(screenIndex).Bounds
        Return New Rectangle(bounds.Right - size.Width - 10, bounds.Bottom - size.Height - 30, size.Width, size.Height)
    End Function

    Private Shared Function Placed(ByVal main As MainForm) As Rectangle
        Return OnUi(Function() main.Bounds)
    End Function

    <Fact>
    Public Sub ProgramStartedAsAUserStartsItKeepsTheIndicatorAfterTheSplashCloses()
        CloseAll()
        Dim spot As Rectangle = Corner(0, New Size(64, 64))
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DiskStatus.exe")
        Using program As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Try
                Threading.Thread.Sleep(5000)
                Assert.False(program.HasExited)
                Using shot As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(shot)
                    g.CopyFromScreen(spot.X + 32, spot.Y + 32, 0, 0, shot.Size)
                    ' The started program watches this machine's disks, so any of the indicator's colours may show.
                    Assert.Contains(shot.GetPixel(0, 0).ToArgb(), {Color.White, Color.Blue, Color.Yellow, Color.Red}.Select(Function(c) c.ToArgb()))
                End Using
            Finally
                program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SplashFillsTheScreenTableSwapsItsPictureAndHandsOverToTheIndicator()
        DeskNum = 0
        Dim title As TitleForm = StartSplash()
        Dim screens As Screen() = Screen.AllScreens
        Assert.Equal(screens.Length, MultiScreenNum)
        For i As Integer = 0 To screens.Length - 1
            Assert.Equal(screens(i).Bounds, Rectangle.FromLTRB(MultiScreenData(i + 1).Left, MultiScreenData(i + 1).Top, MultiScreenData(i + 1).Right, MultiScreenData(i + 1).Bottom))
        Next
        Assert.Equal(1, DeskNum)
        Assert.True(OnUi(Function() title.TitlePicture.Image Is Forms.DataForm.PictureBox5.Image))
        Assert.True(WaitFor(Function() title.TitlePicture.Image Is Forms.DataForm.PictureBox6.Image))
        Assert.False(OnUi(Function() title.IsDisposed))
        Assert.True(WaitFor(Function() title.IsDisposed AndAlso Forms.MainForm.Visible))
    End Sub

    <Fact>
    Public Sub IndicatorTakesItsImageSizeAtTheFirstScreensCornerWithTheScreenMenu()
        Dim main As MainForm = Start()
        Dim image As Image = OnUi(Function() Forms.DataForm.PictureBox1.Image)
        Assert.Same(image, OnUi(Function() main.BackgroundImage))
        Assert.Equal(Corner(0, image.Size), Placed(main))
        Dim items As String() = OnUi(Function() main.ContextMenuStrip2.Items.Cast(Of ToolStripItem)().Select(Function(item) If(TypeOf item Is ToolStripSeparator, "-", item.Text)).ToArray())
        Assert.Equal({"Screen:1", "Screen:2", "Screen:3", "Screen:4", "Screen:5", "-", "終了"}, items)
    End Sub

    <Fact>
    Public Sub ChoosingScreen2MovesTheIndicatorThere()
        Dim main As MainForm = Start()
        Choose(main, 3, main.ContextMenuStrip2, "Screen:2")
        Assert.True(WaitFor(Function() DeskNum = 2))
        Assert.Equal(Corner(1, main.Size), Placed(main))
        Assert.NotEqual(Corner(0, main.Size), Placed(main))
        ' The separator has no text; a click on it leaves the indicator where it is.
        Choose(main, 3, main.ContextMenuStrip2, "")
        Assert.True(WaitFor(Function() Not main.ContextMenuStrip2.Visible))
        Assert.Equal(Corner(1, main.Size), Placed(main))
    End Sub

    <Fact>
    Public Sub ExitClosesSubFormAndTheIndicator()
        Dim main As MainForm = Start()
        Dim watcher As SubForm = OnUi(Function() Forms.SubForm)
        Assert.True(OnUi(Function() watcher.Visible))
        Choose(main, 3, main.ContextMenuStrip2, "終了")
        Assert.True(WaitFor(Function() watcher.IsDisposed AndAlso main.IsDisposed AndAlso Application.OpenForms.Count = 0))
    End Sub

    <Fact>
    Public Sub DisplayChangeRereadsTheScreensAndReplacesTheIndicator()
        Dim main As MainForm = Start()
        MultiScreenNum = 0
        ' The table as the program starts it, with four slots: a fifth screen is attached later.
        MultiScreenData = New MultiScreenStruct(4) {}
        DeskNum = 2
        ' Mono does not raise SystemEvents.DisplaySettingsChanged, so the handler is called as the event would.
        Dim handler As MethodInfo = GetType(MainForm).GetMethod("SystemEvents_DisplaySettingChanged", BindingFlags.Instance Or BindingFlags.NonPublic)
        OnUi(Sub() handler.Invoke(main, New Object() {Nothing, EventArgs.Empty}))
        Assert.Equal(Screen.AllScreens.Length, MultiScreenNum)
        Assert.Equal(Screen.AllScreens(1).Bounds.Right, MultiScreenData(2).Right)
        Assert.Equal(Corner(1, main.Size), Placed(main))
    End Sub
End Class
