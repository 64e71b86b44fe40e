Option Explicit On
Imports AxJVDTLabLib

Public Class Form8

    Private ReturnCode As Long  '関数戻り値
    Public JVLink As AxJVLink '今開いているJV-Link
    Public sid As String 'JVInit用ID
    Public pForm As Form5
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
        ' MultiSelect is off, so at most one row is selected and index 0 is that row.
        If ListView1.SelectedItems.Count > 0 Then
            Dim LineL As Integer = 15000
            Dim Line As New String(Chr(0), LineL)
            Dim itm As New ListViewItem
            itm = ListView1.SelectedItems(0)
            ' Column 5 carries the full text copied into pForm.TextBox12. pForm must be set before
            ' a row is clicked.
            Line = itm.SubItems(5).Text
            pForm.TextBox12.Text = Line
        End If
    End Sub

    Private Sub ListView1_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles ListView1.ColumnWidthChanging
        ' Column 5 is held at zero width and can't be resized. Its text stays hidden but is still
        ' read by setData.
        If e.ColumnIndex = 5 Then
            e.NewWidth = 0
            e.Cancel = True
        End If
    End Sub
End Class
