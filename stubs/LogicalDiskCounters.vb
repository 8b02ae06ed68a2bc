' Stand-in for Windows' LogicalDisk performance counters, which Mono on Linux lacks. The project
' compiles it only where the OS is not Windows; declared in System.Diagnostics, it takes the place
' of the framework's classes, so the program's lines stay as they are. It reads Linux's
' /proc/diskstats, or the file that the environment variable DISKSTATUS_DISKSTATS names: the
' instances are the device names there and _Total; "Disk Reads/Sec" and "Disk Writes/Sec" are the
' reads and writes completed per second between two calls of NextValue.
Namespace Global.System.Diagnostics

    Friend Class PerformanceCounterCategory

        Public Sub New(ByVal categoryName As String)
        End Sub

        Public Function GetInstanceNames() As String()
            Dim names As New List(Of String)
            For Each fields As String() In ReadDiskStats()
                names.Add(fields(2))
            Next
            names.Add("_Total")
            Return names.ToArray()
        End Function

        ' One entry a line: major, minor, device name, then the device's counts.
        Friend Shared Function ReadDiskStats() As List(Of String())
            Dim path As String = Environment.GetEnvironmentVariable("DISKSTATUS_DISKSTATS")
            If String.IsNullOrEmpty(path) Then path = "/proc/diskstats"
            Dim rows As New List(Of String())
            For Each line As String In IO.File.ReadAllLines(path)
                Dim fields As String() = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If fields.Length >= 8 Then rows.Add(fields)
            Next
            Return rows
        End Function
    End Class

    Friend Class PerformanceCounter
        Inherits ComponentModel.Component
        Private ReadOnly column As Integer
        Private ReadOnly instanceName As String
        Private ReadOnly clock As New Stopwatch()
        Private lastCount As Long

        Public Sub New(ByVal categoryName As String, ByVal counterName As String, ByVal instanceName As String, ByVal machineName As String)
            ' The 4th column counts reads completed, the 8th writes completed.
            column = If(counterName = "Disk Reads/Sec", 3, 7)
            Me.instanceName = instanceName
        End Sub

        ' Like a rate counter, the first call returns 0: there is nothing yet to compare with.
        Public Function NextValue() As Single
            Dim count As Long = 0
            For Each fields As String() In PerformanceCounterCategory.ReadDiskStats()
                If instanceName = "_Total" OrElse fields(2) = instanceName Then count += CLng(fields(column))
            Next
            Dim rate As Single = 0
            If clock.IsRunning Then rate = CSng((count - lastCount) / clock.Elapsed.TotalSeconds)
            lastCount = count
            clock.Restart()
            Return rate
        End Function
    End Class
End Namespace
