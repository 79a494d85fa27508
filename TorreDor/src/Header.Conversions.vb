' Works out an alarm setting range and converts numbers to and from binary digit strings.
' KeihouHaniChk reads the sensor table and decimal position from OCK.UDS and takes the span from
' either DataRD or the rated limits. It then picks the minimum and maximum by alarm mode, writes
' them into OCK.SHI and returns them as formatted text. RollRight shifts a value right by turning
' it into a digit string with DecToBin, dropping n trailing digits and reading the rest back with
' BinToDec.
Option Explicit On

Imports System.Data.SqlClient
Imports MeldeBex
Imports TorreDor.Var_declare
Imports TorreDor.Pub_Function
Imports TorreDor.Protocol

Partial Module Header
#Region "  制御    "

    ''' <summary>
    ''' 計補範囲チェック
    ''' </summary>
    ''' <param name="nCom">設定番号(0～)</param>
    ''' <param name="iTen">小数点位置</param>
    ''' <param name="strTen">小数点書式</param>
    Private Function KeihouHaniChk(ByVal nCom As Short, ByVal iTen As Short, ByVal strTen As String) As String

        Dim ShuryokuMax As Single
        Dim ShuryokuMsg As String

        Dim KeihouHantei As Short
        Dim KeihouMin As Single
        Dim KeihouMax As Single
        Dim KeihouMinus As Single
        Dim KeihouPlus As Single

        Dim SensorTbl As Short

        SensorTbl = OCK.UDS.sensor
        ' The decimal position always comes from OCK.UDS.Point, replacing whatever the caller
        ' passed.
        iTen = OCK.UDS.Point

        ' Sensor tables 30 to 35 take their limits from DataRD(72) and DataRD(73), with the larger
        ' raw value becoming the plus side; other tables use the rated high and low.
        If 29 < SensorTbl AndAlso SensorTbl < 36 Then
            If Val(DataRD(72)) >= Val(DataRD(73)) Then
                KeihouPlus = MakeText(73, DataRD(72), False) 'Amax
                KeihouMinus = MakeText(74, DataRD(73), False)
            Else
                KeihouPlus = MakeText(74, DataRD(73), False)
                KeihouMinus = MakeText(73, DataRD(72), False)
            End If
            ShuryokuMax = KeihouPlus - KeihouMinus
        Else
            KeihouPlus = OCK.UDS.RatedHeight
            KeihouMinus = OCK.UDS.RatedLow
            ShuryokuMax = KeihouPlus - KeihouMinus
        End If


        KeihouHantei = DataRD(nCom - 1) '警報動作方法(10)

        ' Mode 0 and any unlisted mode leave both limits at 0. With a span of 10 and iTen 1, mode
        ' 1 gives -10 to 10 and mode 3 gives 0 to 10.
        Select Case KeihouHantei
            Case 0 '動作しない
            Case 1, 2, 9, 10 '上下限独立警報,切替動作警報（メイン側通知，上下限警報)
                KeihouMin = Math.Round(-ShuryokuMax, iTen)
                KeihouMax = Math.Round(ShuryokuMax, iTen)
            Case 3, 4, 5, 6, 11, 12 '上限警報,切替動作警報（メイン側通知，上限警報）
                KeihouMin = 0
                KeihouMax = Math.Round(ShuryokuMax, iTen)
            Case 7, 8 '下限警報,切替動作警報（メイン側通知，下限警報）
                KeihouMin = Math.Round(KeihouMinus, iTen)
                KeihouMax = Math.Round(KeihouPlus, iTen)
        End Select
        OCK.SHI.LowSet = KeihouMin
        OCK.SHI.HightSet = KeihouMax
        ShuryokuMsg = Format(KeihouMin, strTen) & " " & My.Resources.msg038 & " " & Format(KeihouMax, strTen)

        KeihouHaniChk = ShuryokuMsg

    End Function

    Public Function RollRight(ByVal Value As Long, ByVal n As Byte) As Long
        Dim BinStr As String
        BinStr = DecToBin(Value)
        ' For example, 12 gives "1100" and n=2 keeps "11", which is 3. When n is at least the
        ' digit count, the result is 0.
        If n < Len(BinStr) Then
            BinStr = Left(BinStr, Len(BinStr) - n)
            RollRight = BinToDec(BinStr)
        Else
            RollRight = 0
        End If
    End Function

    '10進数→2進数
    Public Function DecToBin(ByVal Value As Long) As String
        Dim i As Integer
        ' Each set bit is written from the right and then cleared, so the loop stops once Value is
        ' 0. The final Mid keeps only the last i digits, so 5 gives "101" and 0 gives "0".
        DecToBin = New String("0", 32)
        Do
            If (Value And 2 ^ i) <> 0 Then
                Mid(DecToBin, 32 - i, 1) = "1"
                Value = Value Xor (2 ^ i)
            End If
            i = i + 1
        Loop Until Value = 0
        DecToBin = Mid(DecToBin, 33 - i)
    End Function

    '2進数→10進数
    Public Function BinToDec(ByVal Value As String) As Long
        Dim i As Integer
        Dim j As Integer
        ' The digits are read right to left, with j as the bit weight. Any character other than
        ' "0" or "1" raises error 5, and an empty string returns 0.
        For i = Len(Value) To 1 Step -1
            Select Case Asc(Mid(Value, i, 1))
                Case 48 '"0"
                Case 49 '"1"
                    BinToDec = BinToDec + 2 ^ j
                Case Else
                    Err.Raise(5)
            End Select
            j = j + 1
        Next i
    End Function

#End Region


End Module
