' Keeps a small always-on-top tool window in the lower right corner of a chosen screen. The window
' is drawn from a tiled image whose white pixels are see-through. A left click opens a disk menu
' built from the LogicalDisk counter instances, and a right click opens a screen list with an exit
' item. The chosen disk goes into InstanceName and SubForm is reopened so its counters use it,
' while SubForm swaps this form's background image. Placement reads MultiScreenData at DeskNum,
' which TitleForm fills first and this form refreshes on display changes.
Imports Microsoft.Win32

Public Class MainForm

#Region " クラス変数宣言 "
    ''' <summary>
    ''' Win32 extended style value that CreateParams below ORs into ExStyle.
    ''' </summary>
    Const WS_EX_TOOLWINDOW = &H80
#End Region

    'タスクバーに表示しないツールウインドウにする
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or WS_EX_TOOLWINDOW
            Return cp
        End Get
    End Property

#Region " ウインドウの起動/終了 "
    '起動
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '解像度が変わるイベントを置く
        AddHandler SystemEvents.DisplaySettingsChanged, AddressOf SystemEvents_DisplaySettingChanged

        ' The window stays hidden while its size and position are set, and SetPosition runs before
        ' it is shown again.
        Me.Visible = False
        Me.BackgroundImage = DataForm.PictureBox1.Image
        Me.BackgroundImageLayout = ImageLayout.Tile     '画像を並べて表示する
        Me.Opacity = 100                                '不透過度100%
        Me.BackColor = Color.White                      '背景色を白にする
        ' With the transparency key equal to the back color, white pixels of the image are not
        ' drawn, so only the coloured parts show.
        Me.TransparencyKey = Color.White                '透過色を白にする
        ' The size is taken once from the idle image and does not change when SubForm swaps the
        ' image later.
        Me.Height = Me.BackgroundImage.Height           'クライアント領域の大きさをmyBitmapと同じにする
        Me.Width = Me.BackgroundImage.Width             'クライアント領域の大きさをmyBitmapと同じにする
        SetPosition()
        Me.TopMost = True
        Me.Visible = True

        'デフォルト値設定
        Dim DiskCategory As New PerformanceCounterCategory("LogicalDisk")        'カテゴリ取得
        Dim DriveNames() As String                          'ドライブレター用
        ' The LogicalDisk counter instance names become the left-click menu, and SubForm passes
        ' the same names to its counters.
        DriveNames = DiskCategory.GetInstanceNames()        'ディスク名称取得

        ContextMenuStrip1.Items.Clear()                     'クリア
        ContextMenuStrip2.Items.Clear()                     'クリア

        Dim num As Integer
        Dim Drive As String
        For Each Drive In DriveNames                        'ドライブをメニューに追加
            ContextMenuStrip1.Items.Add(Drive)
        Next
        ContextMenuStrip1.AutoClose = True                  '自動で閉じる
        ' SubForm's counter fields read this default instance name when the form is created, so it
        ' must be set before SubForm.Show below.
        InstanceName = "_Total"
        For num = 1 To MultiScreenNum                       '検出した画面の数だけ
            ' Each item's text is "Screen:" plus the 1-based number, e.g. "Screen:2".
            ' ContextMenuStrip2_ItemClicked reads the number back from the last character.
            ContextMenuStrip2.Items.Add("Screen:" & Trim(Str(num))) 'スクリーンナンバー追加
        Next
        ' Passing "-" as the text makes the strip add a ToolStripSeparator, which the click
        ' handler skips.
        ContextMenuStrip2.Items.Add("-")
        ContextMenuStrip2.Items.Add("終了")                 '終了追加

        SubForm.Show()                                       '負荷監視開始
    End Sub

    '解像度変更通知
    Private Sub SystemEvents_DisplaySettingChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim crrScr As Screen                        '各スクリーン
        ' Rebuilds the screen table from scratch, counting from slot 1 as TitleForm_Load does.
        MultiScreenNum = 0
        ' The array only grows. With the default upper bound of 4, five screens make it ReDim to
        ' upper bound 5 so index MultiScreenNum fits.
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
        ' Moves the window into the new bounds of screen DeskNum.
        SetPosition()                               'Update画面の位置調整
    End Sub
#End Region

#Region " クリックイベント"
    '右クリックで終了を表示、左クリックでドライブ選択を表示する関数
    Private Sub MainForm_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Select Case e.Button                                                                '右クリックか左クリックか判定
            Case MouseButtons.Right                                                         '右クリックなら
                ' e.X and e.Y are client coordinates, so the form's Left and Top are added to
                ' place the menu near the click on screen.
                ContextMenuStrip2.Show(Me.Left + e.X, Me.Top + e.Y)
            Case MouseButtons.Left                                                          '左クリックなら
                ContextMenuStrip1.Show(Me.Left + e.X, Me.Top + e.Y)
        End Select
    End Sub

    '左クリックで選択されたドライブが変更された場合に特定する関数
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As System.Object, _
                                              ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
                                              Handles ContextMenuStrip1.ItemClicked
        ' A ToolStripItem's ToString returns its Text, so this is the instance name picked from
        ' the menu.
        InstanceName = e.ClickedItem.ToString()       '選択された負荷を更新
        ' SubForm reads InstanceName only when it is created. Closing disposes it, and the next
        ' Show through the default instance creates a new form whose counters use the new name.
        ' This thread is blocked during the 1.5 second sleep.
        SubForm.Close()                                 '閉じる
        Threading.Thread.Sleep(1500)
        SubForm.Show()                                   '起動(最新データで起動)
    End Sub

    '右クリックで選択されたメニューでアプリを終了するか表示先の画面を変更したときに使う関数
    Private Sub ContextMenuStrip2_ItemClicked(ByVal sender As System.Object, _
                                              ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
                                              Handles ContextMenuStrip2.ItemClicked
        Dim Choice As String = e.ClickedItem.ToString()         '選択された表示先
        ' Closes the monitor form first, which stops its timer and disposes its counters, and then
        ' closes this form.
        If Choice = "終了" Then
            SubForm.Close()
            Me.Close()
            Exit Sub
        End If
        If TypeOf e.ClickedItem Is ToolStripSeparator Then Exit Sub
        ' Only the last character is taken as the screen number, e.g. "Screen:2" gives 2, which is
        ' then used as the index into MultiScreenData.
        DeskNum = CInt(Choice.Substring(Choice.Length - 1))     'スクリーン番号にする
        SetPosition()
    End Sub
#End Region

#Region "初期設定関数"
    '画像の位置設定
    Private Sub SetPosition()
        ' Sets the window 30 pixels above the screen's bottom edge and 10 pixels from its right
        ' edge. For example, a 1920x1080 screen at 0,0 with a 32x32 image gives Top 1018 and Left
        ' 1878.
        Me.Top = MultiScreenData(DeskNum).Bottom - Me.Height - 30      '設定された解像度とは異なった画面構成にも対応する
        Me.Left = MultiScreenData(DeskNum).Right - Me.Width - 10        '設定された解像度とは異なった画面構成にも対応する
        Me.Refresh()
    End Sub
#End Region

#Region "その他制御関数"

#End Region

End Class
