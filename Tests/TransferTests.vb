Imports System.IO
Imports TorreDor

' The online jobs (upload, download, one item, data clear, refused writes) through the Comcheck
' routines the program's state machine runs for them, with the controller's stand-in on a
' pseudo-terminal linked as COM1 (stubs/start-device.sh); needs a display (xvfb).
Public Class TransferTests

    ' Starts the stand-in with the program's DadrBCS.dat in a fresh folder, loads the item table
    ' as Sub Main does, opens the port with the default settings and runs the job; the job gets a
    ' way to send the stand-in a command line and the writes it stored so far ("stored addr value").
    Private Sub WithDevice(job As Action(Of Action(Of String), Func(Of String())))
        Dim folder = Path.Combine(Path.GetTempPath(), "transfer-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim rows = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DadrBCS.dat"))
        File.WriteAllLines(Path.Combine(folder, "DadrBCS.dat"), rows)
        For n = 0 To rows.Length - 1
            Com_Kmk(n) = rows(n).Split(","c)(1)
            Com_Wrn(n) = CShort(rows(n).Split(","c)(7))
        Next
        Dim device = New Process With {.StartInfo = DeviceStartInfo(folder)}
        Dim lines As New List(Of String)
        AddHandler device.OutputDataReceived, Sub(s, e)
                                                  SyncLock lines
                                                      If e.Data IsNot Nothing Then lines.Add(e.Data)
                                                  End SyncLock
                                              End Sub
        device.Start()
        device.BeginOutputReadLine()
        Dim commands = Path.Combine(folder, "device-commands.txt")
        Dim home = Environment.CurrentDirectory
        Try
            For i = 1 To 100
                If lines.Count > 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.StartsWith("ready", lines(0))
            Environment.CurrentDirectory = folder
            If BCSPort Is Nothing Then BCSPort = New MeldeBex.STDComm
            PortPr.Protocol = 0 : PortPr.Port = "COM1" : PortPr.Speed = "9600" : PortPr.Parity = "2"
            PortPr.Databit = "7" : PortPr.Stopbit = "1" : PortPr.TimeOut = 500 : PortPr.Retry = "3" : PortPr.SendAdr = "0"
            Comchk.LoadComSet()
            Comchk.Protocol_Update1()
            Assert.True(Comchk.SetComChk1())
            job(Sub(line)
                    File.WriteAllText(commands, line)
                    Do While File.Exists(commands) : Threading.Thread.Sleep(50) : Loop
                End Sub, Function()
                             Threading.Thread.Sleep(300)
                             SyncLock lines
                                 Return lines.Where(Function(l) l.StartsWith("stored")).ToArray()
                             End SyncLock
                         End Function)
        Finally
            BCSPort.PortClose()
            ComStat = ComStat And Not 1
            Environment.CurrentDirectory = home
            StopDevice(device)
            Directory.Delete(folder, True)
        End Try
    End Sub

    ' What DOREAD does: the block reads, then the copy into DataRD.
    Private Sub Upload()
        count_block = 0
        Comchk.alldataread_block()
        Comchk.copyblocktodataRD()
        Assert.Equal(14, count_block)
    End Sub

    <Fact>
    Public Sub UploadTakesTheDeviceValues()
        WithDevice(Sub(command, stored)
                       command("SET 0001 250")
                       DataRD(0) = "0"
                       Upload()
                       Assert.Equal("250", DataRD(0))
                   End Sub)
    End Sub

    <Fact>
    Public Sub DownloadWritesEveryItemInWriteOrder()
        WithDevice(Sub(command, stored)
                       Upload()
                       DataRD(0) = "450"
                       Comchk.AllKmkSet(0)
                       ' Item 72 (sensor type) comes first in the write order.
                       Assert.StartsWith("stored " & Com_Kmk(72) & " ", stored()(0))
                       Assert.Contains("stored 0001 450", stored())
                   End Sub)
    End Sub

    <Fact>
    Public Sub AnEditedItemIsWrittenAndReadBack()
        ' As Subdisp_set queues item 36 (derivative time) = 300 and DOALLSET writes and reads it.
        WithDevice(Sub(command, stored)
                       Upload()
                       OCK.Sdt.shtKmk = "36" : OCK.Sdt.shtData = "300" : OCK.Sdt.strData = "012C"
                       DataRD(35) = "0"
                       Comchk.AllKmkSet(36)
                       Comchk.AllData_RD(36)
                       Assert.Equal({"stored 003E 300"}, stored())
                       Assert.Equal("300", DataRD(35))
                   End Sub)
    End Sub

    <Fact>
    Public Sub DataClearRestoresTheDefaultsAndReadsThemBack()
        WithDevice(Sub(command, stored)
                       command("SET 0001 250")
                       Upload()
                       Assert.True(Comchk.OneKmkSet(140, Com_Kmk(140), "1234", False, False, 255, 0, 0))
                       Assert.True(Comchk.OneKmkSet(138, Com_Kmk(138), "0001", False, False, 255, 0, 0))
                       Upload()
                       Assert.Equal("0", DataRD(0))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ARefusedWriteIsListedAndTheDownloadGoesOn()
        WithDevice(Sub(command, stored)
                       command("REFUSE 0003")
                       Upload()
                       resetcom_errormemory()
                       DataRD(0) = "450"
                       Comchk.AllKmkSet(0)
                       Assert.Contains("stored 0001 450", stored())
                       Assert.Equal(1L, errorno)
                       Dim list As Sub_error = TorreDor.My.MyProject.Forms.Sub_error
                       list.Show()
                       Try
                           Assert.Equal(1, list.DataGridView1.Rows.Count)
                           Assert.Equal(TorreDor.My.Resources.ResourceManager.GetString("btn003"), CStr(list.DataGridView1(1, 0).Value))
                       Finally
                           list.Close()
                       End Try
                       ' A refusal whose code is outside the protocol's list is no success either.
                       For Each reply In {(0, Chr(21) & " 7" & "00" & Chr(3)), (2, ":018304" & "78" & vbCrLf), (3, Chr(1) & Chr(&H83) & Chr(4) & "ab")}
                           BCSPort.SelectProtocol = reply.Item1
                           Assert.Equal(99, Comchk.ComErrMk(reply.Item2))
                       Next
                   End Sub)
    End Sub
End Class
