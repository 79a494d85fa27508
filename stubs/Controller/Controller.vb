' Stands in for the temperature controller, a device that is not rebuilt here: a plain register
' table that answers the program's requests on one end of a pseudo-terminal pair (stubs/start-device.sh
' makes the pair and links the other end as COM1 in the program folder).
'   mono Controller.exe PTY [--protocol 0] [--address N] [--table DadrBCS.dat] [--commands FILE]
' Protocols as STDComm.SelectProtocol numbers them: 0 own format, 1 MEWTOCOL, 2 Modbus ASCII,
' 3 Modbus RTU. The address defaults to the program's: 0 for the own format, 1 for the others.
' The table starts from DadrBCS.dat's defaults (column 2 address in hex, column 7 default) and the
' product code 1736 at 0000. Reads return what is stored, writes store, and data "1234" written to
' item 140's address restores the defaults; run, hold, output-off, manual and AT commands also show
' in the status words (ShowState); each stored write is printed ("stored addr value"). Lines
' "SET addr value" (address in hex, value in decimal) written to the commands file change a register
' while it runs, and "REFUSE addr" makes it refuse every later write there; the file is then deleted.
Imports System.IO
Imports System.Text

Module Controller
    Private ReadOnly Table As New Dictionary(Of Integer, Integer)
    Private ReadOnly Refused As New HashSet(Of Integer)
    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    Private TablePath As String = "DadrBCS.dat"
    Private Protocol As Integer
    Private Station As Integer = -1
    Private ResetAddress As Integer = -1

    Sub Main(args As String())
        Dim commands As String = Nothing
        For i = 1 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--protocol" : Protocol = CInt(args(i + 1))
                Case "--address" : Station = CInt(args(i + 1))
                Case "--table" : TablePath = args(i + 1)
                Case "--commands" : commands = args(i + 1)
            End Select
        Next
        If Station < 0 Then Station = If(Protocol = 0, 0, 1)
        LoadDefaults()
        If commands IsNot Nothing Then
            Dim watcher As New Threading.Thread(Sub() WatchCommands(commands))
            watcher.IsBackground = True
            watcher.Start()
        End If
        Using port As New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Console.WriteLine("ready " & args(0))
            Dim got As New List(Of Byte)
            Dim buf(255) As Byte
            Dim last = Date.Now
            Do
                Dim n = port.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                ' RTU frames are told apart by silence: bytes left before a pause are dropped.
                If Protocol = 3 AndAlso (Date.Now - last).TotalMilliseconds > 20 Then got.Clear()
                last = Date.Now
                got.AddRange(buf.Take(n))
                Dim frame As Byte() = NextFrame(got)
                Do While frame IsNot Nothing
                    Dim reply As String
                    SyncLock Table
                        Select Case Protocol
                            Case 0 : reply = AnswerOwn(Latin1.GetString(frame))
                            Case 1 : reply = AnswerMew(Latin1.GetString(frame))
                            Case 2 : reply = AnswerAscii(Latin1.GetString(frame))
                            Case Else : reply = AnswerRtu(frame)
                        End Select
                    End SyncLock
                    If reply IsNot Nothing Then
                        port.Write(Latin1.GetBytes(reply), 0, reply.Length)
                        port.Flush()
                    End If
                    frame = NextFrame(got)
                Loop
            Loop
        End Using
    End Sub

    Private Sub LoadDefaults()
        Dim lines = File.ReadAllLines(TablePath)
        Table.Clear()
        For Each line In lines
            Dim f = line.Split(","c)
            If f.Length >= 7 Then Table(CInt("&H" & f(1))) = CInt(Val(f(6))) And &HFFFF
        Next
        If lines.Length > 140 Then ResetAddress = CInt("&H" & lines(140).Split(","c)(1))
        Table(0) = 1736
    End Sub

    Private Sub WatchCommands(path As String)
        Do
            If File.Exists(path) Then
                For Each line In File.ReadAllLines(path)
                    Dim w = line.Split(" "c)
                    If w.Length = 3 AndAlso w(0) = "SET" Then
                        SyncLock Table
                            Table(CInt("&H" & w(1))) = CInt(w(2)) And &HFFFF
                        End SyncLock
                    End If
                    If w.Length = 2 AndAlso w(0) = "REFUSE" Then
                        SyncLock Table
                            Refused.Add(CInt("&H" & w(1)))
                        End SyncLock
                    End If
                Next
                File.Delete(path)
            End If
            Threading.Thread.Sleep(200)
        Loop
    End Sub

    ' One whole request off the front of what was read: STX..ETX, '%'..CR, ':'..LF, or 8 bytes for
    ' RTU (every request the program makes). A request starts at the last start character before its
    ' end character (a probe in another protocol may leave a stray one); bytes before it are dropped.
    Private Function NextFrame(got As List(Of Byte)) As Byte()
        Dim length = 8
        If Protocol <> 3 Then
            Dim mark = CByte(Choose(Protocol + 1, 2, &H25, &H3A))
            Dim start = got.IndexOf(mark)
            If start < 0 Then got.Clear() : Return Nothing
            length = got.IndexOf(CByte(Choose(Protocol + 1, 3, 13, 10)), start) + 1
            If length > 0 Then start = got.LastIndexOf(mark, length - 1) : length -= start
            got.RemoveRange(0, start)
        End If
        If length = 0 OrElse got.Count < length Then Return Nothing
        Dim frame = got.Take(length).ToArray()
        got.RemoveRange(0, length)
        Return frame
    End Function

    ' Reads count words from address as hex text; Nothing when the first address holds no register.
    ' Addresses inside a block that hold none read 0.
    Private Function Read(address As Integer, count As Integer) As String
        If Not Table.ContainsKey(address) OrElse count < 1 OrElse count > 125 Then Return Nothing
        Read = ""
        For a = address To address + count - 1
            Read &= If(Table.ContainsKey(a), Table(a), 0).ToString("X4")
        Next
    End Function

    ' Stores one word; False when the address holds no register or is refused.
    Private Function Write(address As Integer, value As Integer) As Boolean
        If Not Table.ContainsKey(address) OrElse Refused.Contains(address) Then Return False
        Table(address) = value
        Console.WriteLine("stored " & address.ToString("X4") & " " & value)
        If address = ResetAddress AndAlso value = &H1234 Then LoadDefaults()
        Select Case address
            Case &HE3 : ShowState(&H10E, &H5000, Choose(value + 1, 0, &H1000, &H5000))
            Case &H47 : ShowState(&H10E, &H200, If(value = 1, &H200, 0))
            Case &HE2 : ShowState(&H10E, &H400, If(value = 1, &H400, 0))
            Case &HE6 : ShowState(&H10D, &H600, Choose(value + 1, 0, &H200, &H600))
        End Select
        Return True
    End Function

    ' As a controller does, a command written shows in its status words (items 131 STATUS at 010D,
    ' 132 STATUS2 at 010E): item 119 (00E3) 0 stop, 1 run, 2 hold; item 45 (0047) output off;
    ' item 139 (00E2) manual; item 33 (00E6) 1 AT, 2 AT-S running. Other values leave them.
    Private Sub ShowState(register As Integer, mask As Integer, bits As Object)
        If bits IsNot Nothing AndAlso Table.ContainsKey(register) Then Table(register) = (Table(register) And Not mask) Or CInt(bits)
    End Sub

    Private Function IsHex(text As String) As Boolean
        Return text.Length > 0 AndAlso text.All(Function(c) Uri.IsHexDigit(c))
    End Function

    ' Own format: STX adr sub cmd item [data | count] cs ETX, cmd " " reads one, "P" writes one,
    ' "$" reads count words. Reply ACK adr sub cmd item data cs ETX; refusal NAK adr code cs ETX,
    ' code 1 for a bad command or frame, 2 for an unknown item. Other stations are not answered.
    Private Function AnswerOwn(f As String) As String
        If f.Length < 5 OrElse f(1) <> ChrW(32 + Station) Then Return Nothing
        Dim body = f.Substring(1, f.Length - 4)
        Dim code = "1"
        If f.Substring(f.Length - 3, 2) = OwnSum(body) AndAlso body.Length >= 7 AndAlso
           body.Length = 7 + If(body(2) = " ", 0, 4) AndAlso IsHex(body.Substring(3)) Then
            Dim item = CInt("&H" & body.Substring(3, 4))
            Dim data As String = Nothing
            Select Case body(2)
                Case " "c : data = Read(item, 1)
                Case "$"c : data = Read(item, CInt("&H" & body.Substring(7)))
                Case "P"c : If Write(item, CInt("&H" & body.Substring(7))) Then data = body.Substring(7)
            End Select
            If data IsNot Nothing Then Return ChrW(6) & body.Substring(0, 7) & data & OwnSum(body.Substring(0, 7) & data) & ChrW(3)
            If " $P".Contains(body(2)) Then code = "2"
        End If
        Return ChrW(&H15) & f(1) & code & OwnSum(f(1) & code) & ChrW(3)
    End Function

    ' The own format's sum, as STDComm's Mkchecksum makes it: the code of the first character of
    ' the last whole character pair, one more when that pair adds up past FFh, in two hex digits.
    Private Function OwnSum(text As String) As String
        If text.Length < 2 Then Return "00"
        Dim i = (text.Length - 2) And Not 1
        Return (AscW(text(i)) + If(AscW(text(i)) + AscW(text(i + 1)) >= 256, 1, 0)).ToString("X2")
    End Function

    ' MEWTOCOL: "%" adr(2) "#" RD|WD "D" item(4) [count(4) | words] cs CR, words low byte first,
    ' the sum taken from "%" on. Reply "%" adr "$" RD|WD [words] cs CR with the sum taken after
    ' "%"; refusal "%" adr "!" code cs CR (40 sum, 41 format, 42 command, 61 unknown address).
    Private Function AnswerMew(f As String) As String
        If f.Length < 13 OrElse f.Substring(1, 2) <> Station.ToString("00") Then Return Nothing
        Dim body = f.Substring(0, f.Length - 3)
        Dim code As String
        Dim data As String = Nothing
        If f.Substring(f.Length - 3, 2) <> MewSum(body) Then
            code = "40"
        ElseIf body.Substring(3, 1) <> "#" OrElse body.Substring(6, 1) <> "D" OrElse Not IsHex(body.Substring(7)) OrElse (body.Length - 11) Mod 4 <> 0 Then
            code = "41"
        ElseIf body.Substring(4, 2) = "RD" Then
            data = Read(CInt("&H" & body.Substring(7, 4)), If(body.Length = 11, 1, CInt("&H" & body.Substring(11))))
            If data IsNot Nothing Then data = SwapBytes(data)
            code = "61"
        ElseIf body.Substring(4, 2) = "WD" AndAlso body.Length > 11 Then
            Dim words = SwapBytes(body.Substring(11))
            Dim item = CInt("&H" & body.Substring(7, 4))
            data = ""
            For i = 0 To words.Length \ 4 - 1
                If Not Write(item + i, CInt("&H" & words.Substring(i * 4, 4))) Then data = Nothing
            Next
            code = "61"
        Else
            code = "42"
        End If
        Dim reply = f.Substring(0, 3) & If(data Is Nothing, "!" & code, "$" & body.Substring(4, 2) & data)
        Return reply & MewSum(reply.Substring(1)) & ChrW(13)
    End Function

    Private Function SwapBytes(words As String) As String
        SwapBytes = ""
        For i = 0 To words.Length \ 4 - 1
            SwapBytes &= words.Substring(i * 4 + 2, 2) & words.Substring(i * 4, 2)
        Next
    End Function

    Private Function MewSum(text As String) As String
        Return ((-text.Sum(Function(c) AscW(c))) And &HFF).ToString("X2")
    End Function

    ' Modbus ASCII: ":" hex of the Modbus frame, LRC, CR LF. A bad LRC is not answered.
    Private Function AnswerAscii(f As String) As String
        If f.Length < 9 OrElse Not IsHex(f.Substring(1, f.Length - 3)) OrElse f.Length Mod 2 = 0 Then Return Nothing
        Dim frame = Enumerable.Range(0, (f.Length - 3) \ 2).Select(Function(i) CByte("&H" & f.Substring(1 + i * 2, 2))).ToArray()
        If (frame.Aggregate(0, Function(s, b) s + b) And &HFF) <> 0 Then Return Nothing
        Dim reply = AnswerModbus(frame.Take(frame.Length - 1).ToArray())
        If reply Is Nothing Then Return Nothing
        Dim lrc = CByte((-reply.Aggregate(0, Function(s, b) s + b)) And &HFF)
        Return ":" & String.Concat(reply.Concat({lrc}).Select(Function(b) b.ToString("X2"))) & vbCrLf
    End Function

    ' Modbus RTU: the frame's bytes, CRC low byte first. A bad CRC is not answered.
    Private Function AnswerRtu(f As Byte()) As String
        If Crc(f) <> 0 Then Return Nothing
        Dim reply = AnswerModbus(f.Take(f.Length - 2).ToArray())
        If reply Is Nothing Then Return Nothing
        Dim sum = Crc(reply)
        Return Latin1.GetString(reply.Concat({CByte(sum And &HFF), CByte(sum >> 8)}).ToArray())
    End Function

    Private Function Crc(bytes As Byte()) As Integer
        Crc = &HFFFF
        For Each b In bytes
            Crc = Crc Xor b
            For i = 1 To 8
                Crc = If((Crc And 1) = 1, (Crc >> 1) Xor &HA001, Crc >> 1)
            Next
        Next
    End Function

    ' adr func addr(2) count|value(2), without the check. 03/04 read, 06 writes one; exceptions
    ' func+80h with 01 unknown function, 02 unknown address, 03 bad count. Other stations: Nothing.
    Private Function AnswerModbus(m As Byte()) As Byte()
        If m.Length < 2 OrElse m(0) <> Station Then Return Nothing
        Dim code As Byte = 1
        If m.Length = 6 AndAlso (m(1) = 3 OrElse m(1) = 4) Then
            Dim count = m(4) * 256 + m(5)
            Dim data = Read(m(2) * 256 + m(3), count)
            If data IsNot Nothing Then
                Return {m(0), m(1), CByte(count * 2)}.Concat(Enumerable.Range(0, count * 2).Select(Function(i) CByte("&H" & data.Substring(i * 2, 2)))).ToArray()
            End If
            code = If(Table.ContainsKey(m(2) * 256 + m(3)), 3, 2)
        ElseIf m.Length = 6 AndAlso m(1) = 6 Then
            If Write(m(2) * 256 + m(3), m(4) * 256 + m(5)) Then Return m
            code = 2
        End If
        Return {m(0), CByte(m(1) Or &H80), code}
    End Function
End Module
