''' <summary>
''' Polls disk read and write rates for the instance named by InstanceName every 500 ms and shows
''' the result by swapping MainForm's background among four images. The form itself is zero-sized
''' and fully transparent, so only its timer matters. Both counters are built from InstanceName when
''' the form is created, so MainForm closes and reopens it to change disks. On disposal the timer
''' stops and both counters are disposed.
''' </summary>
Public Class SubForm
    Const WS_EX_TOOLWINDOW = &H80

    '発生した負荷確認
    Private ReadCounter As New System.Diagnostics.PerformanceCounter("LogicalDisk", "Disk Reads/Sec", InstanceName, ".")
    Private WriteCounter As New System.Diagnostics.PerformanceCounter("LogicalDisk", "Disk Writes/Sec", InstanceName, ".")

    'タスクバーに表示しないツールウインドウにする
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or WS_EX_TOOLWINDOW
            Return cp
        End Get
    End Property

    '起動
    Private Sub SubForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        Me.Visible = True
        Me.Opacity = 0                              '非表示
        Me.Height = 0
        Me.Width = 0                                '画面サイズ0にする
        ' With height and width at 0, this puts the hidden form at the bottom-right corner of
        ' screen DeskNum.
        Me.Top = MultiScreenData(DeskNum).Bottom - Me.Height
        Me.Left = MultiScreenData(DeskNum).Right - Me.Width             '設定された解像度とは異なった画面構成にも対応する
        Me.TopMost = False
        Timer1.Interval = 500
        Timer1.Enabled = True
    End Sub

    '終了後後片付け、終了処理
    Private Sub SubForm_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Stopped so no tick runs against a disposed form; the counters' handles are released.
        Timer1.Enabled = False
        ReadCounter.Dispose()
        WriteCounter.Dispose()
    End Sub

    '負荷状態確認し該当する背景画像で呼び出し画面の背景変える
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' CInt rounds each rate, so rates below 0.5 per second count as 0. For example, reads of
        ' 0.3 and writes of 2.6 become 0 and 3, which picks the write image. The first NextValue
        ' of a rate counter returns 0, so the first tick shows idle.
        Dim Reads As Integer = CInt(ReadCounter.NextValue())        '取得
        Dim Writes As Integer = CInt(WriteCounter.NextValue())
        ' The four conditions cover every pair of non-negative counts exactly once, so one image
        ' is chosen per tick.
        If Reads = 0 And Writes = 0 Then                    'アイドル時
            MainForm.BackgroundImage = DataForm.PictureBox1.Image                   '背景白で描画
        End If
        If Reads = 0 And Writes > 0 Then                    '書き込み時
            MainForm.BackgroundImage = DataForm.PictureBox2.Image                   '背景青で描画
        End If
        If Reads > 0 And Writes = 0 Then                   '読み込み時
            MainForm.BackgroundImage = DataForm.PictureBox3.Image                   '背景黄で描画
        End If
        If Reads > 0 And Writes > 0 Then                   '混合書き時
            MainForm.BackgroundImage = DataForm.PictureBox4.Image                   '背景赤で描画
        End If
    End Sub

End Class
