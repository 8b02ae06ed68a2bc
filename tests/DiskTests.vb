Imports System.IO
Imports System.Reflection

''' <summary>
''' Disk activity and the drive choice, through the stand-in counters, fed from a diskstats file
''' that the test writes.
''' </summary>
Public Class DiskTests
    Implements IDisposable

    Private ReadOnly statsPath As String = Path.GetTempFileName()
    ' Reads and writes completed, by device.
    Private ReadOnly counts As New Dictionary(Of String, Integer()) From {{"sda", {0, 0}}, {"sdb", {0, 0}}}

    Public Sub New()
        Environment.SetEnvironmentVariable("DISKSTATUS_DISKSTATS", statsPath)
        WriteStats()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        Environment.SetEnvironmentVariable("DISKSTATUS_DISKSTATS", Nothing)
        File.Delete(statsPath)
    End Sub

    Private Sub WriteStats()
        File.WriteAllLines(statsPath, counts.Select(Function(c) $"   8       0 {c.Key} {c.Value(0)} 0 0 0 {c.Value(1)} 0 0 0 0 0 0"))
    End Sub

    ''' <summary>
    ''' Keeps adding reads and writes to a device, on the forms' thread so that no tick sees half a
    ''' change, until the indicator shows the image; False after timeoutMs.
    ''' </summary>
    Private Function Shows(ByVal main As MainForm, ByVal image As Func(Of DataForm, Image), ByVal device As String,
                           ByVal reads As Integer, ByVal writes As Integer, Optional ByVal timeoutMs As Integer = 5000) As Boolean
        Return WaitFor(Function()
                           counts(device)(0) += reads
                           counts(device)(1) += writes
                           WriteStats()
                           Return main.BackgroundImage Is image(Forms.DataForm)
                       End Function, timeoutMs)
    End Function

    <Fact>
    Public Sub IndicatorShowsWriteReadBothAndIdle()
        Dim main As MainForm = Start()
        Assert.True(Shows(main, Function(data) data.PictureBox2.Image, "sda", 0, 100))
        Assert.True(Shows(main, Function(data) data.PictureBox3.Image, "sda", 100, 0))
        Assert.True(Shows(main, Function(data) data.PictureBox4.Image, "sda", 100, 100))
        Assert.True(Shows(main, Function(data) data.PictureBox1.Image, "sda", 0, 0))
    End Sub

    <Fact>
    Public Sub ChosenDriveIsTheOneTheIndicatorFollows()
        Dim main As MainForm = Start()
        Dim names As String() = OnUi(Function() main.ContextMenuStrip1.Items.Cast(Of ToolStripItem)().Select(Function(item) item.Text).ToArray())
        Assert.Equal({"sda", "sdb", "_Total"}, names)
        Dim released As Integer = 0
        OnUi(Sub()
                 For Each name As String In {"ReadCounter", "WriteCounter"}
                     Dim counter As ComponentModel.Component = DirectCast(GetType(SubForm).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Forms.SubForm), ComponentModel.Component)
                     AddHandler counter.Disposed, Sub() released += 1
                 Next
             End Sub)
        Choose(main, 1, main.ContextMenuStrip1, "sdb")
        Assert.True(WaitFor(Function() InstanceName = "sdb"))
        ' The closed SubForm's counters are released.
        Assert.Equal(2, released)
        Assert.False(Shows(main, Function(data) data.PictureBox2.Image, "sda", 0, 100, 1500))
        Assert.True(Shows(main, Function(data) data.PictureBox2.Image, "sdb", 0, 100))
    End Sub
End Class
