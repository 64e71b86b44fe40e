' Shows a real-time data listing from the JVLink control. On load it initialises the link, opens
' it with the values typed into pForm's TextBox1 and TextBox2, and reads records into the list
' until the reader reports the end or an error. Once the open succeeds, the link is closed on both
' exits. Each row keeps the whole record in a hidden zero-width sixth column, and clicking a row
' copies that record into pForm.TextBox12.
Option Explicit On
Imports AxJVDTLabLib

Public Class Form8

    ''' <summary>
    ''' Holds the result of the init, open and read calls in turn during Load.
    ''' </summary>
    Private ReturnCode As Long  '関数戻り値
    Public JVLink As AxJVLink '今開いているJV-Link
    Public sid As String 'JVInit用ID
    Public pForm As Form5
    '**************************************************************************************
    ' Load時の処理
    '**************************************************************************************
    Private Sub Form8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim buff As String
        Dim filename As String
        Dim idxCnt As Integer

        'JVInitの実行
        ReturnCode = JVLink.JVInit(sid)
        If ReturnCode <> 0 Then
            MsgBox("JVInitエラー。RC=" + CStr(ReturnCode))
            Me.Close()
            Exit Sub
        End If

        'JVRTOpenの実行
        ReturnCode = JVLink.JVRTOpen(pForm.TextBox1.Text, pForm.TextBox2.Text)
        ' After a failed open the link is closed before the form closes.
        If ReturnCode < 0 Then
            MsgBox("JVRTOpenエラー。RC=" + CStr(ReturnCode))
            JVLink.JVClose()
            Me.Close()
            Exit Sub
        End If

        ListView1.Columns.Add("No.", 40, HorizontalAlignment.Right)
        ListView1.Columns.Add("レコード種別", 90, HorizontalAlignment.Left)
        ListView1.Columns.Add("データ区分", 80, HorizontalAlignment.Left)
        ListView1.Columns.Add("作成年月日", 90, HorizontalAlignment.Left)
        ListView1.Columns.Add("レコード長", 80, HorizontalAlignment.Right)
        ' This unnamed zero-width column holds the full record text; setData reads it and
        ' ColumnWidthChanging keeps it hidden.
        ListView1.Columns.Add("", 0, HorizontalAlignment.Left)

        idxCnt = 0
        ' A 150000-character buffer, and the same length is passed as the read size.
        buff = New String(Chr(0), 150000)

        Dim ErrFlg As Boolean = False
        Do While True
            ReturnCode = JVLink.JVRead(buff, 150000, filename)

            If ReturnCode > 0 Then '正常終了
                ' The counter is incremented first, so the No. column starts at 1 and the new row
                ' sits at index idxCnt - 1.
                idxCnt = idxCnt + 1
                ListView1.Items.Add(idxCnt.ToString)
                ' Characters 0-1 give the record type, character 2 the data category, and
                ' characters 3-10 the creation date.
                ListView1.Items(idxCnt - 1).SubItems.Add(buff.Substring(0, 2))
                ListView1.Items(idxCnt - 1).SubItems.Add(buff.Substring(2, 1))
                ListView1.Items(idxCnt - 1).SubItems.Add(buff.Substring(3, 8))
                ' The positive read result is shown in the record length column.
                ListView1.Items(idxCnt - 1).SubItems.Add(ReturnCode.ToString)
                ListView1.Items(idxCnt - 1).SubItems.Add(buff)

            ElseIf ReturnCode = 0 Then '全ファイルを読み終わった場合
                Exit Do

            ElseIf ReturnCode < -1 Then '-1 はファイルの切れ目
                MsgBox("JVReadエラー。RC=" + CStr(ReturnCode))
                ErrFlg = True
                Exit Do
            End If
        Loop

        'JVCloseの実行
        JVLink.JVClose()

        ' On success the form stays open and shows the list.
        If ErrFlg = True Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' クリア(キャンセル)ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '表示情報をクリア
        ListView1.Clear()
    End Sub
    ''' <summary>
    ''' 閉じる押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' 一覧クリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub setData(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        If ListView1.SelectedItems.Count > 0 Then
            ' Copies the hidden sixth column, the full record, of the first selected row.
            pForm.TextBox12.Text = ListView1.SelectedItems(0).SubItems(5).Text
        End If
    End Sub

    Private Sub ListView1_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles ListView1.ColumnWidthChanging
        ' Cancels any resize of column 5 and keeps its width at zero, so the record column cannot
        ' be dragged into view.
        If e.ColumnIndex = 5 Then
            e.NewWidth = 0
            e.Cancel = True
        End If
    End Sub
End Class
