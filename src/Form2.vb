Option Explicit On
Imports AxJVDTLabLib

''' <summary>
''' ダウンロードゲージ。JVLink と DownloadCount を設定してから ShowDialog で表示する。
''' </summary>
Public Class Form2
    '--------------------------------------------------------------------------------------
    '   変数定義
    '--------------------------------------------------------------------------------------
    Public JVLink As AxJVLink '今開いているJV-Link
    ''' <summary>
    ''' Must be set before ShowDialog, because Load copies it into the bar's Maximum; it is also the
    ''' JVStatus count at which the dialog ends with OK.
    ''' </summary>
    Public DownloadCount As Integer 'ダウンロードするファイル数
    '**************************************************************************************
    ' Load時の処理
    '**************************************************************************************
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = DownloadCount
        ProgressBar1.Value = 0
        ' Polling starts only after the bar's range is set, so the first Tick already has a valid
        ' Maximum.
        Timer1.Enabled = True
    End Sub

    '**************************************************************************************
    '   ダウンロード状況の監視
    '**************************************************************************************
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim status As Integer

        status = JVLink.JVStatus()
        ' A negative JVStatus is an error code; the timer is stopped before the message box so no
        ' later Tick can raise a second box, and Abort ends the modal dialog.
        If status < 0 Then
            Timer1.Enabled = False
            MsgBox("JVStatusエラー。RC=" + CStr(status))
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Exit Sub
        End If

        ' Math.Min keeps Value within Maximum, since a Value above Maximum makes the ProgressBar
        ' throw ArgumentOutOfRangeException.
        ProgressBar1.Value = Math.Min(status, DownloadCount)
        Label1.Text = "ダウンロード中... " + CStr(status) + " / " + CStr(DownloadCount)
        ' With DownloadCount = 7, ticks go on while JVStatus reports 0 to 6; at 7 the timer stops
        ' and OK closes the dialog.
        If status >= DownloadCount Then '全ファイルのダウンロード完了
            Timer1.Enabled = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    '**************************************************************************************
    '   キャンセル処理
    '**************************************************************************************
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The timer stops first so that no Tick polls JVStatus after JVCancel; Cancel then closes
        ' the dialog.
        Timer1.Enabled = False
        JVLink.JVCancel()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
