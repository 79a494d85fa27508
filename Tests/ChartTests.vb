Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports TorreDor

' Runs the chart window's logging, day-file reading and settings file through Graph's own
' routines; needs TorreDor's resources and a display (xvfb). Paths are built as Graph builds them,
' from the folder TorreDor runs from (My.Application.Info.DirectoryPath there).
Public Class ChartTests
    Private ReadOnly ShiftJis As Encoding = Encoding.GetEncoding("Shift-JIS")
    Private ReadOnly ProgramFolder As String = Path.GetDirectoryName(GetType(Graph).Assembly.Location)

    Private Function DayFile(ByVal day As Date) As String
        Directory.CreateDirectory(Path.Combine(ProgramFolder, "Logging"))
        Return ProgramFolder & "\Logging\" & day.Year & "_" & day.Month & "_" & day.Day & ".csv"
    End Function

    <Fact>
    Public Sub LoggingTickWritesARowOfTheMonitorValues()
        Graph_number = 5
        Logging_tani_strs = New String(5) {}
        graphopened = True
        Dim logFile As String = DayFile(Now)
        Logging_data = New String() {"612", "600", "45.5", "0.0", "3.2", "0.0"}
        Using g As New Graph
            ' As traceon: channel options and names, then the count from which logtime runs.
            g.Graph_update()
            logtime = 2
            TimeCount = CStr(Now.Second - 2)
            g.Timer1_Tick(Nothing, EventArgs.Empty)
        End Using
        Dim rows = File.ReadAllLines(logFile, ShiftJis)
        Assert.Matches("^'\d\d:\d\d:\d\d,612,600,45\.5,0\.0,3\.2,0\.0$", rows(rows.Length - 1))
    End Sub

    <Fact>
    Public Sub ReadDTTurnsADayFileIntoSecondsAndValues()
        Graph_number = 5
        For i = 0 To 5
            Chart_option(i) = True
        Next
        Graph_range_max(2) = "100"
        File.WriteAllLines(DayFile(Today), {"ロギングデータ,,,,,,", "時 間,PV,SV,MV1,MV2,CT1,CT2",
                                            "'01:02:03,250,300,----U,0.0,1.5,0.0",
                                            "'13:00:30,260,300,40.0,0.0,1.6,0.0"}, ShiftJis)
        Using g As New Graph
            g.ReadDT()
        End Using
        ' Rows 0 and 1 are the headers; the times become seconds since midnight.
        Assert.Equal(3, iLine(0))
        Assert.Equal("3723", databf(0, 0, 2))
        Assert.Equal("250", databf(0, 1, 2))
        Assert.Equal("100", databf(0, 3, 2))
        Assert.Equal("46830", databf(0, 0, 3))
        Assert.Equal("1.6", databf(0, 5, 3))
    End Sub

    <Fact>
    Public Sub SaveChartDTWritesTheSettingsWhereStartUpReadsThem()
        Graph_number = 5
        For i = 0 To 5
            Chart_option(i) = i < 3
            Graph_Colour(i) = CStr(100 + i)
        Next
        ptSelect = 5 : wide = 3 : ChartToubun = "4" : display = 1 : logtime = 10 : inputtype_graph = 7
        Graph_SL(0) = "-200" : Graph_SL(1) = "-200" : Graph_SL(2) = "0"
        Graph_SH(0) = "1200" : Graph_SH(1) = "1200" : Graph_SH(2) = "100"
        Logging_SL(3) = "0" : Logging_SL(4) = "0" : Logging_SL(5) = "0"
        Logging_SH(3) = "100" : Logging_SH(4) = "20" : Logging_SH(5) = "20"
        ' Trace.dat ships beside the program.
        If Not File.Exists(Path.Combine(ProgramFolder, "Trace.dat")) Then File.WriteAllText(Path.Combine(ProgramFolder, "Trace.dat"), "")
        Using g As New Graph
            g.SaveChartDT()
        End Using
        ' Read back as Sub Main reads it: line breaks and commas both separate the fields.
        Dim fields = File.ReadAllText(ProgramFolder & "\Trace.dat", ShiftJis).Replace(vbCrLf, ",").Split(","c)
        Assert.Equal({"5", "3", "4", "1", "10", "100", "101", "102", "103", "104", "105",
                      "-200", "-200", "0", "0", "0", "0", "1200", "1200", "100", "100", "20", "20", "7"},
                     fields.Take(24).ToArray())
    End Sub

    ' What the chart window needs to open: its channels and scales, and Trace.dat beside the program.
    Private Sub ChartCanOpen()
        Graph_number = 5 : Logging_tani_strs = New String(5) {} : ChartToubun = "4"
        For i = 0 To 5
            Logging_SL(i) = "0" : Logging_SH(i) = "100"
        Next
        If Not File.Exists(Path.Combine(ProgramFolder, "Trace.dat")) Then File.WriteAllText(Path.Combine(ProgramFolder, "Trace.dat"), "")
    End Sub

    <Fact>
    Public Sub ReopenedRangeViewCountsTheDaysFromTheDates()
        ' 14-15 December, the end picker's time a moment before the start's, as both start at
        ' the time they are created: two days, so the chart keeps the 15th's strip and label.
        ChartCanOpen()
        timemode = True : graphopen_first = True : graphopened = True
        oldtime2 = New Date(2026, 12, 14, 10, 0, 0, 500)
        oldtime3 = New Date(2026, 12, 15, 10, 0, 0, 0)
        Using g As New Graph
            g.Show()
            g.Close()
        End Using
        timemode = False : graphopen_first = False
        Assert.Equal("1", nichikan)
    End Sub

    <Fact>
    Public Sub RangeMaxEntryCountsInTheRowsDecimalPlaces()
        ' MV1 (row 2) has one decimal place: 10 entered for its range max 100.0 gives 10.0.
        ChartCanOpen()
        Dim g = TorreDor.My.MyProject.Forms.Graph
        g.Show()
        Try
            Graph_range_max(2) = "100"
            g.DataGridView1(4, 2).Value = "100.0"
            g.DataGridView1.CurrentCell = g.DataGridView1(4, 2)
            GetType(Graph).GetMethod("DataGridView1_CellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
                .Invoke(g, {g.DataGridView1, New DataGridViewCellEventArgs(4, 2)})
            Dim dialog = TorreDor.My.MyProject.Forms.Subdisp_set
            dialog.txtSetDisp.Text = "10" : dialog.txtSetDisp.Modified = True
            dialog.cmdOk.Select()
            dialog.cmdOk.PerformClick()
            Assert.Equal("10.0", g.DataGridView1(4, 2).Value)
        Finally
            g.Close()
        End Try
    End Sub
End Class
