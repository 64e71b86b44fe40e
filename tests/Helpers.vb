Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: the sample store, a stand-in editor, and answering modal windows.</summary>
Public Module Helpers
    Public ReadOnly Store As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/store"))
    Public ReadOnly Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Points JV-Link at the sample store and an empty save folder, so the next read downloads.</summary>
    Public Sub FreshStore()
        Environment.SetEnvironmentVariable("JVLINK_DATA", Store)
        Environment.SetEnvironmentVariable("JVLINK_SAVE", Path.Combine(Path.GetTempPath(), "jvtest-" & Guid.NewGuid().ToString("N")))
    End Sub

    ''' <summary>An editor that copies the file it is handed to &lt;editor&gt;.out; saved as Form1's editor.</summary>
    Public Function FakeEditor() As String
        Dim editor As String = Path.Combine(Path.GetTempPath(), "jvtest-editor-" & Guid.NewGuid().ToString("N"))
        File.WriteAllText(editor, "#!/bin/sh" & vbLf & "cp ""$1"" ""$0.out""" & vbLf)
        Process.Start("chmod", "+x " & editor).WaitForExit()
        SaveSetting("SD000001", "StartUp", "Editer", editor)
        Return editor
    End Function

    ''' <summary>What the editor was handed, once it has run.</summary>
    Public Function Edited(ByVal editor As String) As String
        For i As Integer = 1 To 100
            If File.Exists(editor & ".out") Then Return File.ReadAllText(editor & ".out", Text.Encoding.GetEncoding(932))
            Threading.Thread.Sleep(50)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs action while a timer answers the windows that open: message boxes are closed and their texts
    ''' returned; every other open form is handed to answer.
    ''' </summary>
    Public Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           texts.Add(CStr(f.GetType().GetField("msgbox_text", Flags).GetValue(f)))
                                           f.Close()
                                       ElseIf answer IsNot Nothing Then
                                           answer(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>The open form of type T, if any (Mono leaves a form closed in its Load in OpenForms).</summary>
    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) Not f.IsDisposed)
    End Function

    ''' <summary>A mouse button let go over a list row, as the user does it.</summary>
    Public Sub ClickRow(ByVal list As ListView, ByVal row As Integer, ByVal button As MouseButtons)
        Dim r As Rectangle = list.Items(row).Bounds
        Dim args As New MouseEventArgs(button, 1, r.X + 4, r.Y + r.Height \ 2, 0)
        If button = MouseButtons.Left Then
            list.Items(row).Selected = True
            GetType(Control).GetMethod("OnMouseClick", Flags).Invoke(list, {args})
        End If
        GetType(Control).GetMethod("OnMouseUp", Flags).Invoke(list, {args})
    End Sub

    ''' <summary>A right-click on a row of Form1's table; the menu it pops up is let go at once, still filled.</summary>
    Public Sub RightClickRow(ByVal f As Form1, ByVal row As Integer)
        ' The menu's own loop runs no timers, but it does run what another thread posts.
        Dim hide As MethodInfo = GetType(ContextMenu).GetMethod("Hide", Flags)
        Dim poster As New Threading.Thread(Sub() f.BeginInvoke(New MethodInvoker(Sub() hide.Invoke(f.ContextMenu1, Nothing))))
        poster.Start()
        poster.Join()
        ClickRow(f.ListView1, row, MouseButtons.Right)
    End Sub

    ''' <summary>Form1, started as Sub Main starts it (its Load reads the settings).</summary>
    Public Function StartForm1() As Form1
        FreshStore()
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>ファイル取得 with a data spec and from-time; returns the messages shown.</summary>
    Public Function Fetch(ByVal f As Form1, ByVal spec As String, ByVal fromTime As String, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        f.ComboBox1.Text = spec
        f.ComboBox2.Text = fromTime
        Return Answering(AddressOf f.Button2.PerformClick, answer)
    End Function
End Module
