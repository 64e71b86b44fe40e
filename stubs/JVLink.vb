' STAND-IN for JV-Link, the Windows ActiveX control that fetches the data service's files.
' It can't be had here, so this small class library takes its place. It is written from the program's
' own calls, not from the maker's code: a folder (JVLINK_DATA) stands for the service's servers and
' downloads are copies into a save folder (JVLINK_SAVE). See README.md.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Namespace JVDTLabLib
    ''' <summary>Stand-in: only types Form1's unused field.</summary>
    Public Class JVLink
    End Class
End Namespace

Namespace AxJVDTLabLib
    ''' <summary>Stand-in for the JV-Link control (see the top of this file).</summary>
    Public Class AxJVLink
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly SJIS As Encoding = Encoding.GetEncoding(932)

        Private inited As Boolean
        Private realtime As Boolean            ' files are read straight from the store (JVRTOpen)
        Private files As List(Of String)       ' picked files (full paths) to read, in order of provision
        Private pending As Queue(Of String)    ' picked files still to download
        Private doneCount As Integer
        Private fileIdx As Integer
        Private lines As String()
        Private lineIdx As Integer
        Private movies As Queue(Of String)

        Public Property OcxState As AxHost.State
        Public Property m_TotalReadFilesize As Long
        Public Property m_CurrentReadFilesize As Long

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Shared ReadOnly Property DataDir As String
            Get
                Return Environment.GetEnvironmentVariable("JVLINK_DATA")
            End Get
        End Property

        Private Shared ReadOnly Property SaveDir As String
            Get
                Dim dir As String = Environment.GetEnvironmentVariable("JVLINK_SAVE")
                If String.IsNullOrEmpty(dir) Then dir = Path.Combine(Path.GetTempPath(), "jvlink-save")
                Directory.CreateDirectory(dir)
                Return dir
            End Get
        End Property

        Public Function JVInit(ByVal sid As String) As Integer
            If String.IsNullOrEmpty(sid) Then Return -101
            If String.IsNullOrEmpty(DataDir) OrElse Not Directory.Exists(DataDir) Then Return -102
            inited = True
            Return 0
        End Function

        ''' <summary>
        ''' This stub returns 0 without showing any window, whereas JV-Link's JVSetUIProperties
        ''' opens its settings dialog.
        ''' </summary>
        Public Function JVSetUIProperties() As Integer
            Return 0
        End Function

        ' The time of provision: characters 13-26 of a name TTTTYYYYMMDDyyyymmddhhmmss.jvd.
        Private Shared Function Provision(ByVal file As String) As String
            Return Path.GetFileName(file).Substring(12, 14)
        End Function

        Private Shared Function IsDigits(ByVal s As String) As Boolean
            Return s.Length = 14 AndAlso s.Trim("0123456789".ToCharArray()).Length = 0
        End Function

        Public Function JVOpen(ByVal dataspec As String, ByVal fromtime As String, ByVal [option] As Integer,
                               ByRef readcount As Integer, ByRef downloadcount As Integer,
                               ByRef lastfiletimestamp As String) As Integer
            readcount = 0
            downloadcount = 0
            If Not inited Then Return -201
            If files IsNot Nothing Then Return -202
            If String.IsNullOrEmpty(dataspec) OrElse dataspec.Length Mod 4 <> 0 Then Return -203
            Dim times As String() = fromtime.Split("-"c)
            If times.Length > 2 OrElse Not Array.TrueForAll(times, AddressOf IsDigits) Then Return -204
            Dim totime As String = If(times.Length = 2, times(1), "99999999999999")

            Dim codes As New List(Of String)
            For i As Integer = 0 To dataspec.Length - 1 Step 4
                codes.Add(dataspec.Substring(i, 4))
            Next
            Dim picked As New List(Of String)
            For Each file As String In Directory.GetFiles(DataDir, "*.jvd", SearchOption.AllDirectories)
                Dim name As String = Path.GetFileName(file)
                If name.Length <> 30 Then Continue For
                Dim t As String = Provision(file)
                If Not IsDigits(t) Then Continue For
                If Not codes.Contains(name.Substring(0, 4)) AndAlso
                   Not codes.Contains(Path.GetFileName(Path.GetDirectoryName(file))) Then Continue For
                If String.CompareOrdinal(t, times(0)) > 0 AndAlso String.CompareOrdinal(t, totime) <= 0 Then
                    picked.Add(file)
                End If
            Next
            picked.Sort(Function(a, b) String.CompareOrdinal(Provision(a) & Path.GetFileName(a), Provision(b) & Path.GetFileName(b)))

            StartRead(picked, False)
            m_TotalReadFilesize = 0
            For Each file As String In picked
                m_TotalReadFilesize += New FileInfo(file).Length
                If Not IO.File.Exists(Path.Combine(SaveDir, Path.GetFileName(file))) Then pending.Enqueue(file)
            Next
            m_TotalReadFilesize = (m_TotalReadFilesize + 1023) \ 1024
            readcount = picked.Count
            downloadcount = pending.Count
            lastfiletimestamp = If(picked.Count > 0, Provision(picked(picked.Count - 1)), "")
            Return 0
        End Function

        Private Sub StartRead(ByVal picked As List(Of String), ByVal isRealtime As Boolean)
            files = picked
            realtime = isRealtime
            pending = New Queue(Of String)
            doneCount = 0
            fileIdx = 0
            lines = Nothing
        End Sub

        Public Function JVRTOpen(ByVal dataspec As String, ByVal key As String) As Integer
            If Not inited Then Return -201
            If files IsNot Nothing Then Return -202
            Dim folder As String = Path.Combine(DataDir, dataspec)
            If dataspec.Length <> 4 OrElse Not Directory.Exists(folder) Then Return -1
            Dim picked As New List(Of String)(Directory.GetFiles(folder, key & "*.jvd"))
            If picked.Count = 0 Then Return -1
            picked.Sort(StringComparer.Ordinal)
            StartRead(picked, True)
            Return 0
        End Function

        ''' <summary>
        ''' Here each JVStatus call copies at most one pending file, so downloading advances only as
        ''' often as the caller polls; JV-Link downloads in the background and JVStatus only reports
        ''' the count.
        ''' </summary>
        Public Function JVStatus() As Integer
            If files Is Nothing Then Return -501
            If pending.Count > 0 Then
                Dim file As String = pending.Dequeue()
                IO.File.Copy(file, Path.Combine(SaveDir, Path.GetFileName(file)), True)
                doneCount += 1
            End If
            Return doneCount
        End Function

        Public Function JVCancel() As Integer
            If pending IsNot Nothing Then pending.Clear()
            Return 0
        End Function

        ''' <summary>
        ''' The size argument is ignored in this stub, while JV-Link uses it as the length of the
        ''' buffer it fills.
        ''' </summary>
        Public Function JVRead(ByRef buff As String, ByRef size As Integer, ByRef filename As String) As Integer
            If files Is Nothing Then Return -301
            If fileIdx >= files.Count Then Return 0
            filename = Path.GetFileName(files(fileIdx))
            If lines Is Nothing Then
                ' Files of the service are read from the save folder; real-time files straight from the store.
                Dim file As String = If(realtime, files(fileIdx), Path.Combine(SaveDir, filename))
                If Not IO.File.Exists(file) Then Return -302
                lines = IO.File.ReadAllLines(file, SJIS)
                lineIdx = 0
                m_CurrentReadFilesize = New FileInfo(file).Length
            End If
            If lineIdx < lines.Length Then
                buff = lines(lineIdx) & vbCrLf
                lineIdx += 1
                Return SJIS.GetByteCount(buff)
            End If
            JVSkip()
            Return -1
        End Function

        Public Function JVSkip() As Integer
            If lines IsNot Nothing Then
                lines = Nothing
                fileIdx += 1
            End If
            Return 0
        End Function

        Public Function JVClose() As Integer
            files = Nothing
            pending = Nothing
            lines = Nothing
            movies = Nothing
            Return 0
        End Function

        Public Function JVMVOpen(ByVal movietype As String, ByVal searchkey As String) As Integer
            Dim fromDate As String = "00000000"
            Dim horse As String = Nothing
            If (movietype = "11" AndAlso searchkey.Length < 8) OrElse (movietype = "12" AndAlso searchkey.Length < 18) Then Return -403
            Select Case movietype
                Case "11"
                    fromDate = searchkey.Substring(0, 8)
                Case "12"
                    fromDate = searchkey.Substring(0, 8)
                    horse = searchkey.Substring(searchkey.Length - 10)
                Case "13"
                    horse = searchkey
                Case Else
                    Return -401
            End Select
            movies = New Queue(Of String)
            For Each line As String In IO.File.ReadAllLines(Path.Combine(DataDir, "movies.txt"))
                If line.Length = 18 AndAlso String.CompareOrdinal(line.Substring(0, 8), fromDate) >= 0 AndAlso
                   (horse Is Nothing OrElse line.Substring(8) = horse) Then movies.Enqueue(line)
            Next
            Return movies.Count
        End Function

        Public Function JVMVRead(ByRef buff As String, ByRef size As Integer) As Integer
            If movies Is Nothing Then Return -402
            If movies.Count = 0 Then Return 0
            buff = movies.Dequeue()
            Return buff.Length
        End Function

        Public Function JVCourseFile(ByVal key As String, ByRef filepath As String, ByRef explanation As String) As Integer
            Dim picture As String = Path.Combine(DataDir, "course", key & ".png")
            If String.IsNullOrEmpty(key) OrElse Not IO.File.Exists(picture) Then Return -503
            filepath = Path.GetFullPath(picture)
            explanation = IO.File.ReadAllText(Path.ChangeExtension(picture, ".txt"), SJIS)
            Return 0
        End Function
    End Class
End Namespace
