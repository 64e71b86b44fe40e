' Lists training-video entries from the JVLink control. On load it initialises the link with sid.
' It then opens a movie list using a spec code and inputs read from the Form5 instance pForm,
' reads fixed-width records into the list until the reader reports the end or an error, and closes
' the link. pForm and JVLink must be assigned before the form loads. Clicking a row sends its
' training date and registration number back to pForm, and the copy menu puts the selected rows on
' the clipboard.
Option Explicit On
Imports AxJVDTLabLib

Public Class Form6
    '--------------------------------------------------------------------------------------
    '   変数定義
    '--------------------------------------------------------------------------------------
    Public JVLink As AxJVLink '今開いているJV-Link
    Public pForm As Form5
    Public sid As String 'JVInit用ID
    '**************************************************************************************
    ' Load時の処理
    '**************************************************************************************
    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim returnCode As Long  '関数戻り値
        Dim iReadSize As Integer
        Dim idxCnt As Integer
        Dim sDataspec As String
        Dim sFromTime As String
        Dim sKey As String

        'JVInitの実行
        returnCode = JVLink.JVInit(sid)
        ' Any nonzero JVInit result counts as failure, and the form closes before anything has
        ' been opened.
        If returnCode <> 0 Then
            MsgBox("JVInitエラー。RC=" + CStr(returnCode))
            Me.Close()
            Exit Sub
        End If

        '-------------------------------------------------------------------------------
        'JVMVOpenの実行
        '-------------------------------------------------------------------------------
        sDataspec = pForm.TextBox6.Text
        sFromTime = pForm.TextBox7.Text
        sKey = pForm.TextBox9.Text

        Dim sSearchKey As String
        ' The search key depends on the spec code from pForm.TextBox6. "11" and any unrecognised
        ' code use the TextBox7 value alone, "12" appends TextBox9 to it, and "13" uses TextBox9
        ' alone; for example "12" with "A" and "B" gives "AB".
        If sDataspec.Equals("11") Then
            sSearchKey = sFromTime
        ElseIf sDataspec.Equals("12") Then
            sSearchKey = sFromTime + sKey
        ElseIf sDataspec.Equals("13") Then
            sSearchKey = sKey
        Else
            sSearchKey = sFromTime
        End If

        returnCode = JVLink.JVMVOpen(sDataspec, sSearchKey)
        ' Only negative results count as errors here, unlike JVInit, where any nonzero value
        ' fails.
        If returnCode < 0 Then
            MsgBox("JVMVOpenエラー。RC=" + CStr(returnCode))
            Me.Close()
            Exit Sub
        End If
        '-------------------------------------------------------------------------------

        iReadSize = 19
        Dim strbuff As String
        ' The buffer is pre-filled with 19 null characters. Each record is read from its first 18
        ' characters, split as 8 for the date column and 10 for the registration number column.
        strbuff = New String(Chr(0), iReadSize)
        ListView1.Columns.Add("調教実施年月日", 110, HorizontalAlignment.Left)
        ListView1.Columns.Add("血統登録番号", 110, HorizontalAlignment.Left)

        idxCnt = 0

        Dim ErrFlg As Boolean = False
        ' Each positive result adds one row; a result of 0 or a negative result ends the loop.
        Do While True
            returnCode = JVLink.JVMVRead(strbuff, iReadSize)

            If returnCode > 0 Then '正常終了
                ListView1.Items.Add(strbuff.Substring(0, 8))
                ' idxCnt equals the index of the row just added, because rows are added only here
                ' and counting starts at zero.
                ListView1.Items(idxCnt).SubItems.Add(strbuff.Substring(8, 10))
                ' Adds an empty third sub-item beyond the two columns that have headers.
                ListView1.Items(idxCnt).SubItems.Add("")
                idxCnt = idxCnt + 1

            ElseIf returnCode = 0 Then '全ファイルを読み終わった場合
                ' Shows the final row count, which is also reported to pForm once the loop ends
                ' without error.
                TextBox1.Text = idxCnt
                Exit Do

            ElseIf returnCode < 0 Then
                MsgBox("JVMVReadエラー。RC=" + CStr(returnCode))
                ErrFlg = True
                Exit Do
            End If
        Loop

        'JVCloseの実行
        JVLink.JVClose()

        If ErrFlg = True Then
            Me.Close()
        Else
            pForm.RichTextBox1.AppendText("【調教動画リスト取得： 取得件数 = " + idxCnt.ToString + "】" + vbCrLf)
        End If
    End Sub

    '**************************************************************************************
    '   選択処理
    '**************************************************************************************

    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseUp
        ' GetItemAt returns Nothing when the mouse is released outside any row, and pForm is then
        ' left unchanged.
        Dim lvi As ListViewItem = Me.ListView1.GetItemAt(e.X, e.Y)
        If Not (IsNothing(lvi)) Then
            ' Writes the date into TextBox8 and the registration number into TextBox9, the same
            ' box that supplied the key at load.
            pForm.TextBox8.Text = lvi.SubItems(0).Text
            pForm.TextBox9.Text = lvi.SubItems(1).Text
        End If
    End Sub

    '**************************************************************************************
    '   Closing処理
    '**************************************************************************************
    Private Sub Form6_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form from pForm's owned forms as it closes.
        pForm.RemoveOwnedForm(Me)
    End Sub

    '**************************************************************************************
    '   選択文字列をクリップボードへコピー
    '**************************************************************************************
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim selectCnt As Integer
        Dim sList As ListView.SelectedIndexCollection = Me.ListView1.SelectedIndices
        Dim LV As ListView.SelectedListViewItemCollection = Me.ListView1.SelectedItems
        Dim str As String
        selectCnt = sList.Count '選択されている件数を取得
        If selectCnt > 0 Then
            For act As Integer = 0 To sList.Count - 1
                ' str starts as Nothing, which VB's & treats as empty, so each selected row
                ' becomes "date<TAB>number<CRLF>"; selecting two rows yields two lines.
                str = str & LV.Item(act).SubItems(0).Text & vbTab & LV.Item(act).SubItems(1).Text & vbCrLf
            Next

            ' Nothing reaches the clipboard when no row is selected.
            Clipboard.SetDataObject(str)
        End If

    End Sub
End Class
