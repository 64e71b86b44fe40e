Imports System
Imports System.Text
Imports System.IO
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Math
''' <summary>
''' Main window: fetches file lists through the AxJVLink1 control, sorts them into a grid with one
''' row per data code and one column per month or day, and on right-click opens a chosen file's
''' records in an external editor. All run state lives in the fields below and is shared between the
''' click handlers.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加してください。

    End Sub

#End Region
    ''' <summary>
    ''' Per-file tables filled by Data_Statistic. Each holds 10001 slots (indices 0 to 10000) and
    ''' grows on demand. Slot 0 is never written because int_Tindex is incremented before use. The
    ''' four arrays are always resized together, so one index addresses the same file in each.
    ''' </summary>
    Private str_Tfilename(10000), str_Tfileymd(10000), str_Tteikyotime(10000), str_Tdatatype(10000) As String
    ''' <summary>
    ''' Last slot written in the str_T arrays. Clear_Counter resets it to 0 and Data_Statistic
    ''' raises it by one per recorded file.
    ''' </summary>
    Private int_Tindex As Integer
    ''' <summary>
    ''' Group totals by code family, one per Case group in Data_Statistic. The _SCount fields below
    ''' do the same for codes whose fourth character is M. All are zeroed by Clear_Counter at the
    ''' start of each fetch.
    ''' </summary>
    Private TOKU_Count As Integer
    Private TCOV_Count As Integer
    Private RACE_Count As Integer
    Private RCOV_Count As Integer
    Private DIFF_Count As Integer
    Private BLOD_Count As Integer
    Private SLOP_Count As Integer
    Private YSCH_Count As Integer
    Private SNAP_Count As Integer
    Private HOSE_Count As Integer
    Private HOYU_Count As Integer
    Private COMM_Count As Integer
    Private MING_Count As Integer

    Private RACE_SCount As Integer
    Private DIFF_SCount As Integer
    Private BLOD_SCount As Integer
    Private SLOP_SCount As Integer
    Private YSCH_SCount As Integer
    Private SNAP_SCount As Integer
    Private HOYU_SCount As Integer
    Private HOSE_SCount As Integer
    Private COMM_SCount As Integer
    Private MING_SCount As Integer

    ''' <summary>
    ''' Per-code totals, one field per four-character code handled in Data_Statistic. Each code's
    ''' Case adds to this field and to its group total in the same step, so a group total always
    ''' equals the sum of its codes' fields.
    ''' </summary>
    Private TKTW_Count As Integer
    Private TKHW_Count As Integer
    Private TKMW_Count As Integer

    Private UMTW_Count As Integer
    Private CHTW_Count As Integer
    Private BRTW_Count As Integer
    Private BNTW_Count As Integer
    Private RCTW_Count As Integer

    Private RAUW_Count As Integer
    Private SEUW_Count As Integer

    '*-------------------------
    Private RAGW_Count As Integer
    Private RAPW_Count As Integer
    Private RADW_Count As Integer
    Private RABW_Count As Integer
    Private RASW_Count As Integer
    Private RAMW_Count As Integer

    Private SEGW_Count As Integer
    Private SEPW_Count As Integer
    Private SEDW_Count As Integer
    Private SEBW_Count As Integer
    Private SESW_Count As Integer
    Private SEMW_Count As Integer

    Private HRSW_Count As Integer
    Private HRMW_Count As Integer

    Private H1SW_Count As Integer
    Private H1MW_Count As Integer
    Private H6SW_Count As Integer
    Private H6MW_Count As Integer
    Private O1SW_Count As Integer
    Private O1MW_Count As Integer
    Private O2SW_Count As Integer
    Private O2MW_Count As Integer
    Private O3SW_Count As Integer
    Private O3MW_Count As Integer
    Private O4SW_Count As Integer
    Private O4MW_Count As Integer
    Private O5SW_Count As Integer
    Private O5MW_Count As Integer
    Private O6SW_Count As Integer
    Private O6MW_Count As Integer

    Private WFSW_Count As Integer
    Private WFMW_Count As Integer

    Private JGDW_Count As Integer
    Private JGMW_Count As Integer

    '*------------------------------
    Private UMPW_Count As Integer
    Private KSPW_Count As Integer
    Private CHPW_Count As Integer
    Private BRPW_Count As Integer
    Private BNPW_Count As Integer
    Private RCPW_Count As Integer

    Private RAQW_Count As Integer
    Private SEQW_Count As Integer

    Private UMFW_Count As Integer
    Private UMOW_Count As Integer
    Private KSFW_Count As Integer
    Private KSOW_Count As Integer
    Private CHFW_Count As Integer
    Private CHOW_Count As Integer
    Private BRFW_Count As Integer
    Private BROW_Count As Integer
    Private BNFW_Count As Integer
    Private BNOW_Count As Integer
    Private RCFW_Count As Integer
    Private RCOW_Count As Integer

    Private RALW_Count As Integer
    Private RAKW_Count As Integer
    Private RAOW_Count As Integer


    Private SELW_Count As Integer
    Private SEKW_Count As Integer
    Private SEOW_Count As Integer

    Private HNFW_Count As Integer
    Private HNMW_Count As Integer
    Private SKFW_Count As Integer
    Private SKMW_Count As Integer
    Private BTFW_Count As Integer
    Private HCEW_Count As Integer
    Private HCWW_Count As Integer
    Private HCMW_Count As Integer
    Private YSNW_Count As Integer
    Private YSMW_Count As Integer

    Private CKFW_Count As Integer
    Private CKCW_Count As Integer
    Private CKMW_Count As Integer
    Private HSFW_Count As Integer
    Private HSXM_Count As Integer

    '*------------------------------

    Private HYFW_Count As Integer
    Private HYOW_Count As Integer
    Private CSFW_Count As Integer

    Private DMSW_Count As Integer
    Private TMSW_Count As Integer


    '*-----------------------------

    Private RAVM_Count As Integer
    Private RAMM_Count As Integer

    Private SEVM_Count As Integer
    Private SEMM_Count As Integer

    Private HRVM_Count As Integer
    Private HRMM_Count As Integer

    Private H1VM_Count As Integer
    Private H1MM_Count As Integer
    Private H6VM_Count As Integer
    Private H6MM_Count As Integer
    Private O1VM_Count As Integer
    Private O1MM_Count As Integer
    Private O2VM_Count As Integer
    Private O2MM_Count As Integer
    Private O3VM_Count As Integer
    Private O3MM_Count As Integer
    Private O4VM_Count As Integer
    Private O4MM_Count As Integer
    Private O5VM_Count As Integer
    Private O5MM_Count As Integer
    Private O6VM_Count As Integer
    Private O6MM_Count As Integer

    Private WFVM_Count As Integer
    Private WFMM_Count As Integer

    Private JGVM_Count As Integer
    Private JGMM_Count As Integer

    '*------------------------------
    Private UMXM_Count As Integer
    Private KSXM_Count As Integer
    Private CHXM_Count As Integer
    Private BRXM_Count As Integer
    Private BNXM_Count As Integer
    Private RCXM_Count As Integer

    Private HNVM_Count As Integer
    Private HNMM_Count As Integer
    Private SKVM_Count As Integer
    Private SKMM_Count As Integer
    Private BTXM_Count As Integer

    Private HCVM_Count As Integer
    Private HCMM_Count As Integer
    Private YSYM_Count As Integer
    Private YSMM_Count As Integer

    Private CKVM_Count As Integer
    Private CKMM_Count As Integer
    Private HYXM_Count As Integer
    Private CSXM_Count As Integer

    '*------------------------------

    Private DMVM_Count As Integer
    Private TMVM_Count As Integer

    ''' <summary>
    ''' Sortable keys for the files read in Button2_Click. Files whose code has M as its fourth
    ''' character go to SetFileAL; all others go to FileAL. The two lists use different key layouts,
    ''' described where they are built.
    ''' </summary>
    Private FileAL As ArrayList
    Private SetFileAL As ArrayList

    ''' <summary>
    ''' Row tables, all index-aligned with the ListView rows. LowAL and SetAL give each row's codes
    ''' for files below JarisYMD; LowNewAL and SetNewAL give them for files at or above it.
    ''' Form1_Load always adds one entry to each of the four per row, so index j means the same row
    ''' in all of them.
    ''' </summary>
    Private LowAL As ArrayList
    Private SetAL As ArrayList

    Private LowNewAL As ArrayList
    Private SetNewAL As ArrayList


    ''' <summary>
    ''' Cutoff compared with the first eight digits of a file's fourteen-digit field. Below it, a
    ''' file is matched against LowAL/SetAL; at or above it, against LowNewAL/SetNewAL. This both
    ''' splits the grid rows and filters the right-click menu.
    ''' </summary>
    Private JarisYMD As Integer = 20230808
    ''' <summary>
    ''' File names offered by the last right-click. ListView1_MouseUp fills these, and
    ''' MenuItem1_Click reads them to populate Form3 or to check that a file was chosen.
    ''' </summary>
    Private DisplayNewAL As ArrayList
    Private DisplayAL As ArrayList

    ''' <summary>
    ''' Row captions, one per grid row. CategoryAL(i) fills the first column and drives the
    ''' alternating band colour; TitleAL(i) is the long caption shown when TitleFlag is set.
    ''' </summary>
    Private CategoryAL As ArrayList
    Private TitleAL As ArrayList
    Private SelectedItem As ListViewItem
    Private HoverItem As ListViewItem
    Private HoverPos As Point
    ''' <summary>
    ''' Program launched by MenuItem1_Click to open extracted files. It is loaded from the stored
    ''' settings with notepad.exe as the default and changed by Button4_Click.
    ''' </summary>
    Private editerPath As String
    ''' <summary>
    ''' Paths of every temporary file created by this form, also handed to Form5. Form1_Closing
    ''' deletes each entry. Collection indices are 1-based, which is why that loop starts at 1.
    ''' </summary>
    Private tempCol As Collection

    ''' <summary>
    ''' CancelFlag is set by Button5 and polled in the read loop. MenuFlag enables the right-click
    ''' file menu once a fetch has finished. TitleFlag picks captions or codes for the second
    ''' column.
    ''' </summary>
    Private CancelFlag As Boolean
    Private MenuFlag As Boolean
    Private TitleFlag As Boolean

    ''' <summary>
    ''' Stays False until Form1_Load has filled every list. RadioButton4_CheckedChanged checks it
    ''' before rebuilding the grid.
    ''' </summary>
    Private FormLoaded As Boolean = False
    ''' <summary>
    ''' WinForms and ActiveX controls such as AxJVLink1 need a single-threaded apartment, so Main
    ''' carries STAThread and runs the project's default Form1 instance.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim JVRC As Long
        ' The call returns -1 on failure; any other value is treated as success with no message.
        JVRC = AxJVLink1.JVSetUIProperties
        If JVRC = -1 Then
            MsgBox("エラーのためJV-Linkの設定に失敗しました。")
        End If

    End Sub

    ''' <summary>
    ''' Runs a fetch end to end: open with the options chosen on screen, optionally wait for
    ''' downloads in Form2, read every record while tallying files, then turn the collected file
    ''' keys into grid columns. Every exit, including errors and cancel, passes through the JVClose
    ''' label.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i As Integer = 0
        Dim JVRC As Long
        Dim buff As String
        Dim buffsize As Integer
        Dim filename As String
        Dim readcount As Integer
        Dim downloadcount As Integer
        Dim lastfiletimestamp As String
        Dim teikyotime As String
        Dim jikaiymd As String
        Dim form2 As Form2
        Dim j As Integer
        Dim recCount As Long
        Dim TotalReadBytes As Long
        Dim ReadBytes As Double
        Dim cnt As Integer
        Dim sdata As String
        Dim rbyte As String
        Dim rcnt As String
        Dim recCnt As String
        Dim recSize As Integer


        ' The grid and labels are reset before the new read, and the counters are zeroed. Results
        ' from a previous fetch never mix with this one.
        Display_Clear()

        CancelFlag = False

        Clear_Counter()

        StatusBar1.Panels(0).Text = "JVInit..."
        ' TextBox1 supplies the only argument. Any nonzero return aborts before JVOpen is
        ' attempted.
        JVRC = AxJVLink1.JVInit(TextBox1.Text)

        Label3.Text = "JVInit R/C = " & JVRC

        If JVRC <> 0 Then
            MsgBox("JVInitエラー。" & "RC=" & JVRC)
            GoTo JVClose


        End If

        ' ComboBox1 and ComboBox2 become JVOpen's first two arguments as typed; ComboBox2 is
        ' normally filled by MonthCalendar1_DateSelected.
        teikyotime = ComboBox1.Text
        jikaiymd = ComboBox2.Text
        Dim syub = ComboBox3.Text
        Dim option1 As Integer


        ' RadioButton1-3 map to 1, 2 and 3. If none is checked, option1 keeps its default of 0.
        If RadioButton1.Checked = True Then
            option1 = 1
        ElseIf RadioButton2.Checked = True Then
            option1 = 2
        ElseIf RadioButton3.Checked = True Then
            option1 = 3
        End If

        ' Builds a zero-padded yyyymmdd string from the calendar, e.g. month 3 becomes "03". Only
        ' the ComboBox2 text is passed to JVOpen below.
        Dim dtwk As DateTime = MonthCalendar1.SelectionStart
        Dim yyyymmdd As String = dtwk.Year

        If dtwk.Month < 10 Then
            yyyymmdd = yyyymmdd & "0" & dtwk.Month
        Else
            yyyymmdd = yyyymmdd & dtwk.Month
        End If

        If dtwk.Day < 10 Then
            yyyymmdd = yyyymmdd & "0" & dtwk.Day
        Else
            yyyymmdd = yyyymmdd & dtwk.Day
        End If

        ' A non-empty ComboBox3 is joined with a hyphen, so "A" and "B" become "A-B". An empty or
        ' missing value leaves the ComboBox2 text unchanged.
        If syub Is Nothing OrElse syub.Length = 0 Then
        Else
            jikaiymd = jikaiymd & "-" & syub
        End If


        StatusBar1.Panels(0).Text = "JVOpen..."
        ' readcount, downloadcount and lastfiletimestamp are ByRef outputs. They are shown on the
        ' labels before the return code is checked, so a failed open still displays whatever the
        ' control set.
        JVRC = AxJVLink1.JVOpen(teikyotime, jikaiymd, option1, readcount, downloadcount, lastfiletimestamp)

        Label4.Text = "JVOpen R/C = " & JVRC
        Label5.Text = "ReadCount = " & readcount
        Label6.Text = "DownloadCount = " & downloadcount
        Label7.Text = "LastFileTime = " & lastfiletimestamp
        Label8.Text = "TotalReadFilesize = " & AxJVLink1.m_TotalReadFilesize

        RichTextBox1.AppendText("【対象ファイル名一覧】" & vbCrLf)

        ' Negative codes are errors; zero readcount means nothing to read. Both leave through
        ' JVClose, so the control is closed either way.
        If JVRC < 0 Then
            MsgBox("JVOpenエラー。" & "RC=" & JVRC)
            GoTo JVClose
        End If

        If readcount = 0 Then
            MsgBox("該当するデータがありません。")
            GoTo JVClose
        End If

        'ダウンロードカウントがあったらDownloadGauge表示
        If downloadcount <> 0 Then
            ' Form2 receives the same control and the pending count and runs modally. Any result
            ' other than OK abandons the fetch before reading starts.
            form2 = New Form2()
            form2.JVLink = AxJVLink1
            form2.DownloadCount = downloadcount
            form2.ShowDialog()
            If form2.DialogResult <> Windows.Forms.DialogResult.OK Then
                GoTo JVClose
            End If
        End If

        ' JVRead fills a preallocated string of this many characters. The buffer is created once
        ' and reused for every record.
        buffsize = 150000
        cnt = 0
        recCount = 0

        ' Cleared only after JVOpen has succeeded, so both lists hold just the files of the
        ' current read when the table is built.
        FileAL.Clear()
        SetFileAL.Clear()

        buff = New String(vbNullChar, buffsize)

        If readcount <= 0 Then
            GoTo JVClose
        End If

        StatusBar1.Panels(0).Text = "読み込み中..."

        ' The bar's maximum is the control's total size. ReadBytes is later divided by 1024 and
        ' clamped to this maximum, because a Value above Maximum would throw.
        ProgressBar1.Maximum = AxJVLink1.m_TotalReadFilesize
        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0
        ReadBytes = 0
        ProgressBar1.Visible = True
        Dim yy As System.DateTime = TimeOfDay
        RichTextBox1.AppendText(" StartTime= " & yy & vbCrLf)

        ' Loop contract on the JVRead return value: a positive value is a record of that length,
        ' -1 marks a file boundary, 0 ends the data, and anything else is an error that stops the
        ' loop.
        Do While (True)
            ' Pumping messages keeps the window responsive. It is also what lets a Button5 click
            ' set CancelFlag while this loop is running.
            Application.DoEvents()

            If CancelFlag = True Then
                RichTextBox1.AppendText("処理中止")
                Exit Do
            End If
            ' filename receives the name of the file the current record came from. Data_Statistic
            ' and the key building below depend on its fixed character positions.
            JVRC = AxJVLink1.JVRead(buff, buffsize, filename)

            Select Case JVRC
                Case Is > 0
                    recCount = recCount + 1
                    Label9.Text = "RecordCount = " & recCount
                    recSize = JVRC
                    ' With CheckBox1 unchecked, only the first record of each file is read: the
                    ' file is logged and keyed here, then JVSkip moves on to the next file. With
                    ' it checked, every record is read and only bytes are counted; files are
                    ' logged at -1.
                    If CheckBox1.Checked = False Then
                        Data_Statistic(filename)
                        cnt = cnt + 1
                        rcnt = cnt
                        recCnt = recSize
                        rbyte = AxJVLink1.m_CurrentReadFilesize
                        ' Approximate records per file, taken as file size divided by the current
                        ' record's length. For example, a size of 5000 with 500-byte records gives
                        ' 10.
                        sdata = AxJVLink1.m_CurrentReadFilesize / recSize
                        RichTextBox1.AppendText(rcnt.PadLeft(4) & vbTab & filename & " ( RS= " & recCnt.PadLeft(5) & " RC= " & sdata.PadLeft(6) & " FS= " & rbyte.PadLeft(8) & " )" & vbCrLf)
                        ' A fourth character of M sends the file to SetFileAL; any other file goes
                        ' to FileAL.
                        If Mid(filename, 4, 1) = "M" Then
                            ' Key layout for SetFileAL: characters 1-8 are filename characters
                            ' 5-12, then the four-character code, then the fourteen-digit field
                            ' from character 13. Sorting these keys therefore orders by the
                            ' eight-digit field first.
                            SetFileAL.Add(Mid(filename, 5, 8) & Mid(filename, 1, 4) & Mid(filename, 13, 14))
                        Else
                            ' Key layout for FileAL: the fourteen-digit field first, then filename
                            ' characters 1-12 (code plus the eight-digit field). Sorting orders by
                            ' the fourteen-digit field, and the code lands at characters 15-18.
                            FileAL.Add(Mid(filename, 13, 14) & Mid(filename, 1, 12))
                        End If

                        ReadBytes = ReadBytes + AxJVLink1.m_CurrentReadFilesize
                        ' Running byte total in units of 1024. For example, 3,500,000 bytes gives
                        ' 3417 (Long conversion rounds), then it is clamped to the bar maximum.
                        TotalReadBytes = ReadBytes / 1024
                        If TotalReadBytes > AxJVLink1.m_TotalReadFilesize Then
                            TotalReadBytes = AxJVLink1.m_TotalReadFilesize
                        End If
                        ProgressBar1.Value = TotalReadBytes
                        ' Skips the remaining records of the current file, so the loop's next read
                        ' starts in the following file.
                        AxJVLink1.JVSkip()
                    Else
                        ' Full-read mode: JVRC is the record length, so summing it measures the
                        ' bytes actually read.
                        ReadBytes = ReadBytes + JVRC
                        TotalReadBytes = ReadBytes / 1024
                        If TotalReadBytes > AxJVLink1.m_TotalReadFilesize Then
                            TotalReadBytes = AxJVLink1.m_TotalReadFilesize
                        End If
                        ProgressBar1.Value = TotalReadBytes

                    End If
                ' File boundary: the file whose records were just read is logged and keyed.
                ' recSize still holds the length of the last positive read, so the RC figure uses
                ' that record's length.
                Case -1
                    Data_Statistic(filename)
                    cnt = cnt + 1
                    rcnt = cnt
                    recCnt = recSize
                    rbyte = AxJVLink1.m_CurrentReadFilesize
                    sdata = AxJVLink1.m_CurrentReadFilesize / recSize
                    RichTextBox1.AppendText(rcnt.PadLeft(4) & vbTab & filename & " ( RS= " & recCnt.PadLeft(5) & " RC= " & sdata.PadLeft(6) & " FS= " & rbyte.PadLeft(8) & " )" & vbCrLf)
                    If Mid(filename, 4, 1) = "M" Then
                        SetFileAL.Add(Mid(filename, 5, 8) & Mid(filename, 1, 4) & Mid(filename, 13, 14))
                    Else
                        FileAL.Add(Mid(filename, 13, 14) & Mid(filename, 1, 12))
                    End If

                ' A 0 return ends the data. CancelFlag and error returns also leave the loop, and
                ' each path still builds the grid from whatever was collected.
                Case 0
                    Exit Do

                Case Else
                    MsgBox("JVReadエラー。" & " RC=" & JVRC)
                    Exit Do
            End Select

        Loop

        yy = TimeOfDay
        RichTextBox1.AppendText(" EndTime= " & yy & vbCrLf)

        StatusBar1.Panels(0).Text = "表の作成..."

        ' Sorting puts equal month and day labels next to each other. The loops below add a column
        ' only when a label differs from the previous one, so unsorted keys would repeat columns.
        SetFileAL.Sort()
        FileAL.Sort()

        ' ixj is the sub-item index of the newest column. It starts at 1, the type column from
        ' ListView_Init, and grows by one with each added column, so marks always land in the last
        ' column created.
        Dim ixj As Integer = 1
        Dim syy2 As String
        ' Sentinel that no real label equals, so the first file always opens a column. The same
        ' variable carries over into the FileAL loop.
        Dim syy1 As String = "xxxx"

        For i = 0 To SetFileAL.Count - 1
            ' Month label from key characters 1-6, i.e. the first six digits of the file's
            ' eight-digit field, as "yyyy年mm月".
            syy2 = Mid(SetFileAL(i), 1, 4) & "年" & Mid(SetFileAL(i), 5, 2) & "月"

            If syy2 <> syy1 Then
                ListView1.Columns.Add(syy2, 100, HorizontalAlignment.Center)

                ' Every row gets a "-" cell in the new column, so each row has a sub-item at index
                ' ixj before any mark is written there.
                For j = 0 To LowAL.Count - 1
                    ListView1.Items(j).SubItems.Add("-")
                Next

                syy1 = syy2

                ixj = ixj + 1

            End If

            ' Characters 13-20 are the first eight digits of the fourteen-digit field. The cutoff
            ' decides whether rows are matched by SetAL or by SetNewAL.
            If Val(Mid(SetFileAL(i), 13, 8)) < JarisYMD Then
                For j = 0 To SetAL.Count - 1
                    If SetAL(j) = Mid(SetFileAL(i), 9, 4) Then

                        ListView1.Items(j).SubItems(ixj).BackColor = Color.Blue

                        ' Several files of one code in the same column accumulate marks: the first
                        ' replaces "-", later ones append, giving "○○" for two.
                        If ListView1.Items(j).SubItems(ixj).Text = "-" Then
                            ListView1.Items(j).SubItems(ixj).Text = "○"
                        Else
                            ListView1.Items(j).SubItems(ixj).Text = ListView1.Items(j).SubItems(ixj).Text & "○"
                        End If
                    End If
                Next

            Else

                ' Rows are matched by index into the same grid, so SetNewAL(j) matching selects
                ' ListView1.Items(j) exactly as SetAL does above.
                For j = 0 To SetNewAL.Count - 1
                    If SetNewAL(j) = Mid(SetFileAL(i), 9, 4) Then

                        ListView1.Items(j).SubItems(ixj).BackColor = Color.Blue

                        If ListView1.Items(j).SubItems(ixj).Text = "-" Then
                            ListView1.Items(j).SubItems(ixj).Text = "○"
                        Else
                            ListView1.Items(j).SubItems(ixj).Text = ListView1.Items(j).SubItems(ixj).Text & "○"
                        End If
                    End If
                Next

            End If
        Next

        Dim y, m, d As Integer
        Dim dt As DateTime
        ' Second pass, over FileAL: one column per distinct day taken from the key's first eight
        ' characters, labelled with month, day and weekday.
        For i = 0 To FileAL.Count - 1
            y = Mid(FileAL(i), 1, 4)
            m = Mid(FileAL(i), 5, 2)
            d = Mid(FileAL(i), 7, 2)
            ' Key characters 1-8 must be digits forming a valid year, month and day, or the
            ' DateTime constructor throws.
            dt = New DateTime(y, m, d)
            Select Case dt.DayOfWeek
                Case DayOfWeek.Monday
                    syy2 = Mid(FileAL(i), 5, 2) & "月" & Mid(FileAL(i), 7, 2) & "日(月)"
                Case DayOfWeek.Tuesday
                    syy2 = Mid(FileAL(i), 5, 2) & "月" & Mid(FileAL(i), 7, 2) & "日(火)"
                Case DayOfWeek.Wednesday
                    syy2 = Mid(FileAL(i), 5, 2) & "月" & Mid(FileAL(i), 7, 2) & "日(水)"
                Case DayOfWeek.Thursday
                    syy2 = Mid(FileAL(i), 5, 2) & "月" & Mid(FileAL(i), 7, 2) & "日(木)"
                Case DayOfWeek.Friday
                    syy2 = Mid(FileAL(i), 5, 2) & "月" & Mid(FileAL(i), 7, 2) & "日(金)"
                Case DayOfWeek.Saturday
                    syy2 = Mid(FileAL(i), 5, 2) & "月" & Mid(FileAL(i), 7, 2) & "日(土)"
                Case DayOfWeek.Sunday
                    syy2 = Mid(FileAL(i), 5, 2) & "月" & Mid(FileAL(i), 7, 2) & "日(日)"
            End Select
            If syy2 <> syy1 Then
                ListView1.Columns.Add(syy2, 95, HorizontalAlignment.Center)
                For j = 0 To LowAL.Count - 1
                    ListView1.Items(j).SubItems.Add("-")
                Next

                syy1 = syy2

                ixj = ixj + 1
            End If

            ' The cutoff test uses key characters 1-8, which here are the first eight digits of
            ' the fourteen-digit field.
            If Val(Mid(FileAL(i), 1, 8)) < JarisYMD Then
                For j = 0 To LowAL.Count - 1
                    ' Characters 15-18 of a FileAL key are the file code. Only rows whose LowAL
                    ' entry equals it receive a mark.
                    If LowAL(j) = Mid(FileAL(i), 15, 4) Then

                        ' Characters 23-26 are the last four digits of the file's eight-digit
                        ' field, read as two integers. Leading zeros drop, so "1205" becomes 12
                        ' and 5.
                        m = Mid(FileAL(i), 23, 2)
                        d = Mid(FileAL(i), 25, 2)

                        ' With CheckBox2 checked, each mark carries that pair, e.g. "●12/5";
                        ' otherwise just "●" is written. Repeated files in one cell append, as in
                        ' the SetFileAL pass.
                        If ListView1.Items(j).SubItems(ixj).Text = "-" Then
                            If CheckBox2.Checked = True Then
                                ListView1.Items(j).SubItems(ixj).Text = "●" & m & "/" & d
                            Else
                                ListView1.Items(j).SubItems(ixj).Text = "●"
                            End If
                        Else
                            If CheckBox2.Checked = True Then
                                ListView1.Items(j).SubItems(ixj).Text = ListView1.Items(j).SubItems(ixj).Text & "●" & m & "/" & d
                            Else
                                ListView1.Items(j).SubItems(ixj).Text = ListView1.Items(j).SubItems(ixj).Text & "●"
                            End If
                        End If

                    End If
                Next
            Else
                ' Same marking as above, but using LowNewAL rows for files at or above the cutoff.
                For j = 0 To LowNewAL.Count - 1
                    If LowNewAL(j) = Mid(FileAL(i), 15, 4) Then

                        m = Mid(FileAL(i), 23, 2)
                        d = Mid(FileAL(i), 25, 2)

                        If ListView1.Items(j).SubItems(ixj).Text = "-" Then
                            If CheckBox2.Checked = True Then
                                ListView1.Items(j).SubItems(ixj).Text = "●" & m & "/" & d
                            Else
                                ListView1.Items(j).SubItems(ixj).Text = "●"
                            End If
                        Else
                            If CheckBox2.Checked = True Then
                                ListView1.Items(j).SubItems(ixj).Text = ListView1.Items(j).SubItems(ixj).Text & "●" & m & "/" & d
                            Else
                                ListView1.Items(j).SubItems(ixj).Text = ListView1.Items(j).SubItems(ixj).Text & "●"
                            End If
                        End If

                    End If

                Next

            End If

        Next

' Every exit path converges here. Form2 exists only when downloadcount was positive, which is why
' its disposal is guarded by the same test.
JVClose:
        If downloadcount > 0 Then
            form2.Dispose()
            form2 = Nothing
        End If

        StatusBar1.Panels(0).Text = "JVClose..."
        JVRC = AxJVLink1.JVClose()
        ' Set on every exit, error paths included, so the right-click file menu becomes available
        ' once any fetch attempt has ended.
        MenuFlag = True

        StatusBar1.Panels(0).Text = "Ready..."
        ProgressBar1.Visible = False

    End Sub
    ''' <summary>
    ''' Resets the grid to the bare row layout and blanks the status labels. The columns must be
    ''' cleared before ListView_Init adds its two header columns, or they would stack up.
    ''' </summary>
    Private Sub Display_Clear()
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        ListView_Init()
        RichTextBox1.Clear()
        Label4.Text = "JVOpen R/C = "
        Label5.Text = "ReadCount = "
        Label6.Text = "DownloadCount = "
        Label7.Text = "LastFileTime = "
        Label8.Text = "TotalReadFilesize = "
        Label9.Text = "RecordCount = "
        ProgressBar1.Visible = False
        ProgressBar1.Maximum = 100
        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0
        ' The menu stays off until the next fetch finishes, since the keys behind the rows are
        ' about to be replaced.
        MenuFlag = False
    End Sub

    ''' <summary>
    ''' Lets the user pick the editor program used by MenuItem1_Click.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dlg As New OpenFileDialog()
        dlg.DereferenceLinks = True
        dlg.Title = "エディター設定"

        If dlg.ShowDialog() = DialogResult.OK Then
            editerPath = dlg.FileName
        End If

        ' Runs even if the dialog was cancelled, in which case the current path is stored again
        ' unchanged.
        SaveSetting("SD000001", "StartUp", "Editer", editerPath)

    End Sub

    ''' <summary>
    ''' Records one file name in the str_T tables and adds to its group and per-code counters. Codes
    ''' not listed in the Select Case are recorded in the tables but counted nowhere.
    ''' </summary>
    Private Sub Data_Statistic(ByVal fName As String)
        Dim datatype As String
        int_Tindex = int_Tindex + 1
        ' Growth rule: when the next slot exceeds the upper bound, all four arrays are doubled
        ' from the new index with their contents preserved, e.g. index 10001 resizes them to upper
        ' bound 20002.
        If int_Tindex > UBound(str_Tfilename) Then
            ReDim Preserve str_Tfilename(int_Tindex * 2), str_Tfileymd(int_Tindex * 2), str_Tteikyotime(int_Tindex * 2), str_Tdatatype(int_Tindex * 2)
        End If
        str_Tfilename(int_Tindex) = fName
        ' Fixed positions in the name: characters 1-4 the code, 5-12 the eight-digit field, 13-26
        ' the fourteen-digit field. Shorter names yield shorter or empty substrings, not errors.
        str_Tfileymd(int_Tindex) = Mid(fName, 5, 8)
        str_Tteikyotime(int_Tindex) = Mid(fName, 13, 14)
        str_Tdatatype(int_Tindex) = Mid(fName, 1, 4)
        datatype = Mid(fName, 1, 4)
        Select Case datatype
            '*特別登録馬
            Case "TKHW"
                ' Each Case follows one pattern: add to the family total, then to the code's own
                ' total. A new code needs both a field and a Case here, and a reset in
                ' Clear_Counter.
                TOKU_Count = TOKU_Count + 1
                TKHW_Count = TKHW_Count + 1
            Case "TKTW"
                TOKU_Count = TOKU_Count + 1
                TKTW_Count = TKTW_Count + 1
            Case "TKMW"
                TOKU_Count = TOKU_Count + 1
                TKMW_Count = TKMW_Count + 1
            '*特別登録分
            Case "UMTW"
                TCOV_Count = TCOV_Count + 1
                UMTW_Count = UMTW_Count + 1
            Case "CHTW"
                TCOV_Count = TCOV_Count + 1
                CHTW_Count = CHTW_Count + 1
            Case "BRTW"
                TCOV_Count = TCOV_Count + 1
                BRTW_Count = BRTW_Count + 1
            Case "BNTW"
                TCOV_Count = TCOV_Count + 1
                BNTW_Count = BNTW_Count + 1
            Case "RCTW"
                TCOV_Count = TCOV_Count + 1
                RCTW_Count = RCTW_Count + 1
            Case "RAUW"
                TCOV_Count = TCOV_Count + 1
                RAUW_Count = RAUW_Count + 1
            Case "SEUW"
                TCOV_Count = TCOV_Count + 1
                SEUW_Count = SEUW_Count + 1
                ''*出走馬分
            Case "RAGW"
                RACE_Count = RACE_Count + 1
                RAGW_Count = RAGW_Count + 1
            Case "RAPW"
                RACE_Count = RACE_Count + 1
                RAPW_Count = RAPW_Count + 1
            Case "RADW"
                RACE_Count = RACE_Count + 1
                RADW_Count = RADW_Count + 1
            Case "RABW"
                RACE_Count = RACE_Count + 1
                RABW_Count = RABW_Count + 1
            Case "RASW"
                RACE_Count = RACE_Count + 1
                RASW_Count = RASW_Count + 1
            Case "RAMW"
                RACE_Count = RACE_Count + 1
                RAMW_Count = RAMW_Count + 1
                '*-----------------------------------
            Case "SEGW"
                RACE_Count = RACE_Count + 1
                SEGW_Count = SEGW_Count + 1
            Case "SEPW"
                RACE_Count = RACE_Count + 1
                SEPW_Count = SEPW_Count + 1
            Case "SEDW"
                RACE_Count = RACE_Count + 1
                SEDW_Count = SEDW_Count + 1
            Case "SEBW"
                RACE_Count = RACE_Count + 1
                SEBW_Count = SEBW_Count + 1
            Case "SESW"
                RACE_Count = RACE_Count + 1
                SESW_Count = SESW_Count + 1
            Case "SEMW"
                RACE_Count = RACE_Count + 1
                SEMW_Count = SEMW_Count + 1
                ''*3連単
                '*---------------------------------
            Case "HRSW"
                RACE_Count = RACE_Count + 1
                HRSW_Count = HRSW_Count + 1
            Case "HRMW"
                RACE_Count = RACE_Count + 1
                HRMW_Count = HRMW_Count + 1
                ''*速報系
            Case "H1SW"
                RACE_Count = RACE_Count + 1
                H1SW_Count = H1SW_Count + 1
            Case "H1MW"
                RACE_Count = RACE_Count + 1
                H1MW_Count = H1MW_Count + 1
            Case "H6SW"
                RACE_Count = RACE_Count + 1
                H6SW_Count = H6SW_Count + 1
            Case "H6MW"
                RACE_Count = RACE_Count + 1
                H6MW_Count = H6MW_Count + 1
                '★★オッズ関連＜成績＞
            Case "O1SW"
                RACE_Count = RACE_Count + 1
                O1SW_Count = O1SW_Count + 1
            Case "O1MW"
                RACE_Count = RACE_Count + 1
                O1MW_Count = O1MW_Count + 1
                '★★オッズ関連＜速報＞
            Case "O2SW"
                RACE_Count = RACE_Count + 1
                O2SW_Count = O2SW_Count + 1
            Case "O2MW"
                RACE_Count = RACE_Count + 1
                O2MW_Count = O2MW_Count + 1
                '★★オッズ関連＜速報＞
            Case "O3SW"
                RACE_Count = RACE_Count + 1
                O3SW_Count = O3SW_Count + 1
            Case "O3MW"
                RACE_Count = RACE_Count + 1
                O3MW_Count = O3MW_Count + 1
                '★★オッズ関連＜速報＞
            Case "O4SW"
                RACE_Count = RACE_Count + 1
                O4SW_Count = O4SW_Count + 1
            Case "O4MW"
                RACE_Count = RACE_Count + 1
                O4MW_Count = O4MW_Count + 1

            Case "O5SW"
                RACE_Count = RACE_Count + 1
                O5SW_Count = O5SW_Count + 1
            Case "O5MW"
                RACE_Count = RACE_Count + 1
                O5MW_Count = O5MW_Count + 1
            Case "O6SW"
                RACE_Count = RACE_Count + 1
                O6SW_Count = O6SW_Count + 1
            Case "O6MW"
                RACE_Count = RACE_Count + 1
                O6MW_Count = O6MW_Count + 1

            Case "WFSW"
                RACE_Count = RACE_Count + 1
                WFSW_Count = WFSW_Count + 1
            Case "WFMW"
                RACE_Count = RACE_Count + 1
                WFMW_Count = WFMW_Count + 1
            Case "JGDW"
                RACE_Count = RACE_Count + 1
                JGDW_Count = JGDW_Count + 1
            Case "JGMW"
                RACE_Count = RACE_Count + 1
                JGMW_Count = JGMW_Count + 1

                '*------------------------------------
                '*出走馬分
            Case "UMPW"
                RCOV_Count = RCOV_Count + 1
                UMPW_Count = UMPW_Count + 1
            Case "KSPW"
                RCOV_Count = RCOV_Count + 1
                KSPW_Count = KSPW_Count + 1
            Case "CHPW"
                RCOV_Count = RCOV_Count + 1
                CHPW_Count = CHPW_Count + 1
            Case "BRPW"
                RCOV_Count = RCOV_Count + 1
                BRPW_Count = BRPW_Count + 1
            Case "BNPW"
                RCOV_Count = RCOV_Count + 1
                BNPW_Count = BNPW_Count + 1
            Case "RCPW"
                RCOV_Count = RCOV_Count + 1
                RCPW_Count = RCPW_Count + 1
            Case "RAQW"
                RCOV_Count = RCOV_Count + 1
                RAQW_Count = RAQW_Count + 1

            Case "SEQW"
                RCOV_Count = RCOV_Count + 1
                SEQW_Count = SEQW_Count + 1

                '*------------------------------------------
                '*速報系
            Case "UMFW"
                DIFF_Count = DIFF_Count + 1
                UMFW_Count = UMFW_Count + 1
            Case "UMOW"
                DIFF_Count = DIFF_Count + 1
                UMOW_Count = UMOW_Count + 1
            Case "KSFW"
                DIFF_Count = DIFF_Count + 1
                KSFW_Count = KSFW_Count + 1
            Case "KSOW"
                DIFF_Count = DIFF_Count + 1
                KSOW_Count = KSOW_Count + 1
            Case "CHFW"
                DIFF_Count = DIFF_Count + 1
                CHFW_Count = CHFW_Count + 1
            Case "CHOW"
                DIFF_Count = DIFF_Count + 1
                CHOW_Count = CHOW_Count + 1
            Case "BRFW"
                DIFF_Count = DIFF_Count + 1
                BRFW_Count = BRFW_Count + 1
            Case "BROW"
                DIFF_Count = DIFF_Count + 1
                BROW_Count = BROW_Count + 1
            Case "BNFW"
                DIFF_Count = DIFF_Count + 1
                BNFW_Count = BNFW_Count + 1
            Case "BNOW"
                DIFF_Count = DIFF_Count + 1
                BNOW_Count = BNOW_Count + 1
            Case "RCFW"
                DIFF_Count = DIFF_Count + 1
                RCFW_Count = RCFW_Count + 1
            Case "RCOW"
                DIFF_Count = DIFF_Count + 1
                RCOW_Count = RCOW_Count + 1
            Case "RALW"
                DIFF_Count = DIFF_Count + 1
                RALW_Count = RALW_Count + 1
            Case "RAKW"
                DIFF_Count = DIFF_Count + 1
                RAKW_Count = RAKW_Count + 1
            Case "RAOW"
                DIFF_Count = DIFF_Count + 1
                RAOW_Count = RAOW_Count + 1
            Case "SELW"
                DIFF_Count = DIFF_Count + 1
                SELW_Count = SELW_Count + 1
            Case "SEKW"
                DIFF_Count = DIFF_Count + 1
                SEKW_Count = SEKW_Count + 1
            Case "SEOW"
                DIFF_Count = DIFF_Count + 1
                SEOW_Count = SEOW_Count + 1

                '*-------------------------------------------
            Case "HNFW"
                BLOD_Count = BLOD_Count + 1
                HNFW_Count = HNFW_Count + 1
            Case "HNMW"
                BLOD_Count = BLOD_Count + 1
                HNMW_Count = HNMW_Count + 1
            Case "SKFW"
                BLOD_Count = BLOD_Count + 1
                SKFW_Count = SKFW_Count + 1
            Case "SKMW"
                BLOD_Count = BLOD_Count + 1
                SKMW_Count = SKMW_Count + 1
            Case "BTFW"
                BLOD_Count = BLOD_Count + 1
                BTFW_Count = BTFW_Count + 1
            Case "HCEW"
                BLOD_Count = BLOD_Count + 1
                HCEW_Count = HCEW_Count + 1
            Case "HCWW"
                BLOD_Count = BLOD_Count + 1
                HCWW_Count = HCWW_Count + 1
            Case "HCMW"
                BLOD_Count = BLOD_Count + 1
                HCMW_Count = HCMW_Count + 1
            Case "YSNW"
                BLOD_Count = BLOD_Count + 1
                YSNW_Count = YSNW_Count + 1
            Case "YSMW"
                BLOD_Count = BLOD_Count + 1
                YSMW_Count = YSMW_Count + 1

            Case "CKFW"
                SNAP_Count = SNAP_Count + 1
                CKFW_Count = CKFW_Count + 1
            Case "CKCW"
                SNAP_Count = SNAP_Count + 1
                CKCW_Count = CKCW_Count + 1
            Case "CKMW"
                SNAP_Count = SNAP_Count + 1
                CKMW_Count = CKMW_Count + 1
            Case "HSFW"
                HOSE_Count = HOSE_Count + 1
                HSFW_Count = HSFW_Count + 1

            Case "HYFW"
                HOYU_Count = HOYU_Count + 1
                HYFW_Count = HYFW_Count + 1
            Case "HYOW"
                HOYU_Count = HOYU_Count + 1
                HYOW_Count = HYOW_Count + 1

            Case "CSFW"
                COMM_Count = COMM_Count + 1
                CSFW_Count = CSFW_Count + 1


            Case "DMSW"
                MING_Count = MING_Count + 1
                DMSW_Count = DMSW_Count + 1
            Case "TMSW"
                MING_Count = MING_Count + 1
                TMSW_Count = TMSW_Count + 1


                '*-----------------------------------------------

            Case "RAVM"
                ' Codes with M as the fourth character feed the _SCount family totals instead of
                ' the _Count ones, mirroring how Button2_Click routes them to SetFileAL.
                RACE_SCount = RACE_SCount + 1
                RAVM_Count = RAVM_Count + 1
            Case "RAMM"
                RACE_SCount = RACE_SCount + 1
                RAMM_Count = RAMM_Count + 1

            Case "SEVM"
                RACE_SCount = RACE_SCount + 1
                SEVM_Count = SEVM_Count + 1
            Case "SEMM"
                RACE_SCount = RACE_SCount + 1
                SEMM_Count = SEMM_Count + 1

            Case "HRVM"
                RACE_SCount = RACE_SCount + 1
                HRVM_Count = HRVM_Count + 1
            Case "HRMM"
                RACE_SCount = RACE_SCount + 1
                HRMM_Count = HRMM_Count + 1

                ''*速報系
            Case "H1VM"
                RACE_SCount = RACE_SCount + 1
                H1VM_Count = H1VM_Count + 1
            Case "H1MM"
                RACE_SCount = RACE_SCount + 1
                H1MM_Count = H1MM_Count + 1
            Case "H6VM"
                RACE_SCount = RACE_SCount + 1
                H6VM_Count = H6VM_Count + 1
            Case "H6MM"
                RACE_SCount = RACE_SCount + 1
                H6MM_Count = H6MM_Count + 1
                '★★オッズ関連＜成績＞
            Case "O1VM"
                RACE_SCount = RACE_SCount + 1
                O1VM_Count = O1VM_Count + 1
            Case "O1MM"
                RACE_SCount = RACE_SCount + 1
                O1MM_Count = O1MM_Count + 1
                '★★オッズ関連＜速報＞
            Case "O2VM"
                RACE_SCount = RACE_SCount + 1
                O2VM_Count = O2VM_Count + 1
            Case "O2MM"
                RACE_SCount = RACE_SCount + 1
                O2MM_Count = O2MM_Count + 1
                '★★オッズ関連＜速報＞
            Case "O3VM"
                RACE_SCount = RACE_SCount + 1
                O3VM_Count = O3VM_Count + 1
            Case "O3MM"
                RACE_SCount = RACE_SCount + 1
                O3MM_Count = O3MM_Count + 1
                '★★オッズ関連＜速報＞
            Case "O4VM"
                RACE_SCount = RACE_SCount + 1
                O4VM_Count = O4VM_Count + 1
            Case "O4MM"
                RACE_SCount = RACE_SCount + 1
                O4MM_Count = O4MM_Count + 1

            Case "O5VM"
                RACE_SCount = RACE_SCount + 1
                O5VM_Count = O5VM_Count + 1
            Case "O5MM"
                RACE_SCount = RACE_SCount + 1
                O5MM_Count = O5MM_Count + 1
            Case "O6VM"
                RACE_SCount = RACE_SCount + 1
                O6VM_Count = O6VM_Count + 1
            Case "O6MM"
                RACE_SCount = RACE_SCount + 1
                O6MM_Count = O6MM_Count + 1

            Case "WFVM"
                RACE_SCount = RACE_SCount + 1
                WFVM_Count = WFVM_Count + 1
            Case "WFMM"
                RACE_SCount = RACE_SCount + 1
                WFMM_Count = WFMM_Count + 1
            Case "JGVM"
                RACE_SCount = RACE_SCount + 1
                JGVM_Count = JGVM_Count + 1
            Case "JGMM"
                RACE_SCount = RACE_SCount + 1
                JGMM_Count = JGMM_Count + 1

                '*------------------------------------
                '*出走馬分
            Case "UMXM"
                DIFF_SCount = DIFF_SCount + 1
                UMXM_Count = UMXM_Count + 1
            Case "KSXM"
                DIFF_SCount = DIFF_SCount + 1
                KSXM_Count = KSXM_Count + 1
            Case "CHXM"
                DIFF_SCount = DIFF_SCount + 1
                CHXM_Count = CHXM_Count + 1
            Case "BRXM"
                DIFF_SCount = DIFF_SCount + 1
                BRXM_Count = BRXM_Count + 1
            Case "BNXM"
                DIFF_SCount = DIFF_SCount + 1
                BNXM_Count = BNXM_Count + 1
            Case "RCXM"
                DIFF_SCount = DIFF_SCount + 1
                RCXM_Count = RCXM_Count + 1

                '*------------------------------------------
            Case "HNVM"
                BLOD_SCount = BLOD_SCount + 1
                HNVM_Count = HNVM_Count + 1
            Case "HNMM"
                BLOD_SCount = BLOD_SCount + 1
                HNMM_Count = HNMM_Count + 1
            Case "SKVM"
                BLOD_SCount = BLOD_SCount + 1
                SKVM_Count = SKVM_Count + 1
            Case "SKMM"
                BLOD_SCount = BLOD_SCount + 1
                SKMM_Count = SKMM_Count + 1
            Case "BTXM"
                BLOD_SCount = BLOD_SCount + 1
                BTXM_Count = BTXM_Count + 1

            Case "HCVM"
                SLOP_SCount = SLOP_SCount + 1
                HCVM_Count = HCVM_Count + 1
            Case "HCMM"
                SLOP_SCount = SLOP_SCount + 1
                HCMM_Count = HCMM_Count + 1
            Case "YSYM"
                YSCH_SCount = YSCH_SCount + 1
                YSYM_Count = YSYM_Count + 1
            Case "YSMM"
                YSCH_SCount = YSCH_SCount + 1
                YSMM_Count = YSMM_Count + 1

            Case "CKVM"
                SNAP_SCount = SNAP_SCount + 1
                CKVM_Count = CKVM_Count + 1
            Case "CKMM"
                SNAP_SCount = SNAP_SCount + 1
                CKMM_Count = CKMM_Count + 1

            Case "HYXM"
                HOYU_SCount = HOYU_SCount + 1
                HYXM_Count = HYXM_Count + 1

            Case "HSXM"
                HOSE_SCount = HOSE_SCount + 1
                HSXM_Count = HSXM_Count + 1

            Case "CSXM"
                COMM_SCount = COMM_SCount + 1
                CSXM_Count = CSXM_Count + 1

            Case "DMVM"
                MING_SCount = MING_SCount + 1
                DMVM_Count = DMVM_Count + 1


            Case "TMVM"
                MING_SCount = MING_SCount + 1
                TMVM_Count = TMVM_Count + 1
        End Select

    End Sub

    ''' <summary>
    ''' Called at the start of each fetch. The str_T arrays are not cleared: resetting int_Tindex
    ''' makes Data_Statistic overwrite them from slot 1 onward.
    ''' </summary>
    Private Sub Clear_Counter()
        int_Tindex = 0
        TOKU_Count = 0
        TCOV_Count = 0
        RACE_Count = 0
        RCOV_Count = 0
        DIFF_Count = 0
        BLOD_Count = 0
        SLOP_Count = 0
        YSCH_Count = 0
        SNAP_Count = 0
        HOSE_Count = 0
        HOYU_Count = 0
        COMM_Count = 0
        MING_Count = 0

        RACE_SCount = 0
        DIFF_SCount = 0
        BLOD_SCount = 0
        SLOP_SCount = 0
        YSCH_SCount = 0
        SNAP_SCount = 0
        HOYU_SCount = 0
        HOSE_SCount = 0
        COMM_SCount = 0
        MING_SCount = 0
        TKTW_Count = 0
        TKHW_Count = 0
        TKMW_Count = 0

        UMTW_Count = 0
        CHTW_Count = 0
        BRTW_Count = 0
        BNTW_Count = 0
        RCTW_Count = 0

        RAUW_Count = 0
        SEUW_Count = 0

        RAGW_Count = 0
        RAPW_Count = 0
        RADW_Count = 0
        RABW_Count = 0
        RASW_Count = 0
        RAMW_Count = 0

        SEGW_Count = 0
        SEPW_Count = 0
        SEDW_Count = 0
        SEBW_Count = 0
        SESW_Count = 0
        SEMW_Count = 0

        HRSW_Count = 0
        HRMW_Count = 0

        H1SW_Count = 0
        H1MW_Count = 0
        H6SW_Count = 0
        H6MW_Count = 0
        O1SW_Count = 0
        O1MW_Count = 0
        O2SW_Count = 0
        O2MW_Count = 0
        O3SW_Count = 0
        O3MW_Count = 0
        O4SW_Count = 0
        O4MW_Count = 0
        O5SW_Count = 0
        O5MW_Count = 0
        O6SW_Count = 0
        O6MW_Count = 0

        WFSW_Count = 0
        WFMW_Count = 0

        JGDW_Count = 0
        JGMW_Count = 0

        UMPW_Count = 0
        KSPW_Count = 0
        CHPW_Count = 0
        BRPW_Count = 0
        BNPW_Count = 0
        RCPW_Count = 0

        RAQW_Count = 0
        SEQW_Count = 0

        UMFW_Count = 0
        UMOW_Count = 0
        KSFW_Count = 0
        KSOW_Count = 0
        CHFW_Count = 0
        CHOW_Count = 0
        BRFW_Count = 0
        BROW_Count = 0
        BNFW_Count = 0
        BNOW_Count = 0
        RCFW_Count = 0
        RCOW_Count = 0

        RALW_Count = 0
        RAKW_Count = 0
        RAOW_Count = 0

        SELW_Count = 0
        SEKW_Count = 0
        SEOW_Count = 0

        HNFW_Count = 0
        HNMW_Count = 0
        SKFW_Count = 0
        SKMW_Count = 0
        BTFW_Count = 0
        HCEW_Count = 0
        HCWW_Count = 0
        HCMW_Count = 0
        YSNW_Count = 0
        YSMW_Count = 0

        CKFW_Count = 0
        CKCW_Count = 0
        CKMW_Count = 0
        HSFW_Count = 0

        HYFW_Count = 0
        HYOW_Count = 0
        CSFW_Count = 0

        DMSW_Count = 0
        TMSW_Count = 0

        RAVM_Count = 0
        RAMM_Count = 0

        SEVM_Count = 0
        SEMM_Count = 0

        HRVM_Count = 0
        HRMM_Count = 0

        H1VM_Count = 0
        H1MM_Count = 0
        H6VM_Count = 0
        H6MM_Count = 0

        O1VM_Count = 0
        O1MM_Count = 0
        O2VM_Count = 0
        O2MM_Count = 0
        O3VM_Count = 0
        O3MM_Count = 0
        O4VM_Count = 0
        O4MM_Count = 0
        O5VM_Count = 0
        O5MM_Count = 0
        O6VM_Count = 0
        O6MM_Count = 0

        WFVM_Count = 0
        WFMM_Count = 0

        JGVM_Count = 0
        JGMM_Count = 0

        UMXM_Count = 0
        KSXM_Count = 0
        CHXM_Count = 0
        BRXM_Count = 0
        BNXM_Count = 0
        RCXM_Count = 0

        HNVM_Count = 0
        HNMM_Count = 0
        SKVM_Count = 0
        SKMM_Count = 0
        BTXM_Count = 0
        HCVM_Count = 0
        HCMM_Count = 0
        YSYM_Count = 0
        YSMM_Count = 0
        CKVM_Count = 0
        CKMM_Count = 0
        HYXM_Count = 0

        HSXM_Count = 0

        CSXM_Count = 0

        DMVM_Count = 0

        TMVM_Count = 0

    End Sub

    ''' <summary>
    ''' Restores the stored settings, builds the row tables and captions, then draws the empty grid.
    ''' FormLoaded is set only after every list exists, which keeps RadioButton4_CheckedChanged from
    ''' rebuilding the grid halfway through.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sb1 As StatusBarPanel
        Dim sb2 As StatusBarPanel

        ' Stored values are read with defaults, so a first run gets notepad.exe, full read off,
        ' CheckBox2 on, a normal window, and captions shown.
        editerPath = GetSetting("SD000001", "StartUp", "Editer", "notepad.exe")

        If GetSetting("SD000001", "StartUp", "FullRead", "0") = "0" Then
            CheckBox1.Checked = False
        Else
            CheckBox1.Checked = True
        End If

        If GetSetting("SD000001", "StartUp", "FileYMD", "1") = "0" Then
            CheckBox2.Checked = False
        Else
            CheckBox2.Checked = True
        End If

        If GetSetting("SD000001", "StartUp", "WindowState", "0") = "1" Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        End If

        ' Changing RadioButton4 here raises its CheckedChanged handler. FormLoaded is still False
        ' at this point, so that handler only updates TitleFlag.
        If GetSetting("SD000001", "StartUp", "TitleFlag", "1") = "1" Then
            TitleFlag = True
            RadioButton4.Checked = False
            RadioButton5.Checked = True
        Else
            TitleFlag = False
            RadioButton4.Checked = True
            RadioButton5.Checked = False
        End If

        ' Created here rather than at declaration. Anything that reads these lists must run after
        ' Load, which the FormLoaded guard and MenuFlag ensure for the event handlers.
        tempCol = New Collection()

        FileAL = New ArrayList()
        SetFileAL = New ArrayList()

        ' 80 is only the initial capacity; the lists grow as rows are added.
        LowAL = New ArrayList(80)
        SetAL = New ArrayList(80)

        LowNewAL = New ArrayList(80)
        SetNewAL = New ArrayList(80)

        DisplayNewAL = New ArrayList()
        DisplayAL = New ArrayList()
        CategoryAL = New ArrayList()
        TitleAL = New ArrayList()

        CancelFlag = False
        MenuFlag = False

        ' Panel 0, the first one added here, is the one whose Text the fetch and read code
        ' updates. The second takes 70% of the bar's width at load time.
        sb1 = New StatusBarPanel
        sb2 = New StatusBarPanel

        sb1.BorderStyle = StatusBarPanelBorderStyle.Sunken
        sb1.Text = "Ready..."
        ' 残りの幅にするよう設定
        sb1.AutoSize = StatusBarPanelAutoSize.Spring

        sb2.BorderStyle = StatusBarPanelBorderStyle.Sunken
        ' The width is a Double product converted to Integer on assignment, so a 600-pixel bar
        ' gives 420.
        sb2.Width = Me.StatusBar1.Width * 0.7 ' 全体の70%にしてみる

        Me.StatusBar1.Panels.Add(sb1)
        Me.StatusBar1.Panels.Add(sb2)

        ProgressBar1.Visible = False
        ProgressBar1.Maximum = 100
        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0

        ' Row definitions, four adds per row in the order LowAL, SetAL, LowNewAL, SetNewAL. "xxxx"
        ' marks a list with no code for that row. Row order must match CategoryAL and TitleAL
        ' below, since ListView_Init pairs them by index.
        LowAL.Add("TKTW")
        SetAL.Add("xxxx")
        LowNewAL.Add("TKTW")
        SetNewAL.Add("xxxx")

        LowAL.Add("TKHW")
        SetAL.Add("xxxx")
        LowNewAL.Add("TKHW")
        SetNewAL.Add("xxxx")

        LowAL.Add("TKMW")
        SetAL.Add("xxxx")
        LowNewAL.Add("TKMW")
        SetNewAL.Add("xxxx")

        ' Rows with a code only in the pre-cutoff lists: files of this code below JarisYMD show
        ' here. The matching post-cutoff row follows later with the same code in LowNewAL.
        LowAL.Add("UMTW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("CHTW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("BRTW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("BNTW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("RCTW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("RAUW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("SEUW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        ' Post-cutoff counterparts of the rows above. The same codes appear only in LowNewAL, so
        ' later files of these codes land in separate rows.
        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("UMTW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("CHTW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("BRTW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("BNTW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("RCTW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("RAUW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("SEUW")
        SetNewAL.Add("xxxx")


        '"-------------------------
        LowAL.Add("RAGW")
        SetAL.Add("xxxx")
        LowNewAL.Add("RAGW")
        SetNewAL.Add("xxxx")

        LowAL.Add("RAPW")
        SetAL.Add("xxxx")
        LowNewAL.Add("RAPW")
        SetNewAL.Add("xxxx")

        LowAL.Add("RADW")
        SetAL.Add("xxxx")
        LowNewAL.Add("RADW")
        SetNewAL.Add("xxxx")

        LowAL.Add("RABW")
        SetAL.Add("xxxx")
        LowNewAL.Add("RABW")
        SetNewAL.Add("xxxx")

        ' Rows with a code in both SetAL and LowAL tie an M-type file code to its W-type partner
        ' in one row. SetFileAL marks use the first, FileAL marks the second.
        LowAL.Add("RASW")
        SetAL.Add("RAVM")
        LowNewAL.Add("RASW")
        SetNewAL.Add("RAVM")


        LowAL.Add("RAMW")
        SetAL.Add("RAMM")
        LowNewAL.Add("RAMW")
        SetNewAL.Add("RAMM")


        LowAL.Add("SEGW")
        SetAL.Add("xxxx")
        LowNewAL.Add("SEGW")
        SetNewAL.Add("xxxx")

        LowAL.Add("SEPW")
        SetAL.Add("xxxx")
        LowNewAL.Add("SEPW")
        SetNewAL.Add("xxxx")

        LowAL.Add("SEDW")
        SetAL.Add("xxxx")
        LowNewAL.Add("SEDW")
        SetNewAL.Add("xxxx")

        LowAL.Add("SEBW")
        SetAL.Add("xxxx")
        LowNewAL.Add("SEBW")
        SetNewAL.Add("xxxx")

        LowAL.Add("SESW")
        SetAL.Add("SEVM")
        LowNewAL.Add("SESW")
        SetNewAL.Add("SEVM")

        LowAL.Add("SEMW")
        SetAL.Add("SEMM")
        LowNewAL.Add("SEMW")
        SetNewAL.Add("SEMM")

        LowAL.Add("HRSW")
        SetAL.Add("HRVM")
        LowNewAL.Add("HRSW")
        SetNewAL.Add("HRVM")

        LowAL.Add("HRMW")
        SetAL.Add("HRMM")
        LowNewAL.Add("HRMW")
        SetNewAL.Add("HRMM")

        '*-------------------

        LowAL.Add("H1SW")
        SetAL.Add("H1VM")
        LowNewAL.Add("H1SW")
        SetNewAL.Add("H1VM")

        LowAL.Add("H1MW")
        SetAL.Add("H1MM")
        LowNewAL.Add("H1MW")
        SetNewAL.Add("H1MM")

        LowAL.Add("H6SW")
        SetAL.Add("H6VM")
        LowNewAL.Add("H6SW")
        SetNewAL.Add("H6VM")
        LowAL.Add("H6MW")
        SetAL.Add("H6MM")
        LowNewAL.Add("H6MW")
        SetNewAL.Add("H6MM")


        LowAL.Add("O1SW")
        SetAL.Add("O1VM")
        LowNewAL.Add("O1SW")
        SetNewAL.Add("O1VM")
        LowAL.Add("O1MW")
        SetAL.Add("O1MM")
        LowNewAL.Add("O1MW")
        SetNewAL.Add("O1MM")

        LowAL.Add("O2SW")
        SetAL.Add("O2VM")
        LowNewAL.Add("O2SW")
        SetNewAL.Add("O2VM")
        LowAL.Add("O2MW")
        SetAL.Add("O2MM")
        LowNewAL.Add("O2MW")
        SetNewAL.Add("O2MM")

        LowAL.Add("O3SW")
        SetAL.Add("O3VM")
        LowNewAL.Add("O3SW")
        SetNewAL.Add("O3VM")
        LowAL.Add("O3MW")
        SetAL.Add("O3MM")
        LowNewAL.Add("O3MW")
        SetNewAL.Add("O3MM")

        LowAL.Add("O4SW")
        SetAL.Add("O4VM")
        LowNewAL.Add("O4SW")
        SetNewAL.Add("O4VM")
        LowAL.Add("O4MW")
        SetAL.Add("O4MM")
        LowNewAL.Add("O4MW")
        SetNewAL.Add("O4MM")

        LowAL.Add("O5SW")
        SetAL.Add("O5VM")
        LowNewAL.Add("O5SW")
        SetNewAL.Add("O5VM")
        LowAL.Add("O5MW")
        SetAL.Add("O5MM")
        LowNewAL.Add("O5MW")
        SetNewAL.Add("O5MM")


        LowAL.Add("O6SW")
        SetAL.Add("O6VM")
        LowNewAL.Add("O6SW")
        SetNewAL.Add("O6VM")
        LowAL.Add("O6MW")
        SetAL.Add("O6MM")
        LowNewAL.Add("O6MW")
        SetNewAL.Add("O6MM")

        LowAL.Add("WFSW")
        SetAL.Add("WFVM")
        LowNewAL.Add("WFSW")
        SetNewAL.Add("WFVM")

        LowAL.Add("WFMW")
        SetAL.Add("WFMM")
        LowNewAL.Add("WFMW")
        SetNewAL.Add("WFMM")

        LowAL.Add("JGDW")
        SetAL.Add("JGVM")
        LowNewAL.Add("JGDW")
        SetNewAL.Add("JGVM")

        LowAL.Add("JGMW")
        SetAL.Add("JGMM")
        LowNewAL.Add("JGMW")
        SetNewAL.Add("JGMM")

        LowAL.Add("UMPW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("KSPW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("CHPW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("BRPW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("BNPW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("RCPW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("RAQW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("SEQW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("UMPW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("KSPW")
        SetNewAL.Add("xxxx")


        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("CHPW")
        SetNewAL.Add("xxxx")


        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("BRPW")
        SetNewAL.Add("xxxx")


        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("BNPW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("RCPW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("RAQW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("SEQW")
        SetNewAL.Add("xxxx")

        '*------------------------------------
        LowAL.Add("UMFW")
        SetAL.Add("UMXM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("UMOW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("KSFW")
        SetAL.Add("KSXM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("KSOW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("CHFW")
        SetAL.Add("CHXM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("CHOW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("BRFW")
        SetAL.Add("BRXM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("BROW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("BNFW")
        SetAL.Add("BNXM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("BNOW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("RCFW")
        SetAL.Add("RCXM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("RCOW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("RALW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("RAKW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("RAOW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("SELW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("SEKW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("SEOW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("UMFW")
        SetNewAL.Add("UMXM")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("UMOW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("KSFW")
        SetNewAL.Add("KSXM")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("KSOW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("CHFW")
        SetNewAL.Add("CHXM")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("CHOW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("BRFW")
        SetNewAL.Add("BRXM")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("BROW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("BNFW")
        SetNewAL.Add("BNXM")
        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("BNOW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("RCFW")
        SetNewAL.Add("RCXM")
        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("RCOW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("RALW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("RAKW")
        SetNewAL.Add("xxxx")
        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("RAOW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("SELW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("SEKW")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("SEOW")
        SetNewAL.Add("xxxx")

        LowAL.Add("HNFW")
        SetAL.Add("HNVM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("HNMW")
        SetAL.Add("HNMM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("SKFW")
        SetAL.Add("SKVM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("SKMW")
        SetAL.Add("SKMM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("BTFW")
        SetAL.Add("BTXM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")


        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("HNFW")
        SetNewAL.Add("HNVM")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("HNMW")
        SetNewAL.Add("HNMM")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("SKFW")
        SetNewAL.Add("SKVM")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("SKMW")
        SetNewAL.Add("SKMM")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("BTFW")
        SetNewAL.Add("BTXM")

        LowAL.Add("HCEW")
        SetAL.Add("HCVM")
        LowNewAL.Add("HCEW")
        SetNewAL.Add("HCVM")
        LowAL.Add("HCWW")
        SetAL.Add("xxxx")
        LowNewAL.Add("HCWW")
        SetNewAL.Add("xxxx")
        LowAL.Add("HCMW")
        SetAL.Add("HCMM")
        LowNewAL.Add("HCMW")
        SetNewAL.Add("HCMM")


        ' These rows carry codes that Data_Statistic has no Case for. Their files are still keyed
        ' and marked in the grid but add to no counter.
        LowAL.Add("WCEW")
        SetAL.Add("WCVM")
        LowNewAL.Add("WCEW")
        SetNewAL.Add("WCVM")
        LowAL.Add("WCWW")
        SetAL.Add("xxxx")
        LowNewAL.Add("WCWW")
        SetNewAL.Add("xxxx")
        LowAL.Add("WCMW")
        SetAL.Add("WCMM")
        LowNewAL.Add("WCMW")
        SetNewAL.Add("WCMM")


        LowAL.Add("YSNW")
        SetAL.Add("YSYM")
        LowNewAL.Add("YSNW")
        SetNewAL.Add("YSYM")
        LowAL.Add("YSMW")
        SetAL.Add("YSMM")
        LowNewAL.Add("YSMW")
        SetNewAL.Add("YSMM")


        LowAL.Add("CKFW")
        SetAL.Add("CKVM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")
        LowAL.Add("CKCW")
        SetAL.Add("xxxx")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")
        LowAL.Add("CKMW")
        SetAL.Add("CKMM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("CKFW")
        SetNewAL.Add("CKVM")
        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("CKCW")
        SetNewAL.Add("xxxx")
        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("CKMW")
        SetNewAL.Add("CKMM")

        LowAL.Add("HSFW")
        SetAL.Add("HSXM")
        LowNewAL.Add("xxxx")
        SetNewAL.Add("xxxx")

        LowAL.Add("xxxx")
        SetAL.Add("xxxx")
        LowNewAL.Add("HSFW")
        SetNewAL.Add("HSXM")



        LowAL.Add("HYFW")
        SetAL.Add("HYXM")
        LowNewAL.Add("HYFW")
        SetNewAL.Add("HYXM")

        LowAL.Add("HYOW")
        SetAL.Add("xxxx")
        LowNewAL.Add("HYOW")
        SetNewAL.Add("xxxx")

        LowAL.Add("CSFW")
        SetAL.Add("CSXM")
        LowNewAL.Add("CSFW")
        SetNewAL.Add("CSXM")

        LowAL.Add("DMSW")
        SetAL.Add("DMVM")
        LowNewAL.Add("DMSW")
        SetNewAL.Add("DMVM")
        LowAL.Add("TMSW")
        SetAL.Add("TMVM")
        LowNewAL.Add("TMSW")
        SetNewAL.Add("TMVM")


        '*//////////////

        CategoryAL.Add("TOKU")
        TitleAL.Add("特別登録馬")
        CategoryAL.Add("TOKU")
        TitleAL.Add("特別登録馬(ﾊﾝﾃﾞ)")
        CategoryAL.Add("TOKU")
        TitleAL.Add("特別登録馬(修正)")

        CategoryAL.Add("TCOV")
        TitleAL.Add("競走馬(特別登録分)")
        CategoryAL.Add("TCOV")
        TitleAL.Add("調教師(特別登録分)")
        CategoryAL.Add("TCOV")
        TitleAL.Add("生産者(特別登録分)")
        CategoryAL.Add("TCOV")
        TitleAL.Add("馬主(特別登録分)")
        CategoryAL.Add("TCOV")
        TitleAL.Add("レコード(特別レース分)")

        CategoryAL.Add("TCOV")
        TitleAL.Add("レース詳細(特別登録過去走分)")
        CategoryAL.Add("TCOV")
        TitleAL.Add("馬毎レース(特別登録過去走分)")

        ' The TCVN, RCVN, DIFN, BLDN, SNPN and HOSN captions line up with the post-cutoff
        ' duplicate rows above. A change in one must be matched in the LowAL/SetAL block at the
        ' same position.
        CategoryAL.Add("TCVN")
        TitleAL.Add("競走馬(特別登録分)")
        CategoryAL.Add("TCVN")
        TitleAL.Add("調教師(特別登録分)")
        CategoryAL.Add("TCVN")
        TitleAL.Add("生産者(特別登録分)")
        CategoryAL.Add("TCVN")
        TitleAL.Add("馬主(特別登録分)")
        CategoryAL.Add("TCVN")
        TitleAL.Add("レコード(特別レース分)")

        CategoryAL.Add("TCVN")
        TitleAL.Add("レース詳細(特別登録過去走分)")
        CategoryAL.Add("TCVN")
        TitleAL.Add("馬毎レース(特別登録過去走分)")

        '*出走馬分--------------------
        CategoryAL.Add("RACE")
        TitleAL.Add("レース詳細(G1分)")
        CategoryAL.Add("RACE")
        TitleAL.Add("レース詳細(出走馬名表)")
        CategoryAL.Add("RACE")
        TitleAL.Add("レース詳細(翌日出馬表)")
        CategoryAL.Add("RACE")
        TitleAL.Add("レース詳細(前売分)")
        CategoryAL.Add("RACE")
        TitleAL.Add("レース詳細(成績)")
        CategoryAL.Add("RACE")
        TitleAL.Add("レース詳細(修正)")

        '*-------------------------
        CategoryAL.Add("RACE")
        TitleAL.Add("馬毎レース(G1分)")
        CategoryAL.Add("RACE")
        TitleAL.Add("馬毎レース(出走馬名表)")
        CategoryAL.Add("RACE")
        TitleAL.Add("馬毎レース(翌日出馬表)")
        CategoryAL.Add("RACE")
        TitleAL.Add("馬毎レース(前売分)")
        CategoryAL.Add("RACE")
        TitleAL.Add("馬毎レース(成績)")
        CategoryAL.Add("RACE")
        TitleAL.Add("馬毎レース(修正)")

        '*---------------------------------------------
        CategoryAL.Add("RACE")
        TitleAL.Add("払戻(成績)")
        CategoryAL.Add("RACE")
        TitleAL.Add("払戻(修正)")
        CategoryAL.Add("RACE")
        TitleAL.Add("票数(成績)")
        CategoryAL.Add("RACE")
        TitleAL.Add("票数(修正)")

        CategoryAL.Add("RACE")
        TitleAL.Add("票数(成績３連単)")
        CategoryAL.Add("RACE")
        TitleAL.Add("票数(修正３連単)")

        '*---------------------------------------------------
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(成績単複枠)")

        '*'-------------------------------------------'
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(修正単複枠)")
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(成績馬連)")
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(修正馬連)")
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(成績ワイド)")
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(修正ワイド)")
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(成績馬単)")
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(修正馬単)")
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(成績３連複)")
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(修正３連複)")
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(成績３連単)")
        CategoryAL.Add("RACE")
        TitleAL.Add("オッズ(修正３連単)")

        '*-------------------------------------------'
        CategoryAL.Add("RACE")
        TitleAL.Add("重勝式")
        CategoryAL.Add("RACE")
        TitleAL.Add("重勝式(修正)")

        '*-------------------------------------------'
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("競走馬除外情報")
        '速報系
        CategoryAL.Add("RACE")
        TitleAL.Add("競走馬除外情報(修正)")

        '*-----------------------'
        CategoryAL.Add("RCOV")
        TitleAL.Add("競走馬(出走馬分)")
        CategoryAL.Add("RCOV")
        TitleAL.Add("騎手(出走馬分)")
        CategoryAL.Add("RCOV")
        TitleAL.Add("調教師(出走馬分)")
        CategoryAL.Add("RCOV")
        TitleAL.Add("生産者(出走馬分)")
        CategoryAL.Add("RCOV")
        TitleAL.Add("馬主(出走馬分)")
        CategoryAL.Add("RCOV")
        TitleAL.Add("レコード(出走馬名表分)")
        CategoryAL.Add("RCOV")
        TitleAL.Add("レース詳細(出走馬全走分)")
        CategoryAL.Add("RCOV")
        TitleAL.Add("馬毎レース(出走馬全走分)")

        CategoryAL.Add("RCVN")
        TitleAL.Add("競走馬(出走馬分)")
        CategoryAL.Add("RCVN")
        TitleAL.Add("騎手(出走馬分)")
        CategoryAL.Add("RCVN")
        TitleAL.Add("調教師(出走馬分)")
        CategoryAL.Add("RCVN")
        TitleAL.Add("生産者(出走馬分)")
        CategoryAL.Add("RCVN")
        TitleAL.Add("馬主(出走馬分)")
        CategoryAL.Add("RCVN")
        TitleAL.Add("レコード(出走馬名表分)")
        CategoryAL.Add("RCVN")
        TitleAL.Add("レース詳細(出走馬全走分)")
        CategoryAL.Add("RCVN")
        TitleAL.Add("馬毎レース(出走馬全走分)")
        '*-----------------------
        '*速報系
        CategoryAL.Add("DIFF")
        TitleAL.Add("競走馬(差分)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("競走馬(修正)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("騎手(差分)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("騎手(修正)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("調教師(差分)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("調教師(修正)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("生産者(差分)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("生産者(修正)")

        '*-----------------------
        '*速報系
        CategoryAL.Add("DIFF")
        TitleAL.Add("馬主(差分)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("馬主(修正)")

        '*-----------------------
        '*速報系
        CategoryAL.Add("DIFF")
        TitleAL.Add("レコード(差分)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("レコード(修正)")

        '*速報系
        CategoryAL.Add("DIFF")
        TitleAL.Add("レース詳細(地方)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("レース詳細(海外)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("レース詳細(修正)")

        CategoryAL.Add("DIFF")
        TitleAL.Add("馬毎レース(地方)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("馬毎レース(海外)")
        CategoryAL.Add("DIFF")
        TitleAL.Add("馬毎レース(修正)")

        CategoryAL.Add("DIFN")
        TitleAL.Add("競走馬(差分)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("競走馬(修正)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("騎手(差分)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("騎手(修正)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("調教師(差分)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("調教師(修正)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("生産者(差分)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("生産者(修正)")

        '*-----------------------
        '*速報系
        CategoryAL.Add("DIFN")
        TitleAL.Add("馬主(差分)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("馬主(修正)")

        '*-----------------------
        '*速報系
        CategoryAL.Add("DIFN")
        TitleAL.Add("レコード(差分)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("レコード(修正)")

        '*速報系
        CategoryAL.Add("DIFN")
        TitleAL.Add("レース詳細(地方)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("レース詳細(海外)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("レース詳細(修正)")

        CategoryAL.Add("DIFN")
        TitleAL.Add("馬毎レース(地方)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("馬毎レース(海外)")
        CategoryAL.Add("DIFN")
        TitleAL.Add("馬毎レース(修正)")

        '*-----------------------
        '*速報系
        CategoryAL.Add("BLOD")
        TitleAL.Add("繁殖馬(差分)")
        CategoryAL.Add("BLOD")
        TitleAL.Add("繁殖馬(修正)")
        '*速報系
        CategoryAL.Add("BLOD")
        TitleAL.Add("産駒(差分)")
        CategoryAL.Add("BLOD")
        TitleAL.Add("産駒(修正)")
        '*速報系
        CategoryAL.Add("BLOD")
        TitleAL.Add("系統(差分)")
        '*速報系
        CategoryAL.Add("BLDN")
        TitleAL.Add("繁殖馬(差分)")
        CategoryAL.Add("BLDN")
        TitleAL.Add("繁殖馬(修正)")
        '*速報系
        CategoryAL.Add("BLDN")
        TitleAL.Add("産駒(差分)")
        CategoryAL.Add("BLDN")
        TitleAL.Add("産駒(修正)")
        '*速報系
        CategoryAL.Add("BLDN")
        TitleAL.Add("系統(差分)")

        '*単体登録-------------------
        CategoryAL.Add("SLOP")
        TitleAL.Add("坂路調教(美浦)")
        CategoryAL.Add("SLOP")
        TitleAL.Add("坂路調教(栗東)")
        '速報系
        CategoryAL.Add("SLOP")
        TitleAL.Add("坂路調教(修正)")
        '*-----------------------
        CategoryAL.Add("WOOD")
        TitleAL.Add("ウッドチップ調教(美浦)")
        CategoryAL.Add("WOOD")
        TitleAL.Add("ウッドチップ調教(栗東)")
        '速報系
        CategoryAL.Add("WOOD")
        TitleAL.Add("ウッドチップ調教(修正)")
        '*-----------------------'
        CategoryAL.Add("YSCH")
        TitleAL.Add("開催スケジュール")
        '速報系
        CategoryAL.Add("YSCH")
        TitleAL.Add("開催スケジュール(修正)")
        '*-----------------------
        '*速報系
        CategoryAL.Add("SNAP")
        TitleAL.Add("出走別マスタ情報(差分)")
        CategoryAL.Add("SNAP")
        TitleAL.Add("出走別マスタ情報(変更分)")
        '速報系
        CategoryAL.Add("SNAP")
        TitleAL.Add("出走別マスタ情報(修正)")

        CategoryAL.Add("SNPN")
        TitleAL.Add("出走別マスタ情報(差分)")
        CategoryAL.Add("SNPN")
        TitleAL.Add("出走別マスタ情報(変更分)")
        '速報系
        CategoryAL.Add("SNPN")
        TitleAL.Add("出走別マスタ情報(修正)")


        '*-----------------------
        '*速報系
        CategoryAL.Add("HOSE")
        TitleAL.Add("競走馬市場取引価格(差分)")

        CategoryAL.Add("HOSN")
        TitleAL.Add("競走馬市場取引価格(差分)")

        '*-----------------------'
        CategoryAL.Add("HOYU")
        TitleAL.Add("馬名由来情報(差分)")
        '速報系
        CategoryAL.Add("HOYU")
        TitleAL.Add("馬名由来情報(修正)")

        '*----------------
        CategoryAL.Add("COMM")
        TitleAL.Add("コース情報(差分)")
        '=--------------------------
        CategoryAL.Add("MING")
        TitleAL.Add("タイム型マイニング")
        CategoryAL.Add("MING")
        TitleAL.Add("対戦型マイニング")

        ' FormLoaded is set before ListView_Init so later radio changes may rebuild the grid.
        ' Every list is populated by this point.
        FormLoaded = True
        ListView_Init()


    End Sub

    ''' <summary>
    ''' Builds the two fixed columns and one row per CategoryAL entry. Button2_Click appends the
    ''' month and day columns to the right of these, starting at sub-item index 2.
    ''' </summary>
    Private Sub ListView_Init()
        Dim grayback As Boolean = False
        Dim i As Integer
        ' Sentinel that differs from every category, so the first row always toggles the band.
        Dim wk1 As String = "XXXX"

        ListView1.Columns.Add("ｶﾃｺﾞﾘｰ", 60, HorizontalAlignment.Center)

        ' Wide captions need 180 pixels; the code pairs shown otherwise fit in 80.
        If TitleFlag = True Then
            ListView1.Columns.Add("ﾃﾞｰﾀ種別", 180, HorizontalAlignment.Left)
        Else
            ListView1.Columns.Add("ﾃﾞｰﾀ種別", 80, HorizontalAlignment.Left)
        End If
        ListView1.View = View.Details
        ListView1.GridLines = True

        For i = 0 To CategoryAL.Count - 1

            ' The band flips at each category change, so consecutive categories alternate. TOKU
            ' rows start yellow (False to True), TCOV rows are plain, TCVN rows are yellow again.
            If wk1 <> CategoryAL(i) Then
                wk1 = CategoryAL(i)
                grayback = Not grayback
            End If

            ' Row i is added at index i. Items(i) and the index-aligned lists stay in step only
            ' because the grid was cleared first.
            ListView1.Items.Add(CategoryAL(i))

            If TitleFlag = True Then
                ListView1.Items(i).SubItems.Add(TitleAL(i))
            Else
                ' Code mode shows e.g. "RASW/RAVM". It reads LowAL(i) and SetAL(i), so those lists
                ' need at least as many entries as CategoryAL.
                ListView1.Items(i).SubItems.Add(LowAL(i) + "/" + SetAL(i))
            End If


            If grayback = True Then
                ListView1.Items(i).BackColor = Color.Yellow
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Only sets the flag. The read loop in Button2_Click notices it on its next pass after
    ''' DoEvents.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        CancelFlag = True
    End Sub
    Private Sub MonthCalendar1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' Turns the picked day into ComboBox2's fourteen-digit form: year, zero-padded month and
        ' day, then six zeros. For example, day 7 of month 3 gives "...0307000000".
        ComboBox2.Text = e.Start.Year & CStr(e.Start.Month).PadLeft(2, "0"c) & CStr(e.Start.Day).PadLeft(2, "0"c) & "000000"
    End Sub


    ''' <summary>
    ''' On right-click after a fetch, gathers the files belonging to the clicked row and offers them
    ''' as a context menu. File names are rebuilt from the sort keys in their original order, code
    ''' first.
    ''' </summary>
    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseUp

        Dim mousePos As New Point(e.X, e.Y)

        Dim ixj As Integer
        Dim whCode As String
        Dim wlCode As String
        Dim wsCode As String
        Dim wnCode As String

        ' GetItemAt returns Nothing when the click misses every row. That case exits before any
        ' list indexing.
        SelectedItem = ListView1.GetItemAt(e.X, e.Y)

        If MenuFlag = True And e.Button = MouseButtons.Right Then

            If SelectedItem Is Nothing Then
                Return
            End If
            ' The row index selects all four codes at once, relying on the lists being aligned
            ' with ListView1 rows.
            whCode = SetAL(ListView1.Items.IndexOf(SelectedItem))
            wlCode = LowAL(ListView1.Items.IndexOf(SelectedItem))

            wsCode = SetNewAL(ListView1.Items.IndexOf(SelectedItem))
            wnCode = LowNewAL(ListView1.Items.IndexOf(SelectedItem))

            ' Both lists are rebuilt on every right-click, so the menu and MenuItem1_Click always
            ' see the latest row's files.
            DisplayAL.Clear()
            DisplayNewAL.Clear()
            If SetFileAL.Count > 0 Then
                For ixj = 0 To SetFileAL.Count - 1
                    ' Codes that differ mean the row is one-sided. SetAL "xxxx" marks a
                    ' post-cutoff row that takes files at or above JarisYMD; SetNewAL "xxxx" marks
                    ' a pre-cutoff row that takes files below it. Equal codes take every matching
                    ' file regardless of the cutoff.
                    If whCode <> wsCode Then
                        If whCode = "xxxx" And Mid(SetFileAL(ixj), 9, 4) = wsCode Then
                            If Val(Mid(SetFileAL(ixj), 13, 8)) >= JarisYMD Then
                                ' Rebuilds the file name from a SetFileAL key: the code at 9-12,
                                ' the eight-digit field at 1-8, the fourteen-digit field at 13-26,
                                ' plus ".jvd".
                                DisplayNewAL.Add(Mid(SetFileAL(ixj), 9, 4) & Mid(SetFileAL(ixj), 1, 8) & Mid(SetFileAL(ixj), 13, 14) & ".jvd")
                            End If
                        ElseIf wsCode = "xxxx" And Mid(SetFileAL(ixj), 9, 4) = whCode Then
                            ' Pre-cutoff rows only list files whose fourteen-digit field starts
                            ' below JarisYMD, matching the grid's own split.
                            If Val(Mid(SetFileAL(ixj), 13, 8)) < JarisYMD Then
                                DisplayAL.Add(Mid(SetFileAL(ixj), 9, 4) & Mid(SetFileAL(ixj), 1, 8) & Mid(SetFileAL(ixj), 13, 14) & ".jvd")
                            End If
                        End If
                    Else

                        ' Rows with the same code on both sides list every file of that code. Rows
                        ' with "xxxx" on both sides list a file only if its code is "xxxx".
                        If Mid(SetFileAL(ixj), 9, 4) = whCode Then
                            DisplayAL.Add(Mid(SetFileAL(ixj), 9, 4) & Mid(SetFileAL(ixj), 1, 8) & Mid(SetFileAL(ixj), 13, 14) & ".jvd")
                        End If
                    End If
                Next ixj
            End If

            If FileAL.Count > 0 Then
                For ixj = 0 To FileAL.Count - 1
                    ' The same selection over FileAL, using the W-type codes from LowAL and
                    ' LowNewAL and key characters 15-18 as the code.
                    If wlCode <> wnCode Then
                        If wlCode = "xxxx" And Mid(FileAL(ixj), 15, 4) = wnCode Then
                            If Val(Mid(FileAL(ixj), 1, 8)) >= JarisYMD Then
                                ' FileAL keys rebuild as characters 15-26 (code and eight-digit
                                ' field) followed by characters 1-14 (the fourteen-digit field),
                                ' plus ".jvd".
                                DisplayNewAL.Add(Mid(FileAL(ixj), 15, 12) & Mid(FileAL(ixj), 1, 14) & ".jvd")
                            End If
                        ElseIf wnCode = "xxxx" And Mid(FileAL(ixj), 15, 4) = wlCode Then
                            If Val(Mid(FileAL(ixj), 1, 8)) < JarisYMD Then
                                DisplayAL.Add(Mid(FileAL(ixj), 15, 12) & Mid(FileAL(ixj), 1, 14) & ".jvd")
                            End If

                        End If

                    Else
                        If Mid(FileAL(ixj), 15, 4) = wlCode Then
                            DisplayAL.Add(Mid(FileAL(ixj), 15, 12) & Mid(FileAL(ixj), 1, 14) & ".jvd")
                        End If
                    End If
                Next ixj
            End If

            ' Menu layout: index 0 opens the list window, index 1 is a separator, and file names
            ' start at index 2. MenuItem1_Click relies on index 0 meaning the list window.
            ContextMenu1.MenuItems.Clear()
            ContextMenu1.MenuItems.Add("データを表示", AddressOf MenuItem1_Click)

            ContextMenu1.MenuItems.Add("-")
            ' DisplayAL takes precedence, so when a row matched files in both lists only the
            ' pre-cutoff ones are offered.
            If DisplayAL.Count > 0 Then
                For ixj = 0 To DisplayAL.Count - 1
                    ContextMenu1.MenuItems.Add(DisplayAL(ixj), AddressOf MenuItem1_Click)
                Next ixj
            ElseIf DisplayNewAL.Count > 0 Then
                For ixj = 0 To DisplayNewAL.Count - 1
                    ContextMenu1.MenuItems.Add(DisplayNewAL(ixj), AddressOf MenuItem1_Click)
                Next ixj
            End If
            ' Shown at the click point, in ListView1 coordinates.
            ContextMenu1.Show(ListView1, mousePos)


        End If

    End Sub

    ''' <summary>
    ''' Index 0 opens Form3 with the current file list. Any other item reopens its file's data,
    ''' copies that file's records into a new temporary file, and opens it in the configured editor.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim fe As MenuItem = CType(sender, MenuItem)
        Dim vfile As String
        Dim jikaiymd As String
        Dim option1 As Integer
        Dim readcount As Integer
        Dim downloadcount As Integer
        Dim teikyotime As String
        Dim form3 As Form3
        Dim JVRC As Long
        Dim lastfiletimestamp As String
        Dim writer As StreamWriter
        Dim buff As String
        Dim buffsize As Integer
        Dim filename As String
        Dim writeFlag As Boolean
        Dim cnt As Integer
        Dim ixj As Integer
        Dim temporaryFilePath As String

        If fe.Index = 0 Then
            form3 = New Form3()
            ' Form3 receives the same list the menu showed, DisplayAL first, plus the shared
            ' control.
            If DisplayAL.Count > 0 Then
                For ixj = 0 To DisplayAL.Count - 1

                    form3.ListBox1.Items.Add(DisplayAL(ixj))
                Next ixj
            ElseIf DisplayNewAL.Count > 0 Then
                For ixj = 0 To DisplayNewAL.Count - 1
                    form3.ListBox1.Items.Add(DisplayNewAL(ixj))
                Next ixj
            End If
            form3.JVLink = AxJVLink1
            form3.Show()
        Else
            Me.Cursor = Cursors.WaitCursor

            ' With neither list filled there is nothing to extract. The jump to dataerr skips
            ' JVOpen and JVClose entirely.
            If DisplayAL.Count = 0 And DisplayNewAL.Count = 0 Then
                MsgBox("データがありません。")
                GoTo dataerr
            End If

            ' The menu text is a rebuilt file name: code at 1-4, eight-digit field at 5-12,
            ' fourteen-digit field from 13.
            vfile = fe.Text

            ' The fourteen-digit field minus one is passed as JVOpen's second argument, e.g.
            ' ...120001 becomes ...120000. CLng throws if those characters are not numeric.
            jikaiymd = CLng(Mid(vfile, 13, 14)) - 1

            ' The file's own four-character code is passed as JVOpen's first argument, with option
            ' 0.
            teikyotime = Mid(vfile, 1, 4)
            option1 = 0
            JVRC = AxJVLink1.JVOpen(teikyotime, jikaiymd, option1, readcount, downloadcount, lastfiletimestamp)


            If JVRC < 0 Then
                MsgBox("JVOpenエラー。" & "RC=" & JVRC)
                GoTo JVClose
            End If

            If readcount = 0 Then
                MsgBox("該当するデータがありません。")
                GoTo JVClose
            End If


            ' GetTempFileName creates an empty file. It is recorded in tempCol at once, so it is
            ' deleted at close even if nothing gets written to it.
            temporaryFilePath = System.IO.Path.GetTempFileName()
            tempCol.Add(temporaryFilePath)
            writer = Nothing
            Try
                ' Records are written using code page 932, overwriting the new temp file rather
                ' than appending.
                writer = New StreamWriter(temporaryFilePath, False, System.Text.Encoding.GetEncoding(932))
                buffsize = 150000
                writeFlag = False
                cnt = 0

                buff = New String(vbNullChar, buffsize)

                If readcount <= 0 Then
                    GoTo JVClose
                End If


                ' Unlike the fetch loop, this one has no cancel check. It ends on a 0 return, an
                ' error, or the end of the first file that produced output.
                Do While (True)
                    Application.DoEvents()

                    ''*------------------------
                    JVRC = AxJVLink1.JVRead(buff, buffsize, filename)

                    Select Case JVRC
                        Case Is > 0
                            ' Only records whose reported file name equals the menu text are
                            ' written. Records from other files are read and dropped.
                            If filename = vfile Then
                                writer.Write(buff)
                                writeFlag = True
                            End If
                        ' At a file boundary, the loop keeps reading if nothing has been written
                        ' yet. Once the matching file has been written, its end stops the loop.
                        Case -1
                            If Not writeFlag Then
                                GoTo nextread
                            End If
                            Exit Do
                        Case 0
                            Exit Do
                        Case Else
                            MsgBox("JVReadエラー。" & " RC=" & JVRC)
                            Exit Do
                    End Select
