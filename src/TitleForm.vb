''' <summary>
''' Shows a splash image, records the bounds of every attached screen in MultiScreenData, and then
''' hands over to MainForm. Load fills the screen table from slot 1 and sets DeskNum to 1 before
''' starting two timers. After one second the picture changes to a second image. After two seconds
''' both timers stop, this form hides, MainForm is shown and this form closes. MainForm's placement
''' depends on this table being filled first.
''' </summary>
Public Class TitleForm
    Const WS_EX_TOOLWINDOW = &H80

    'タスクバーに表示しないツールウインドウにする
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or WS_EX_TOOLWINDOW
            Return cp
        End Get
    End Property

#Region "起動/終了"
    '終了時にタイマー停止
    Private Sub TitleForm_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        TitleTimer.Enabled = False
        ChangeTimer.Enabled = False
    End Sub

    'タイトル画面表示
    Private Sub TitleForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TitlePicture.Image = DataForm.PictureBox5.Image                 '画像読込み
        MultiScreenNum = 0
        Dim crrScr As Screen                        '各スクリーン
        ' Grows the array when there are more screens than its upper bound of 4 allows. Slot 0
        ' stays unused.
        If Screen.AllScreens.Length > UBound(MultiScreenData) Then ReDim Preserve MultiScreenData(Screen.AllScreens.Length)
        For Each crrScr In Screen.AllScreens        'すべてのスクリーンを列挙する
            MultiScreenNum = MultiScreenNum + 1
            With MultiScreenData(MultiScreenNum)
                .X = crrScr.Bounds.X                                        '画面の位置
                .Y = crrScr.Bounds.Y
                .Width = crrScr.Bounds.Width                                '画面サイズ
                .Height = crrScr.Bounds.Height
                .Top = crrScr.Bounds.Top                                    '境界座標
                .Left = crrScr.Bounds.Left
                .Right = crrScr.Bounds.Right
                .Bottom = crrScr.Bounds.Bottom
            End With
        Next crrScr

        ' Screen 1 is the first screen listed by AllScreens, and MainForm places itself there
        ' until the user picks another.
        DeskNum = 1
        TitleTimer.Interval = 2000
        ChangeTimer.Interval = 1000
        ChangeTimer.Enabled = True
        TitleTimer.Enabled = True                            'タイマー起動
    End Sub

    'タイトルを閉じてメイン画面を表示
    Private Sub TitleTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TitleTimer.Tick
        ' Both timers are stopped so neither tick runs again during or after the hand-over.
        TitleTimer.Enabled = False     'タイマー停止
        ChangeTimer.Enabled = False    'タイマー停止
        Me.Visible = False
        MainForm.Show()                                             'メイン画面起動
        Me.Close()
    End Sub

    'タイトル画像変更
    Private Sub ChangeTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeTimer.Tick
        ' The timer is disabled on its first tick, so the image changes only once.
        ChangeTimer.Enabled = False    'タイマー停止
        TitlePicture.Image = DataForm.PictureBox6.Image
    End Sub
#End Region

End Class
