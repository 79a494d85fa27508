Imports System.IO.Ports
Imports MeldeBex

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' STDComm keeps its settings and status in module fields, so these tests run one at a time.
Public Class MeldeBexTests

    ' Leaves the shared settings valid for the tests that open a port after these.
    Private Sub ValidSettings(comm As STDComm)
        comm.Port = "COM1" : comm.BaudRate = "9600" : comm.Parity = Parity.Even
        comm.DataBit = "7" : comm.StopBit = StopBits.One : comm.Flow = Handshake.None
    End Sub

    Private Function OpenError(setup As Action(Of STDComm)) As ComEventArgs
        Dim comm As New STDComm
        Dim got As ComEventArgs = Nothing
        AddHandler comm.ComEvent, Sub(s, e) got = e
        ValidSettings(comm)
        setup(comm)
        comm.ComMsgCheck = True
        Assert.False(comm.PortOpen())
        comm.ComMsgCheck = False
        ValidSettings(comm)
        Return got
    End Function

    <Fact>
    Public Sub BadSettingsStopPortOpenWithTheirCode()
        Assert.Equal(3, OpenError(Sub(c) c.Port = "COM10").ErrCode)
        Assert.Equal(3, OpenError(Sub(c) c.Port = "LPT1").ErrCode)
        Assert.Equal(4, OpenError(Sub(c) c.BaudRate = "1234").ErrCode)
        Assert.Equal(5, OpenError(Sub(c) c.Parity = CType(9, Parity)).ErrCode)
        Assert.Equal(6, OpenError(Sub(c) c.DataBit = "9").ErrCode)
        Assert.Equal(7, OpenError(Sub(c) c.StopBit = CType(9, StopBits)).ErrCode)
        Dim flow = OpenError(Sub(c) c.Flow = CType(9, Handshake))
        Assert.Equal(8, flow.ErrCode)
        Assert.False(String.IsNullOrEmpty(flow.ErrMsg))
    End Sub

    <Fact>
    Public Sub ParsesFieldsOfEachReplyFormat()
        Dim comm As New STDComm
        ' own format: ACK adr sub cmd item(4) data... cs(2) ETX
        Dim own = Chr(6) & "0 $0001" & "00120034" & "AB" & Chr(3)
        comm.SelectProtocol = 0
        Assert.Equal("0012", comm.GetNData(own, 1))
        Assert.Equal("0034", comm.GetNData(own, 2))
        Assert.Equal("", comm.GetNData(own, 3))
        Assert.Equal(2, comm.isDataNum(own))
        ' A "c" group carries 8-digit fields.
        Dim wide = Chr(6) & "0 c0001" & "0000001200000034" & "AB" & Chr(3)
        Assert.Equal("00000034", comm.GetNData(wide, 2))
        Assert.Equal(2, comm.isDataNum(wide))
        ' Modbus ASCII: ':' adr func count data... LRC CR LF
        Dim ascii = ":010304" & "00120034" & "B2" & vbCrLf
        comm.SelectProtocol = 2
        Assert.Equal("0012", comm.GetNData(ascii, 1))
        Assert.Equal("00120034", comm.GetNData(ascii, 0))
        Assert.Equal(2, comm.isDataNum(ascii))
        ' Modbus RTU reply as hex text, CRC excluded
        comm.SelectProtocol = 3
        Assert.Equal("0034", comm.GetNData("010304" & "00120034" & "ABCD", 2))
        ' MEWTOCOL: '%' adr '$' RD data cs CR, bytes swapped by word
        comm.SelectProtocol = 1
        Assert.Equal("34127856", comm.GetNData("%01$RD12345678" & "AB" & vbCr, 0))
        Assert.Equal("7856", comm.GetNData("%01$RD12345678" & "AB" & vbCr, 2))
        Assert.Equal(2, comm.isDataNum("%01$RD12345678" & "AB" & vbCr))
    End Sub
End Class
