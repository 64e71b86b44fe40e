Option Explicit On
Imports System.IO
Imports AxJVDTLabLib

''' <summary>
''' 速報系データの取得。JVLink, sid, tempCol, editerPath は Form1 が設定してから表示する。
''' </summary>
Public Class Form5
    '--------------------------------------------------------------------------------------
    '   変数定義
    '--------------------------------------------------------------------------------------
    Public JVLink As AxJVLink '今開いているJV-Link
    Public sid As String 'JVInit用ID
    ''' <summary>
    ''' Must be set before Button1 is clicked, since each fetch adds its temporary file to it.
    ''' </summary>
    Public tempCol As Collection '一時ファイル一覧(Form1 の終了時に削除)
    Public editerPath As String 'エディタのパス

    '**************************************************************************************
    '   データ取得
    '**************************************************************************************
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim returnCode As Long  '関数戻り値
        Dim buff As String
        Dim filename As String
        Dim writer As StreamWriter
        Dim temporaryFilePath As String
        Dim cnt As Integer = 0

        'JVInitの実行
        returnCode = JVLink.JVInit(sid)
        ' JVInit runs with sid on every click; any nonzero code ends the click before anything is
        ' opened.
        If returnCode <> 0 Then
            MsgBox("JVInitエラー。RC=" + CStr(returnCode))
            Exit Sub
        End If

        'JVRTOpenの実行
        returnCode = JVLink.JVRTOpen(TextBox1.Text, TextBox2.Text)
        ' JVRTOpen takes TextBox1 as data spec and TextBox2 as key; on failure JVClose is still
        ' called before leaving.
        If returnCode < 0 Then
            MsgBox("JVRTOpenエラー。RC=" + CStr(returnCode))
            JVLink.JVClose()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' GetTempFileName creates an empty file; it goes into tempCol before anything is written,
        ' so it is recorded for deletion even if writing fails.
        temporaryFilePath = Path.GetTempFileName()
        tempCol.Add(temporaryFilePath)
        ' Records are written in code page 932 (Shift_JIS).
        writer = New StreamWriter(temporaryFilePath, False, System.Text.Encoding.GetEncoding(932))
        Try
            buff = New String(vbNullChar, 150000)
            ' A return of -1, a file boundary, matches no branch, so the loop reads on into the
            ' next file.
            Do While True
                returnCode = JVLink.JVRead(buff, 150000, filename)
                If returnCode > 0 Then '正常終了
                    writer.Write(buff)
                    ' cnt counts successful JVRead calls, that is records written, not files.
                    cnt = cnt + 1
                ElseIf returnCode = 0 Then '全ファイルを読み終わった場合
                    Exit Do
                ElseIf returnCode < -1 Then '-1 はファイルの切れ目
                    MsgBox("JVReadエラー。RC=" + CStr(returnCode))
                    Exit Do
                End If
            Loop
        Finally
            writer.Close()
        End Try

        'JVCloseの実行
        JVLink.JVClose()
        Me.Cursor = Cursors.Default

        RichTextBox1.AppendText("【データ取得： " + TextBox1.Text + " 取得件数 = " + cnt.ToString + "】" + vbCrLf)
        ' The editor receives the path of the file just closed; the file stays on disk until Form1
        ' deletes tempCol's files on closing.
        Process.Start(editerPath, temporaryFilePath)
    End Sub

    '**************************************************************************************
    '   調教動画リスト
    '**************************************************************************************
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim form6 As New Form6()
        form6.JVLink = JVLink
        form6.sid = sid
        form6.pForm = Me
        ' Form6 shares this form's JVLink and sid; as an owned form it is minimized and closed
        ' together with this form, and it is placed against this form's right edge.
        Me.AddOwnedForm(form6)
        form6.Location = New Point(Me.Right, Me.Top)
        ' The filter catches the exception only when form6 is already disposed; any other
        ' NullReferenceException propagates.
        Try
            form6.Show()
        Catch ex As NullReferenceException When form6.IsDisposed
            'Mono では、メニューを持つフォームが Load 中に閉じると Show が例外を返す(フォームは閉じている)
        End Try
    End Sub

    '**************************************************************************************
    '   変更情報一覧
    '**************************************************************************************
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Form8 gets the same JVLink and sid, but unlike Form6 it is not owned and keeps the
        ' default location.
        Dim form8 As New Form8()
        form8.JVLink = JVLink
        form8.sid = sid
        form8.pForm = Me
        form8.Show()
    End Sub

    '**************************************************************************************
    '   コース図
    '**************************************************************************************
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim returnCode As Long  '関数戻り値
        Dim filepath As String
        Dim explanation As String
        Dim form7 As Form7

        returnCode = JVLink.JVCourseFile(TextBox3.Text, filepath, explanation)
        ' JVCourseFile fills filepath with a picture path and explanation with a text for the key
        ' in TextBox3.
        If returnCode < 0 Then
            MsgBox("JVCourseFileエラー。RC=" + CStr(returnCode))
            Exit Sub
        End If

        form7 = New Form7()
        ' Image.FromFile keeps the picture file locked for as long as the image is in use.
        form7.PictureBox1.Image = Image.FromFile(filepath)
        form7.RichTextBox1.Text = explanation
        form7.Show()
    End Sub
End Class
