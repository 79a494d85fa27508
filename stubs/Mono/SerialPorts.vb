' Stand-in for SerialPort.GetPortNames under Mono, which lists /dev/tty* and never COMn. Mono opens a
' port name such as COM1 as the file of that name in the working directory (the program folder), so
' the ports here are the COMn links found there (stubs/start-device.sh makes one). Elsewhere the
' framework's list is handed on.
Module MonoSerialPorts
    Public Function GetPortNames() As String()
        If Type.GetType("Mono.Runtime") Is Nothing Then Return System.IO.Ports.SerialPort.GetPortNames()
        Return (From f In System.IO.Directory.GetFiles(System.Windows.Forms.Application.StartupPath, "COM*")
                Select name = System.IO.Path.GetFileName(f) Where name Like "COM#*" AndAlso Not name.Contains(".")).ToArray()
    End Function
End Module
