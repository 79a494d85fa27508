Imports System.IO
Imports System.Threading

' The connect path at start-up: Sub Main reads item 0000 with the saved settings (none here: the
' defaults) and DOPRS takes the controller only when it answers the product code 1736. TorreDor.exe
' runs from a copy of the program folder, with the controller's stand-in on COM1 there, on the
' test's display; xdotool finds its windows by their text.
Public Class ConnectTests

    ' Waits up to the given seconds for a window showing text.
    Private Shared Function Shown(text As String, Optional seconds As Integer = 30) As Boolean
        For i = 0 To seconds * 2
            If Xdotool("search --onlyvisible --name ""^" & text & "$""") <> "" Then Return True
            Thread.Sleep(500)
        Next
        Return False
    End Function

    ' Starts the stand-in with the product code and SV (item 1) given, then the program, in a
    ' fresh copy of the program folder with its own home (Mono keeps the registry there).
    Private Shared Sub WithController(productCode As Integer, check As Action)
        Dim dir = ProgramCopy()
        File.WriteAllLines(Path.Combine(dir, "device-commands.txt"), {"SET 0000 " & productCode, "SET 0001 123"})
        Dim device = Process.Start(DeviceStartInfo(dir))
        Dim program As Process = Nothing
        Try
            Assert.StartsWith("ready", device.StandardOutput.ReadLine())
            program = StartProgram(dir)
            check()
        Finally
            If program IsNot Nothing AndAlso Not program.HasExited Then program.Kill()
            program?.WaitForExit()
            StopDevice(device)
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub TheControllerWithTheProductCodeIsReadWithoutAQuestion()
        WithController(1736, Sub()
                                 Assert.True(Shown("123"))
                                 Assert.False(Shown("Retry", 0))
                             End Sub)
    End Sub

    <Fact>
    Public Sub ADeviceWithAnotherProductCodeIsRefused()
        WithController(1000, Sub()
                                 Assert.True(Shown("Retry"))
                                 Assert.False(Shown("123", 0))
                             End Sub)
    End Sub
End Class
