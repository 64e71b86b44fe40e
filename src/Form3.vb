Option Explicit On
Imports AxJVDTLabLib

''' <summary>
''' データ表示。ListBox1 に並べたファイルを選ぶと、そのファイルを JV-Link で読み直してレコードを表示する。
''' JVLink は表示前に設定すること(JVInit は呼び出し元で済んでいる)。
''' </summary>
Public Class Form3
    '--------------------------------------------------------------------------------------
    '   変数定義
    '--------------------------------------------------------------------------------------
    Public JVLink As AxJVLink '今開いているJV-Link

    '**************************************************************************************
    '   ファイル選択時の処理
    '**************************************************************************************
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim returnCode As Long  '関数戻り値
        Dim vfile As String
        Dim readcount As Integer
        Dim downloadcount As Integer
        Dim lastfiletimestamp As String
        Dim buff As String
        Dim filename As String
        Dim sb As New System.Text.StringBuilder()
        Dim writeFlag As Boolean = False

        ' SelectedIndexChanged also fires when the selection is cleared, leaving index -1 and no
        ' file to read.
        If ListBox1.SelectedIndex < 0 Then
            Exit Sub
        End If
        vfile = ListBox1.SelectedItem
        TextBox1.Clear()

        '-------------------------------------------------------------------------------
        'JVOpenの実行(提供時刻の1秒前から、ファイル種別で開く)
        '-------------------------------------------------------------------------------
        returnCode = JVLink.JVOpen(Mid(vfile, 1, 4), CStr(CLng(Mid(vfile, 13, 14)) - 1), 0, readcount, downloadcount, lastfiletimestamp)
        ' The JVOpen above takes the chosen name's first four characters as data spec and its
        ' characters 13 to 26, minus one, as from-time: for SESW2023072220230723180000.jvd that
        ' gives SESW and 20230723179999.
        If returnCode < 0 Then
            MsgBox("JVOpenエラー。RC=" + CStr(returnCode))
        ElseIf readcount = 0 Then
            MsgBox("該当するデータがありません。")
        Else
            ' The buffer holds 150000 null characters, the same size handed to each JVRead.
            buff = New String(vbNullChar, 150000)
            Do While True
                returnCode = JVLink.JVRead(buff, 150000, filename)
                If returnCode > 0 Then '正常終了
                    ' JVRead walks every file the open covers; only records whose file name equals
                    ' the chosen list item are kept, so the items must be exact file names.
                    If filename = vfile Then
                        sb.Append(buff)
                        writeFlag = True
                    End If
                ElseIf returnCode = -1 Then 'ファイルの切れ目
                    ' -1 marks the end of a file: once the chosen file's records are taken,
                    ' reading stops there; before that, it moves on to the next file.
                    If writeFlag Then
                        Exit Do
                    End If
                ElseIf returnCode = 0 Then '全ファイルを読み終わった場合
                    Exit Do
                Else
                    MsgBox("JVReadエラー。RC=" + CStr(returnCode))
                    Exit Do
                End If
            Loop
            ' Whichever branch ran, JVClose follows, so the open is closed after an error, an
            ' empty result or a full read.
            TextBox1.Text = sb.ToString()
        End If

        'JVCloseの実行
        JVLink.JVClose()
    End Sub
End Class
