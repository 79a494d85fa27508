Imports System.IO
Imports System.Threading
Imports TorreDor

' The start path. Sub Main reads its data files inline and ends with End, so most of these run
' TorreDor.exe from a copy of the program folder on the test's display (xvfb) and watch its windows
' with xdotool: Mono names each shown control's X window after its text.
Public Class StartTests

    ' Windows already shown when the program starts (forms of in-process tests) don't count.
    Private Shared before As String()

    ' Runs the program in dir with its own home (Mono keeps the registry there), ends it and
    ' removes dir afterwards.
    Private Shared Sub Run(dir As String, args As String, check As Action(Of Process))
        before = Windows("")
        Dim p = StartProgram(dir, args)
        Try
            check(p)
        Finally
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
            Directory.Delete(dir, True)
        End Try
    End Sub

    Private Shared Function Windows(name As String) As String()
        Return Xdotool("search --onlyvisible --name """ & name & """").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Shared Function Visible(text As String) As Boolean
        Return Windows("^" & text & "$").Except(before).Any()
    End Function

    ' Waits up to 30 s for a control showing text; then answers with keys, if any.
    Private Shared Function Shown(text As String, Optional keys As String = "") As Boolean
        For i = 1 To 60
            If Visible(text) Then
                Thread.Sleep(500)
                If keys <> "" Then Xdotool("key " & keys)
                Return True
            End If
            Thread.Sleep(500)
        Next
        Return False
    End Function

    ' Writes dir/saved.b2td: DataRD(0) to DataRD(140) one a line, as SaveFileDT writes them, the
    ' table's defaults with 300 for the SV.
    Private Shared Sub WriteSavedFile(dir As String)
        Dim values = File.ReadAllLines(Path.Combine(dir, "DadrBCS.dat")).Skip(1).Select(Function(r) r.Split(","c)(6)).ToArray()
        values(0) = "300"
        File.WriteAllText(Path.Combine(dir, "saved.b2td"), String.Join(vbCrLf, values) & vbCrLf & vbCrLf)
    End Sub

    <Fact>
    Public Sub WithoutADeviceTheMainWindowShowsTheTableDefaults()
        ' Row n of DadrBCS.dat is item n and field 6 its default; item 1 is the SV. Trace.dat may
        ' hold its values on one line, comma-separated, with the optional last one empty or absent.
        For Each ending In {",", ""}
            Dim dir = ProgramCopy()
            Dim table = Path.Combine(dir, "DadrBCS.dat")
            Dim rows = File.ReadAllLines(table)
            Dim sv = rows(1).Split(","c)
            sv(6) = "123"
            rows(1) = String.Join(",", sv)
            File.WriteAllLines(table, rows)
            Dim trace = Path.Combine(dir, "Trace.dat")
            File.WriteAllText(trace, String.Join(",", File.ReadAllLines(trace).Take(23)) & ending)
            Run(dir, "", Sub(p)
                             ' No COMn port in the folder: the cable is reported missing and the defaults load.
                             Assert.True(Shown("OK", "Return"))
                             Assert.True(Shown("123"))
                         End Sub)
        Next
    End Sub

    <Fact>
    Public Sub AFileNamedOnTheCommandLineStartsOfflineWithItsValues()
        Dim dir = ProgramCopy()
        WriteSavedFile(dir)
        Run(dir, "saved.b2td", Sub(p)
                                   Assert.True(Shown("300"))
                                   Assert.False(Visible("OK"))
                               End Sub)
    End Sub

    <Fact>
    Public Sub StartShOpensARelativeFileAndASecondStartLeavesThePortAlone()
        ' start.sh runs the program in TorreDor/src/bin/Debug/net48; "saved.b2td" is named from dir.
        Dim dir = ProgramCopy()
        WriteSavedFile(dir)
        Dim start = Function(args As String) Process.Start(New ProcessStartInfo("bash", Stubs & "/../start.sh " & args) With {.WorkingDirectory = dir, .UseShellExecute = False})
        before = Windows("")
        Dim first = start("saved.b2td")
        Try
            Assert.True(Shown("300"))
            Dim second = start("")
            Assert.True(Shown("OK", "Return"))
            Assert.True(second.WaitForExit(20000))
            Assert.True(File.Exists(Stubs & "/../TorreDor/src/bin/Debug/net48/COM1"))
        Finally
            ' TERM to its children, the stand-in's script and the program, lets start.sh clean up.
            Process.Start("pkill", "-P " & first.Id).WaitForExit()
            first.WaitForExit()
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub AMissingDataFileStopsTheStart()
        For Each name In {"Trace.dat", "DadrBCS.dat"}
            Dim dir = ProgramCopy()
            File.Delete(Path.Combine(dir, name))
            Run(dir, "", Sub(p)
                             Assert.True(Shown("OK"))
                             Assert.False(Visible("Temperature controller console"))
                             Xdotool("key Return")
                             Assert.True(p.WaitForExit(20000))
                         End Sub)
        Next
    End Sub

    <Fact>
    Public Sub ReadFileTakesTheSavedValuesButNotTheDeviceEntries()
        Dim saved = Path.GetTempFileName()
        File.WriteAllText(saved, String.Join(vbCrLf, Enumerable.Range(1000, AdrNo_all)) & vbCrLf & vbCrLf)
        File.SetAttributes(saved, FileAttributes.ReadOnly)
        Try
            Assert.True(ReadFile(saved))
            Assert.Equal("1000", DataRD(0))
            ' Items 120 to 134 come from the device, except item 130.
            Assert.Null(DataRD(119))
            Assert.Equal("1129", DataRD(129))
            Assert.Null(DataRD(133))
            Assert.Equal(1135S, OPUSENew)
            Assert.Equal(1136S, SETTYPENew)
            Assert.False(File.GetAttributes(saved).HasFlag(FileAttributes.ReadOnly))
            ' A file short of values leaves the values as they were.
            File.WriteAllText(saved, "1" & vbCrLf & "2" & vbCrLf)
            Assert.False(ReadFile(saved))
            Assert.Equal("1000", DataRD(0))
        Finally
            File.Delete(saved)
        End Try
    End Sub
End Class
