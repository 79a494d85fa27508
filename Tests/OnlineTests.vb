Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports MeldeBex
Imports TorreDor

' The main window online: monitoring, the control buttons, the error label and Exit, through the
' program's own routines with the controller's stand-in (stubs/start-device.sh) on a pseudo-terminal
' linked as COM1 in a fresh folder. Needs a display (xvfb); the window is hidden again after each test,
' as other tests look for the program's windows by name.
Public Class OnlineTests

    ' Starts the stand-in, loads the item table and connects as Sub Main and DOONLINE do (LoadComSet,
    ' Protocol_Update1, SetComChk1 with the default settings), marks the window online and runs check.
    Private Sub Online(check As Action(Of MainDisp))
        Dim main As MainDisp = TorreDor.My.MyProject.Forms.MainDisp
        Dim folder = Path.Combine(Path.GetTempPath(), "online-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DadrBCS.dat"), Path.Combine(folder, "DadrBCS.dat"))
        Dim device = Process.Start(DeviceStartInfo(folder))
        Dim home = Environment.CurrentDirectory
        Try
            Assert.StartsWith("ready", device.StandardOutput.ReadLine())
            Environment.CurrentDirectory = folder
            Dim rows = File.ReadAllLines("DadrBCS.dat")
            For n = 0 To rows.Length - 1
                Dim f = rows(n).Split(","c)
                Com_Kmk(n) = f(1) : Com_Sbt(n) = Val(f(2)) : Com_Wrn(n) = Val(f(7))
            Next
            PortPr.Protocol = 0 : PortPr.Port = "COM1" : PortPr.Speed = "9600" : PortPr.Databit = "7" : PortPr.Parity = "2"
            PortPr.Stopbit = "1" : PortPr.TimeOut = 1000 : PortPr.Retry = "2" : PortPr.SendAdr = "0"
            BCSPort = New STDComm
            ' STDComm keeps its settings process-wide and the program never sets the handshake: start
            ' from its default, whatever an earlier test left.
            BCSPort.Flow = IO.Ports.Handshake.None
            Comchk.LoadComSet()
            Comchk.Protocol_Update1()
            ComStat = 0 : STATUS = 0 : STATUS2 = 0 : onlining_error = False
            Assert.True(Comchk.SetComChk1())
            OCK.UDS.DispHeight = 1000 : OCK.UDS.DispLow = -100
            MonStat = MonStat Or &H8
            main.Show()
            check(main)
        Finally
            main.tmMain.Stop()
            main.Hide() : Application.DoEvents()
            If BCSPort IsNot Nothing Then BCSPort.PortClose()
            MonStat = MonStat And Not &H408
            Environment.CurrentDirectory = home
            StopDevice(device)
            Directory.Delete(folder, True)
        End Try
    End Sub

    ' Pumps the window's messages until done holds or seconds pass.
    Private Shared Function Until(done As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim watch = Stopwatch.StartNew()
        Do Until done()
            If watch.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ' Changes the stand-in's registers and waits until it has taken them.
    Private Shared Sub SetRegisters(ParamArray lines As String())
        Dim commands = Path.Combine(Environment.CurrentDirectory, "device-commands.txt")
        File.WriteAllLines(commands, lines)
        Assert.True(Until(Function() Not File.Exists(commands)))
    End Sub

    <Fact>
    Public Sub MonitorTimerShowsTheDeviceAndStopsWhenItNoLongerAnswers()
        Online(Sub(main)
                   SetRegisters("SET 0100 345", "SET 010E 4096", "SET 010D 1")
                   OCK.Sdt.KmkCt = -1
                   main.tmMain.Start()
                   ' PV from the monitor block, the RUN lamp from STATUS2 &H1000 and OUT1 from STATUS &H1.
                   Assert.True(Until(Function() main.pvtxb.Text = "345"))
                   Assert.Equal(ONColor, main.runbut.BackColor)
                   Assert.Equal(ONColor, main.OUT1lbl.BackColor)
                   Assert.Equal("345", Logging_data(0))
                   ' A controller that stops answering stops the timer, clears the display and reports it.
                   OCK.Sdt.strAdr = Chr(32 + 5)
                   Assert.True(Until(Function() Not main.tmMain.Enabled))
                   Assert.True(onlining_error)
                   Assert.Equal("", main.pvtxb.Text)
                   Assert.Equal(TorreDor.My.Resources.msgbox024, main.ToolStripStateMsg.Text)
                   Assert.Equal(CState.DOCHECK, CommState)
                   onlining_error = False
               End Sub)
    End Sub

    <Fact>
    Public Sub ControlButtonsAskForTheirItemAndTheLampFollowsTheDevice()
        Online(Sub(main)
                   For Each c In {(main.runbut, 119, 1), (main.holdbut, 119, 2), (main.advbut, 118, 1),
                                  (main.autobut, 139, 1), (main.outoffbut, 45, 1), (main.atbut, 33, 1)}
                       MonStat = MonStat And Not &H400
                       ' RUN/STOP is shown in program operation, Output OFF in fixed-value operation.
                       DataRD(101) = If(c.Item1 Is main.outoffbut, "0", "2") : MoziShow()
                       c.Item1.PerformClick()
                       Assert.Equal(&H400, MonStat And &H400)
                       Assert.Equal({CStr(c.Item2), CStr(c.Item3)}, {CStr(OCK.Sdt.shtKmk), CStr(OCK.Sdt.shtData)})
                   Next
                   ' DOALLSET writes the run request through AllKmkSet; the device runs and the lamp follows.
                   main.runbut.PerformClick()
                   Comchk.AllKmkSet(CShort(OCK.Sdt.shtKmk))
                   OCK.Sdt.KmkCt = -1
                   main.tmMain.Start()
                   Assert.True(Until(Function() main.runbut.BackColor = ONColor))
                   ' Running, the same button asks to stop.
                   main.runbut.PerformClick()
                   Assert.Equal("0", CStr(OCK.Sdt.shtData))
                   ' Offline there is no device to command.
                   MonStat = MonStat And Not &H408
                   main.holdbut.PerformClick()
                   Assert.Equal(0, MonStat And &H400)
               End Sub)
    End Sub

    <Fact>
    Public Sub UploadsWhileTheMonitorRunsTakeTheDeviceValues()
        Online(Sub(main)
                   Dim device As String() = Nothing
                   For i = 0 To 20
                       SetRegisters($"SET 0001 {200 + i}")
                       ' As the upload menu and DOREAD do: the read bit, the block reads, the copy.
                       MonStat = MonStat Or &H10 : count_block = 0
                       Comchk.alldataread_block()
                       Comchk.copyblocktodataRD()
                       MonStat = MonStat And Not &H10
                       Assert.Equal(CStr(200 + i), DataRD(0))
                       ' The first upload, before the monitor starts, holds the device's other values.
                       If device Is Nothing Then
                           device = CType(DataRD.Clone(), String())
                           OCK.Sdt.KmkCt = -1
                           main.tmMain.Start()
                       End If
                       Assert.Equal(device.Skip(1), DataRD.Skip(1))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub MonitorBlockStaysABlockWhenAClickDuringItsExchangeNamesAnotherItem()
        Online(Sub(main)
                   SetRegisters("SET 0100 234")
                   ' A click handled while RWcomm pumps the events, as Upload's write of item 138 is,
                   ' changes the shared item name before the reply is taken.
                   Dim clicks = 0
                   Dim click As Action = Sub() If response_wait Then OCK.Sdt.strKoumoku = Com_Kmk(138) : clicks += 1
                   Using during As New Threading.Timer(Sub() If response_wait Then main.BeginInvoke(click), Nothing, 0, 5)
                       OCK.Sdt.KmkCt = -1
                       main.tmMain.Start()
                       Assert.True(Until(Function() clicks > 3 AndAlso main.pvtxb.Text = "234"))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ErrorLabelGoesWhenItsTimerEnds()
        Dim main As MainDisp = TorreDor.My.MyProject.Forms.MainDisp
        main.Show()
        main.lblmError.Visible = True
        main.SD_tm2s.Start()
        Assert.True(Until(Function() Not main.lblmError.Visible))
        Assert.False(main.SD_tm2s.Enabled)
        main.Hide() : Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ExitAsksAndEndsTheProgram()
        ' From a copy of the program folder with its own home (Mono keeps the registry there), started
        ' without a device; its start-up notices are answered until the main window is left alone.
        Dim dir = ProgramCopy()
        Dim p = StartProgram(dir)
        Try
            Dim quiet = 0
            Assert.True(Until(Function()
                                  If ClickOn("OK") OrElse ClickOn("No") Then quiet = 0 Else If ClickOn("MenuStrip2", 0, 0, False) Then quiet += 1
                                  Thread.Sleep(500)
                                  Return quiet > 4
                              End Function, 60))
            ' File, then its last item Exit; the question is answered Yes.
            ClickOn("MenuStrip2", 30, 10)
            Thread.Sleep(1000)
            ClickOn("MenuStrip2", 70, 190)
            Assert.True(Until(Function() ClickOn("Yes"), 20))
            Assert.True(p.WaitForExit(20000))
        Finally
            If Not p.HasExited Then p.Kill()
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' Clicks at x, y in the shown window named text (Mono names a control's window after its text).
    Private Shared Function ClickOn(text As String, Optional x As Integer = 10, Optional y As Integer = 10, Optional click As Boolean = True) As Boolean
        Dim w = Xdotool("search --onlyvisible --name ""^" & text & "$""").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        If w.Length = 0 Then Return False
        If click Then Xdotool($"mousemove --window {w(0)} {x} {y} click 1")
        Return True
    End Function
End Class
