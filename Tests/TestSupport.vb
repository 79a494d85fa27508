Imports System.IO

' What several test classes share: a copy of the program folder, the program and the controller's
' stand-in (stubs/start-device.sh) started in such a folder, and xdotool on the test's display.
Module TestSupport
    Public ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs"))

    ' A fresh folder holding the test output's files: the program, its libraries and data files.
    Public Function ProgramCopy() As String
        Dim dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        For Each f In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            If Not Path.GetFileName(f).StartsWith("COM") Then File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Return dir
    End Function

    ' Starts TorreDor.exe in dir with its own home (Mono keeps the registry there) and the pty library.
    Public Function StartProgram(dir As String, Optional args As String = "") As Process
        Dim info As New ProcessStartInfo("mono", "TorreDor.exe " & args) With {.WorkingDirectory = dir, .UseShellExecute = False}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        info.EnvironmentVariables("HOME") = dir
        info.EnvironmentVariables("LD_PRELOAD") = Stubs & "/bin/ptyserial.so"
        Return Process.Start(info)
    End Function

    ' The stand-in on COM1 in folder; it prints "ready ..." once it listens.
    Public Function DeviceStartInfo(folder As String, Optional options As String = "") As ProcessStartInfo
        Return New ProcessStartInfo("bash", $"""{Stubs}/start-device.sh"" ""{folder}"" {options}") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
    End Function

    Public Sub StopDevice(device As Process)
        Process.Start("kill", "-TERM " & device.Id).WaitForExit()
        device.WaitForExit(5000)
    End Sub

    Public Function Xdotool(args As String) As String
        Using p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim out = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return out.Trim()
        End Using
    End Function
End Module
