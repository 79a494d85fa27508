Imports System.IO
Imports MeldeBex

' Frame exchanges through STDComm.RWcomm with the controller's stand-in (stubs/start-device.sh) on a
' pseudo-terminal linked as COM1. Tests.vbproj preloads stubs/bin/ptyserial.so into the test host.
Public Class DeviceLinkTests

    ' Starts the stand-in with a small table in a fresh folder, opens COM1 there with the given
    ' protocol and runs the exchanges.
    Private Sub WithDevice(protocol As Integer, options As String, exchanges As Action(Of STDComm))
        ' Each run gets its own uniquely named temporary folder, so a table or folder left behind
        ' by an earlier run never collides with this one.
        Dim folder = Path.Combine(Path.GetTempPath(), "devicelink-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' The seventh field of each row is the item's value: 0000 holds 1736, 0001 holds 5 and
        ' 0002 holds -1 until a test writes it.
        File.WriteAllLines(Path.Combine(folder, "DadrBCS.dat"),
                           {"0,0000,0,0,0,32767,1736,72,0", "1,0001,18,1,0,9999,5,75,0", "2,0002,18,1,0,9999,-1,73,0"})
        Dim device = Process.Start(DeviceStartInfo(folder, $"--protocol {protocol} {options}"))
        Dim home = Environment.CurrentDirectory
        Dim comm As New STDComm
        Try
            Assert.StartsWith("ready", device.StandardOutput.ReadLine())
            Environment.CurrentDirectory = folder
            ' BaudRate is set first because it also sets the RTU pre-send wait, which would
            ' otherwise stay 0; 9600 gives 4 ms.
            comm.BaudRate = "9600"
            comm.SelectProtocol = protocol
            comm.TimeOut = 500
            Assert.True(comm.PortOpen())
            exchanges(comm)
        Finally
            comm.PortClose()
            Environment.CurrentDirectory = home
            StopDevice(device)
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub OwnFormatReadsWritesReadsBlocksAndRefusesUnknownItems()
        WithDevice(0, "", Sub(comm)
                              ' Field 1 of the reply is the value in hex: 1736 = 6 × 256 + 200 =
                              ' &H06C8.
                              Assert.Equal("06C8", comm.GetNData(comm.RWcomm(" ", " ", " ", "0000", "", 1), 1))
                              Assert.StartsWith(Chr(6), comm.RWcomm(" ", " ", "P", "0002", "0010", 1))
                              ' The block read of two items from 0001 gives 5 as 0005 and the 0010
                              ' just written to 0002.
                              Dim block = comm.RWcomm(" ", " ", "$", "0001", "", 1, "0002")
                              Assert.Equal({"0005", "0010"}, {comm.GetNData(block, 1), comm.GetNData(block, 2)})
                              ' An unknown item is answered with NAK (&H15) followed by " 2".
                              Assert.StartsWith(Chr(&H15) & " 2", comm.RWcomm(" ", " ", " ", "0005", "", 1))
                          End Sub)
    End Sub

    <Fact>
    Public Sub ModbusAsciiReadsWritesAndRefusesUnknownAddresses()
        WithDevice(2, "", Sub(comm)
                              Assert.Equal("06C8", comm.GetNData(comm.RWcomm("01", "00", "03", "0000", "", 1, "0001"), 1))
                              ' The write reply echoes the request; its LRC is -(01 + 06 + 00 + 02
                              ' + 00 + 10) = -&H19, which masks to E7.
                              Assert.Equal(":010600020010E7" & vbCrLf, comm.RWcomm("01", "00", "06", "0002", "0010", 1))
                              Assert.Equal("00050010", comm.GetNData(comm.RWcomm("01", "00", "03", "0001", "", 1, "0002"), 0))
                              ' An unknown register gives function 83 (03 with its high bit set)
                              ' and exception code 02.
                              Assert.StartsWith(":018302", comm.RWcomm("01", "00", "03", "0005", "", 1, "0001"))
                          End Sub)
    End Sub

    <Fact>
    Public Sub ModbusAsciiReadAfterAStrayStartIsAnswered()
        ' The port scan's own-format probe for address 26 carries a ':' and no line feed.
        WithDevice(2, "", Sub(comm)
                              ' Switching to the own format sends a frame that opens with ':' and
                              ' has no line feed; RWcomm returns Nothing.
                              comm.SelectProtocol = 0
                              Assert.Null(comm.RWcomm(":", " ", " ", "0000", "", 1))
                              ' No reply is kept, and the last reply's data is then empty.
                              Assert.Equal("", comm.GetNData())
                              comm.SelectProtocol = 2
                              Assert.Equal("06C8", comm.GetNData(comm.RWcomm("01", "00", "03", "0000", "", 1, "0001"), 1))
                          End Sub)
    End Sub

    <Fact>
    Public Sub ModbusRtuReadsWritesAndRefusesUnknownAddresses()
        WithDevice(3, "", Sub(comm)
                              ' OutputBuffer holds the reply as hex text here: the echo of the
                              ' write, then the 8302 exception at 561.
                              Assert.NotNull(comm.RWcomm("01", "00", "06", "0002", "0010", 1))
                              Assert.StartsWith("010600020010", comm.OutputBuffer)
                              comm.RWcomm("01", "00", "03", "0001", "", 1, "0002")
                              Assert.Equal({"0005", "0010"}, {comm.GetNData(, 1), comm.GetNData(, 2)})
                              comm.RWcomm("01", "00", "03", "0005", "", 1, "0001")
                              Assert.StartsWith("018302", comm.OutputBuffer)
                          End Sub)
    End Sub

    <Fact>
    Public Sub MewtocolReadsWritesAndRefusesUnknownAddresses()
        WithDevice(1, "", Sub(comm)
                              ' The data "1000" is stored as 0010 because MEWTOCOL swaps the bytes
                              ' of each word, as the read at 569 shows.
                              Assert.StartsWith("%01$WD", comm.RWcomm("01", "", "WD", "0002", "1000", 1))
                              Assert.Equal("00050010", comm.GetNData(comm.RWcomm("01", "", "RD", "0001", "0002", 1), 0))
                              Assert.StartsWith("%01!61", comm.RWcomm("01", "", "RD", "0005", "", 1))
                          End Sub)
    End Sub

    <Fact>
    Public Sub UnansweredRequestIsRetriedUntilTheTimeoutsRunOut()
        WithDevice(0, "--address 5", Sub(comm)
                                         comm.TimeOut = 200
                                         Dim watch = Stopwatch.StartNew()
                                         Assert.Null(comm.RWcomm(" ", " ", " ", "0000", "", 3))
                                         Assert.InRange(watch.ElapsedMilliseconds, 600, 3000)
                                     End Sub)
    End Sub
End Class
