' Stand-in for the framework's named Mutex, which Mono keeps inside one process, so a second copy of
' the program never saw the first (Header.Main.vb Sub Main). Compiled into TorreDor under the same full
' name, it takes the framework type's place there. A named mutex is a Unix socket bound to that name
' in the abstract namespace, which the system frees when the process ends; like a Windows mutex
' without "Global\", it holds per session, here per X display.
Imports System.Net
Imports System.Net.Sockets

Namespace Global.System.Threading
    Public NotInheritable Class Mutex
        Private ReadOnly lock As New Socket(AddressFamily.Unix, SocketType.Stream, ProtocolType.Unspecified)
        Private ReadOnly name As String

        Public Sub New(ByVal initiallyOwned As Boolean, ByVal name As String)
            Me.name = name & Environment.GetEnvironmentVariable("DISPLAY")
            If initiallyOwned Then WaitOne(0, False)
        End Sub

        ' True once this process holds the name; tries again until the timeout (ms) has passed.
        Public Function WaitOne(ByVal millisecondsTimeout As Integer, ByVal exitContext As Boolean) As Boolean
            Dim waited As Integer
            Do
                Try
                    lock.Bind(New AbstractName(name))
                    Return True
                Catch ex As SocketException
                    If waited >= millisecondsTimeout AndAlso millisecondsTimeout <> Timeout.Infinite Then Return False
                End Try
                Thread.Sleep(10)
                waited += 10
            Loop
        End Function

        Public Sub Close()
            lock.Close()
        End Sub

        ' sockaddr_un with a leading zero byte in the path: a name in the abstract namespace.
        Private Class AbstractName
            Inherits EndPoint
            Private ReadOnly path As Byte()

            Public Sub New(ByVal name As String)
                path = Text.Encoding.UTF8.GetBytes(name)
            End Sub

            Public Overrides ReadOnly Property AddressFamily As AddressFamily
                Get
                    Return AddressFamily.Unix
                End Get
            End Property

            Public Overrides Function Serialize() As SocketAddress
                Dim address As New SocketAddress(AddressFamily.Unix, 3 + path.Length)
                For i As Integer = 0 To path.Length - 1
                    address(3 + i) = path(i)
                Next
                Return address
            End Function
        End Class
    End Class
End Namespace
