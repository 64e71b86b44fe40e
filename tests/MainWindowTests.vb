''' <summary>The main window, Form1, on the JV-Link stand-in and its sample store.</summary>
Public Class MainWindowTests
    Private Const SID As String = "YOUR_SOFTWARE_ID"

    ''' <summary>
    ''' First throws InvalidOperationException when no header has the title, which fails the calling
    ''' test.
    ''' </summary>
    Private Shared Function Column(ByVal f As Form1, ByVal title As String) As Integer
        Return f.ListView1.Columns.Cast(Of ColumnHeader).First(Function(c) c.Text = title).Index
    End Function

    <Fact>
    Public Sub StartShowsTheTableByTheSavedSettings()
        ' Form1's Load reads these saved settings, so they are written before StartForm1; with
        ' TitleFlag 0 the first row shows a code, TKTW/xxxx, and with 1 its Japanese title.
        SaveSetting("SD000001", "StartUp", "TitleFlag", "0")
        SaveSetting("SD000001", "StartUp", "FileYMD", "0")
        Using f As Form1 = StartForm1()
            Assert.Equal(134, f.ListView1.Items.Count)
            Assert.Equal("TKTW/xxxx", f.ListView1.Items(0).SubItems(1).Text)
            Assert.Equal(Color.Yellow, f.ListView1.Items(0).BackColor)
            Assert.NotEqual(Color.Yellow, f.ListView1.Items(3).BackColor)
            Assert.False(f.CheckBox2.Checked)
        End Using
        SaveSetting("SD000001", "StartUp", "TitleFlag", "1")
        Using f As Form1 = StartForm1()
            Assert.Equal("特別登録馬", f.ListView1.Items(0).SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsButtonShowsNoMessageOnSuccess()
        Using f As Form1 = StartForm1()
            ' Answering returns the texts of the message boxes that appeared, so an empty list
            ' means the settings call showed none.
            Assert.Empty(Answering(AddressOf f.Button1.PerformClick))
        End Using
    End Sub

    <Fact>
    Public Sub FetchShowsGaugeOnceThenListsFilesAndFillsTheTable()
        SaveSetting("SD000001", "StartUp", "FullRead", "0")
        SaveSetting("SD000001", "StartUp", "FileYMD", "1")
        Using f As Form1 = StartForm1()
            Dim gauges As Integer = 0
            ' The answer handler runs on every 20 ms tick for each open form, so gauges counts
            ' ticks during which Form2 was open, not dialogs; any count above zero proves the
            ' gauge appeared.
            Assert.Empty(Fetch(f, "RACE", "20230101000000", Sub(g) If TypeOf g Is Form2 Then gauges += 1))
            Assert.True(gauges > 0)
            ' Seven sample files follow the from-time; FreshStore made the save folder empty, so
            ' all seven need downloading, and LastFileTime is the provision time of the last one.
            Assert.Equal("ReadCount = 7", f.Label5.Text)
            Assert.Equal("DownloadCount = 7", f.Label6.Text)
            Assert.Equal("LastFileTime = 20230905120000", f.Label7.Text)
            Assert.Equal("RecordCount = 7", f.Label9.Text)
            Assert.Contains("RASW2023072220230723180000.jvd ( RS=    41", f.RichTextBox1.Text)
            Dim setup As ListViewItem.ListViewSubItem = f.ListView1.Items(21).SubItems(Column(f, "2023年07月"))
            Assert.Equal("○", setup.Text)
            Assert.Equal(Color.Blue, setup.BackColor)
            Assert.Equal("○", f.ListView1.Items(21).SubItems(Column(f, "2023年09月")).Text)
            ' For RASW2023072220230723180000.jvd the mark sits under its provision day, 07月23日(日),
            ' and shows 7/22, matching the 20230722 in the name.
            Assert.Equal("●7/22", f.ListView1.Items(21).SubItems(Column(f, "07月23日(日)")).Text)
            Assert.Equal("●8/12", f.ListView1.Items(27).SubItems(Column(f, "08月13日(日)")).Text)
            Assert.Equal("-", f.ListView1.Items(27).SubItems(Column(f, "2023年07月")).Text)

            ' The second fetch reuses the same save folder, where every file now exists, so
            ' downloadcount is 0 and no gauge appears.
            gauges = 0
            Fetch(f, "RACE", "20230101000000", Sub(g) If TypeOf g Is Form2 Then gauges += 1)
            Assert.Equal(0, gauges)
            Assert.Equal("DownloadCount = 0", f.Label6.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RowLayoutFollowsTheProvisionDateAndToTime()
        SaveSetting("SD000001", "StartUp", "FileYMD", "0")
        Using f As Form1 = StartForm1()
            f.ComboBox3.Text = "20230901000000"
            Fetch(f, "DIFFDIFNRACE", "20230701000000")
            ' Before 2023-08-08 a file takes the old row (DIFF, 67), after it the new row (DIFN, 85).
            Assert.Equal("●", f.ListView1.Items(67).SubItems(Column(f, "07月21日(金)")).Text)
            Assert.Equal("-", f.ListView1.Items(85).SubItems(Column(f, "07月21日(金)")).Text)
            Assert.Equal("ReadCount = 7", f.Label5.Text)
            f.ComboBox3.Text = ""
            Fetch(f, "DIFFDIFN", "20230701000000")
            ' With the to-time cleared, a file provided on 2023-09-02, after 2023-08-08, lands in
            ' the DIFN row 85 and not in the DIFF row 67.
            Assert.Equal("●", f.ListView1.Items(85).SubItems(Column(f, "09月02日(土)")).Text)
            Assert.Equal("-", f.ListView1.Items(67).SubItems(Column(f, "09月02日(土)")).Text)
        End Using
    End Sub

    <Fact>
    Public Sub FullReadReadsEveryRecord()
        SaveSetting("SD000001", "StartUp", "FullRead", "1")
        Using f As Form1 = StartForm1()
            Fetch(f, "RACE", "20230101000000")
            Assert.Equal("RecordCount = 11", f.Label9.Text)
            Assert.Equal(7, f.RichTextBox1.Lines.Count(Function(l) l.Contains(".jvd ( RS=")))
        End Using
        ' Saved settings outlast the test, and tests run one at a time, so FullRead is put back to
        ' 0 for the others.
        SaveSetting("SD000001", "StartUp", "FullRead", "0")
    End Sub

    <Fact>
    Public Sub ReadOfMoreThanTenThousandFilesCountsThemAll()
        ' 10001 files, already downloaded (the save folder is the store's own folder).
        Dim dir As String = Path.Combine(Path.GetTempPath(), "jvtest-" & Guid.NewGuid().ToString("N"), "RACE")
        Directory.CreateDirectory(dir)
        ' 0 To 10000 writes 10001 files one second apart from 2023-07-23 00:00:00, each holding
        ' one RA line, so the expected count is 10001.
        For i As Integer = 0 To 10000
            File.WriteAllText(Path.Combine(dir, "RASW20230722" & New DateTime(2023, 7, 23).AddSeconds(i).ToString("yyyyMMddHHmmss") & ".jvd"), "RA" & vbCrLf)
        Next
        Using f As Form1 = StartForm1()
            ' Set after StartForm1, because StartForm1 calls FreshStore, which would overwrite
            ' them; with the parent as data folder, RACE matches by folder name, and a save folder
            ' equal to the store leaves nothing to download.
            Environment.SetEnvironmentVariable("JVLINK_DATA", Path.GetDirectoryName(dir))
            Environment.SetEnvironmentVariable("JVLINK_SAVE", dir)
            Assert.Empty(Fetch(f, "RACE", "20230101000000"))
            Assert.Equal("RecordCount = 10001", f.Label9.Text)
        End Using
        Directory.Delete(Path.GetDirectoryName(dir), True)
    End Sub

    <Fact>
    Public Sub OpenErrorAndNoDataGiveTheirMessages()
        Using f As Form1 = StartForm1()
            ' RAC is three characters, not a multiple of four, giving -203; 2023 is not fourteen
            ' digits, giving -204.
            Assert.Equal({"JVOpenエラー。RC=-203"}, Fetch(f, "RAC", "20230101000000"))
            Assert.Equal({"JVOpenエラー。RC=-204"}, Fetch(f, "RACE", "2023"))
            ' No sample file is later than 2025-01-01, so JVOpen succeeds with readcount 0 and the
            ' no-data message is shown.
            Assert.Equal({"該当するデータがありません。"}, Fetch(f, "RACE", "20250101000000"))
            Assert.Equal("ReadCount = 0", f.Label5.Text)
            ' Emptying TextBox1 makes Form1 call JVInit with an empty id, which is answered with
            ' -101.
            f.TextBox1.Text = ""
            Assert.Equal({"JVInitエラー。RC=-101"}, Fetch(f, "RACE", "20230101000000"))
        End Using
    End Sub

    <Fact>
    Public Sub GaugeCancelStopsTheRead()
        Using f As Form1 = StartForm1()
            ' Cancel is clicked on the first tick that sees the gauge: JVCancel empties the
            ' download queue and the dialog returns Cancel, after which no records are read and
            ' only the table's first two columns remain.
            Fetch(f, "RACE", "20230101000000", Sub(g) If TypeOf g Is Form2 Then CType(g, Form2).Button1.PerformClick())
            Assert.Equal("RecordCount = ", f.Label9.Text)
            Assert.Equal(0, f.ListView1.Columns.Count - 2)
            ' The files not downloaded are still to download on the next read.
            Fetch(f, "RACE", "20230101000000")
            ' JVCancel only clears the queue, so files not yet copied are still missing from the
            ' save folder and the next JVOpen queues them again.
            Assert.NotEqual("DownloadCount = 0", f.Label6.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GaugeStatusErrorAborts()
        FreshStore()
        ' A new AxJVLink has never been opened, so the first JVStatus returns -501, which the
        ' gauge reports before ending with Abort.
        Using g As New Form2 With {.JVLink = New AxJVDTLabLib.AxJVLink(), .DownloadCount = 3}
            Dim result As DialogResult
            Assert.Equal({"JVStatusエラー。RC=-501"}, Answering(Sub() result = g.ShowDialog()))
            Assert.Equal(DialogResult.Abort, result)
        End Using
    End Sub

    <Fact>
    Public Sub StopButtonStopsARead()
        Using f As Form1 = StartForm1()
            ' The user clicks 処理中止 once the gauge is gone and the read has begun.
            Dim clickStop As FormClosedEventHandler = Sub() f.BeginInvoke(New MethodInvoker(AddressOf f.Button5.PerformClick))
            Fetch(f, "RACE", "20230101000000", Sub(g)
                                                   If TypeOf g Is Form2 Then
                                                       RemoveHandler g.FormClosed, clickStop
                                                       AddHandler g.FormClosed, clickStop
                                                   End If
                                               End Sub)
            Assert.Contains("処理中止", f.RichTextBox1.Text)
            Assert.Equal("RecordCount = ", f.Label9.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CalendarDatePutsFromTime()
        Using f As Form1 = StartForm1()
            Dim d As New Date(2023, 8, 5)
            ' Invoking the protected OnDateSelected raises DateSelected as a user's pick would;
            ' 2023-08-05 becomes 20230805000000.
            GetType(MonthCalendar).GetMethod("OnDateSelected", Flags).Invoke(f.MonthCalendar1, {New DateRangeEventArgs(d, d)})
            Assert.Equal("20230805000000", f.ComboBox2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RowMenuOpensAFileInTheEditor()
        Dim editor As String = FakeEditor()
        Using f As Form1 = StartForm1()
            Fetch(f, "RACE", "20230101000000")
            RightClickRow(f, 27)
            Dim items As String() = f.ContextMenu1.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text).ToArray()
            ' Row 27's menu holds a fixed item, a separator, then the row's files; item 3 is the
            ' second file.
            Assert.Equal({"データを表示", "-", "SESW2023072220230723180000.jvd", "SESW2023081220230813180000.jvd"}, items)
            Assert.Empty(Answering(AddressOf f.ContextMenu1.MenuItems(3).PerformClick))
            ' The fake editor copies what it is handed, so matching the store file shows that the
            ' chosen file's content reached the editor.
            Assert.Equal(File.ReadAllText(Path.Combine(Store, "RACE", items(3)), Text.Encoding.GetEncoding(932)), Edited(editor))
        End Using
    End Sub

    <Fact>
    Public Sub ShowDataListsTheRowsFilesAndShowsTheChosenOne()
        Using f As Form1 = StartForm1()
            Fetch(f, "RACE", "20230101000000")
            RightClickRow(f, 27)
            ' Item 0, データを表示, opens Form3 listing the row's two files; selecting index 0 makes
            ' Form3 reopen and read that file.
            f.ContextMenu1.MenuItems(0).PerformClick()
            Using form3 As Form3 = OpenForm(Of Form3)()
                Assert.Equal(2, form3.ListBox1.Items.Count)
                Assert.Empty(Answering(Sub() form3.ListBox1.SelectedIndex = 0))
                Assert.Equal(3, form3.TextBox1.Lines.Count(Function(l) l.StartsWith("SE7")))
                Assert.Contains("ミドリノオカ", form3.TextBox1.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EditorSettingSavesTheChosenFile()
        Dim chosen As String = Path.GetTempFileName()
        Using f As Form1 = StartForm1()
            Answering(AddressOf f.Button4.PerformClick,
                      Sub(d)
                          ' Only the file dialog's window is answered: the file name is typed into
                          ' its private combo box and its open/save button clicked, both reached
                          ' through reflection.
                          If d.GetType().Name <> "DialogForm" Then Return
                          Dim dlg As Object = d.GetType().GetField("owner", Flags).GetValue(d)
                          CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = chosen
                          CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(dlg), Button).PerformClick()
                      End Sub)
        End Using
        Assert.Equal(chosen, GetSetting("SD000001", "StartUp", "Editer", ""))
    End Sub

    <Fact>
    Public Sub QuickDataButtonOpensForm5WithWhatItNeeds()
        Dim editor As String = FakeEditor()
        Using f As Form1 = StartForm1()
            Dim seen As Form5 = Nothing
            Answering(AddressOf f.Button3.PerformClick,
                      Sub(d)
                          If TypeOf d Is Form5 Then
                              seen = CType(d, Form5)
                              ' Form5 is expected to be modal; closing it lets PerformClick return
                              ' so its fields can be checked.
                              Assert.True(seen.Modal)
                              seen.Close()
                          End If
                      End Sub)
            Assert.Same(f.AxJVLink1, seen.JVLink)
            Assert.Equal(SID, seen.sid)
            Assert.Equal(editor, seen.editerPath)
            Assert.NotNull(seen.tempCol)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingDeletesTempFilesAndSavesSettings()
        Dim temp As String = Path.GetTempFileName()
        Dim f As Form1 = StartForm1()
        ' tempCol is private in Form1, so the temporary file is added through reflection; closing
        ' must delete it.
        CType(GetType(Form1).GetField("tempCol", Flags).GetValue(f), Collection).Add(temp)
        f.CheckBox2.Checked = False
        f.CheckBox1.Checked = True
        f.Close()
        Assert.False(File.Exists(temp))
        ' CheckBox2 unchecked saves FileYMD 0 and CheckBox1 checked saves FullRead 1, which is
        ' reset afterwards for the other tests.
        Assert.Equal("0", GetSetting("SD000001", "StartUp", "FileYMD", ""))
        Assert.Equal("1", GetSetting("SD000001", "StartUp", "FullRead", ""))
        SaveSetting("SD000001", "StartUp", "FullRead", "0")
    End Sub
End Class
