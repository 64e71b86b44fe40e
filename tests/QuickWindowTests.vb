''' <summary>The 速報系 window, Form5, set up as Form1's 速報系 button sets it up.</summary>
Public Class QuickWindowTests
    ''' <summary>
    ''' A single editor path is shared by the whole test instance. It is handed to each Form5 and
    ''' later read back through Edited to see what the form sent to the editor.
    ''' </summary>
    Private ReadOnly editor As String = FakeEditor()

    Private Function StartForm5() As Form5
        ' The store is reset before the form is built, so every test starts from the same data.
        FreshStore()
        ' tempCol starts empty, so the later Count checks measure only what this test's clicks
        ' added.
        Dim f As New Form5 With {.JVLink = New AxJVDTLabLib.AxJVLink(), .sid = "YOUR_SOFTWARE_ID", .tempCol = New Collection(), .editerPath = editor}
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub RealTimeDataGoesToTheEditorAndTheLog()
        Using f As Form5 = StartForm5()
            f.TextBox1.Text = "0B12"
            f.TextBox2.Text = "20230812"
            ' An empty result from Answering means the click raised no message at all.
            Assert.Empty(Answering(AddressOf f.Button1.PerformClick))
            Assert.Contains("取得件数 = 3", f.RichTextBox1.Text)
            Assert.Equal(1, f.tempCol.Count)
            ' The expected text is every file under Store\0B12, sorted by path, read as code page
            ' 932 and concatenated. The editor must receive exactly that text, in that order.
            Dim expected As String = String.Concat(Directory.GetFiles(Path.Combine(Store, "0B12")).OrderBy(Function(p) p).Select(Function(p) File.ReadAllText(p, Text.Encoding.GetEncoding(932))))
            Assert.Equal(expected, Edited(editor))
        End Using
    End Sub

    <Fact>
    Public Sub ErrorsGiveTheirMessages()
        Using f As Form5 = StartForm5()
            f.TextBox1.Text = "0B12"
            f.TextBox2.Text = "20990101"
            Assert.Equal({"JVRTOpenエラー。RC=-1"}, Answering(AddressOf f.Button1.PerformClick))
            f.sid = ""
            ' With sid cleared, only the init message appears, so the open message from the same
            ' future date is never reached.
            Assert.Equal({"JVInitエラー。RC=-101"}, Answering(AddressOf f.Button1.PerformClick))
            ' Neither failed click added anything to tempCol.
            Assert.Equal(0, f.tempCol.Count)
        End Using
    End Sub

    <Fact>
    Public Sub VideoListByTypeFillsTheKeysAndCopies()
        Using f As Form5 = StartForm5()
            f.TextBox7.Text = "20230801000000"
            f.TextBox9.Text = "2019105123"
            ' Each video type is paired with the row count its list must show: 11 gives 4, 12
            ' gives 2 and 13 gives 3.
            For Each c In {New With {.Type = "11", .Count = 4}, New With {.Type = "12", .Count = 2}, New With {.Type = "13", .Count = 3}}
                f.TextBox6.Text = c.Type
                f.Button2.PerformClick()
                Using list As Form6 = OpenForm(Of Form6)()
                    Assert.Same(f, list.Owner)
                    Assert.Equal(c.Count, list.ListView1.Items.Count)
                    Assert.Equal(c.Count.ToString(), list.TextBox1.Text)
                    ' The count is checked against the last non-blank log line, which must end
                    ' with the count followed by 】.
                    Assert.Contains("取得件数 = " & c.Count & "】", f.RichTextBox1.Lines.Last(Function(l) l <> ""))
                    list.Close()
                End Using
            Next
            f.TextBox6.Text = "11"
            f.Button2.PerformClick()
            Using list As Form6 = OpenForm(Of Form6)()
                ' Left-clicking row 2, the third item, copies its date and key back into TextBox8
                ' and TextBox9. This overwrites the key typed earlier.
                ClickRow(list.ListView1, 2, MouseButtons.Left)
                Assert.Equal("20230809", f.TextBox8.Text)
                Assert.Equal("2021100333", f.TextBox9.Text)
                list.MenuItem3.PerformClick()
                ' The copied row is its date, a tab and its key, ended by CRLF.
                Assert.Equal("20230809" & vbTab & "2021100333" & vbCrLf, Clipboard.GetText())
                list.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub UnknownVideoTypeGivesTheOpenError()
        Using f As Form5 = StartForm5()
            f.TextBox6.Text = "14"
            Assert.Equal({"JVMVOpenエラー。RC=-401"}, Answering(AddressOf f.Button2.PerformClick))
            Assert.Null(OpenForm(Of Form6)())
        End Using
    End Sub

    <Fact>
    Public Sub ChangeListShowsRecordsAndTheChosenOne()
        Using f As Form5 = StartForm5()
            f.TextBox1.Text = "0B14"
            f.TextBox2.Text = "20230812"
            f.Button3.PerformClick()
            Dim changes As Form8 = OpenForm(Of Form8)()
            Assert.Equal(4, changes.ListView1.Items.Count)
            Assert.Equal({"2", "AV", "1", "20230812"}, changes.ListView1.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(4).Select(Function(s) s.Text))
            ' Column 5 has zero width, so it is kept in the list but not shown.
            Assert.Equal(0, changes.ListView1.Columns(5).Width)
            ClickRow(changes.ListView1, 1, MouseButtons.Left)
            Dim record As String = "AV120230812202308120501081103ユキアカリ出走取消" & vbCrLf
            Assert.Equal(record, f.TextBox12.Text)
            ' The size column holds the record's byte count in code page 932, not its character
            ' count. Its Japanese characters take two bytes each in that encoding.
            Assert.Equal(Text.Encoding.GetEncoding(932).GetByteCount(record).ToString(), changes.ListView1.Items(1).SubItems(4).Text)
            changes.Button1.PerformClick()
            ' Button1 empties the list, and Button2 then closes and disposes the window.
            Assert.Equal(0, changes.ListView1.Items.Count)
            changes.Button2.PerformClick()
            Assert.True(changes.IsDisposed)

            f.TextBox2.Text = "20990101"
            Assert.Equal({"JVRTOpenエラー。RC=-1"}, Answering(AddressOf f.Button3.PerformClick))
            ' After the failed open, no change-list window is left open.
            Assert.Null(OpenForm(Of Form8)())
        End Using
    End Sub

    <Fact>
    Public Sub CoursePictureAndExplanation()
        Using f As Form5 = StartForm5()
            f.TextBox3.Text = "05101600"
            f.Button4.PerformClick()
            Using course As Form7 = OpenForm(Of Form7)()
                Assert.Equal(New Size(256, 200), course.PictureBox1.Image.Size)
                Assert.StartsWith("東京芝1600m", course.RichTextBox1.Text)
            End Using
            f.TextBox3.Text = "99999999"
            ' An unknown course code produces only the course-file error message.
            Assert.Equal({"JVCourseFileエラー。RC=-503"}, Answering(AddressOf f.Button4.PerformClick))
        End Using
    End Sub
End Class
