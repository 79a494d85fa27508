' Stand-in for the Visual Basic run-time's ChDrive, which throws under Mono on a path with no drive
' letter ("/..."). It is compiled into TorreDor, so the program's unqualified ChDrive calls reach it
' before the run-time library's; a path that names a drive is still handed on.
Module MonoFileSystem
    Public Sub ChDrive(ByVal Drive As String)
        If Drive Like "[A-Za-z]:*" Then Microsoft.VisualBasic.FileSystem.ChDrive(Drive)
    End Sub
End Module