' Target of the -1 jump: execution falls straight to Loop and reads the next record.
nextread:
                Loop
            Finally
                ' The Finally block closes the writer on every exit from the Try, including the
                ' readcount jump to JVClose.
                If writer IsNot Nothing Then
                    writer.Close()
                End If
            End Try

JVClose:
            JVRC = AxJVLink1.JVClose()
            ' The path is set only once the temp file exists, so failed opens launch no editor.
            ' The file is passed as the editor's single argument.
            If temporaryFilePath IsNot Nothing Then Process.Start(editerPath, temporaryFilePath)
dataerr:
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens Form5 modally with the control, the TextBox1 text, the editor path and the same
    ''' tempCol instance. Paths Form5 adds to that collection are deleted when this form closes.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim form5 As Form5

        form5 = New Form5()
        form5.JVLink = AxJVLink1
        form5.sid = TextBox1.Text
        form5.tempCol = tempCol
        form5.editerPath = editerPath
        form5.ShowDialog()
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim i As Integer

        ' Removes every temp file recorded during the session, including any added by Form5,
        ' before the settings are saved.
        For i = 1 To tempCol.Count
            File.Delete(tempCol(i))
        Next i

        ' Each setting is saved as "1" or "0", matching the values Form1_Load tests with its
        ' defaults.
        If CheckBox1.Checked = True Then
            SaveSetting("SD000001", "StartUp", "FullRead", "1")
        Else
            SaveSetting("SD000001", "StartUp", "FullRead", "0")
        End If

        If CheckBox2.Checked = True Then
            SaveSetting("SD000001", "StartUp", "FileYMD", "1")
        Else
            SaveSetting("SD000001", "StartUp", "FileYMD", "0")
        End If

        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            SaveSetting("SD000001", "StartUp", "WindowState", "1")
        Else
            SaveSetting("SD000001", "StartUp", "WindowState", "0")
        End If


        If TitleFlag = True Then
            SaveSetting("SD000001", "StartUp", "TitleFlag", "1")
        Else
            SaveSetting("SD000001", "StartUp", "TitleFlag", "0")
        End If

    End Sub

    ''' <summary>
    ''' Fires both when RadioButton4 is checked and when checking RadioButton5 unchecks it, so
    ''' TitleFlag tracks the pair.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked Then
            TitleFlag = False
        Else
            TitleFlag = True
        End If

        ' Before load finishes, CategoryAL may not exist yet and ListView_Init would run twice.
        ' After load, rebuilding redraws the rows in the new caption mode and discards the fetched
        ' columns.
        If FormLoaded = True Then
            Display_Clear()
        End If

    End Sub
End Class
