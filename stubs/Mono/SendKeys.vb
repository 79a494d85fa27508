' Stand-in for the keystroke Alt+PrintScreen ("%{PRTSC}"), which Graph's print path sends so that
' the system puts an image of the active window on the clipboard: under Mono nothing answers that
' key. It is compiled into TorreDor, so the program's unqualified SendKeys calls reach it before
' the framework's; it copies the active window's area of the screen to the clipboard itself
' (Clipboard.vb).
Public Class SendKeys
    Public Shared Sub SendWait(ByVal keys As String)
        ' Without a window manager (Xvfb) no form is active: the window the caller brought to the
        ' top (TopMost) is the one in front.
        Dim active As Form = Form.ActiveForm
        If active Is Nothing Then
            For Each f As Form In Application.OpenForms
                If f.TopMost Then active = f
            Next
        End If
        ' No frame is drawn around a window here, so the window's image is its client area.
        Dim area As Rectangle = active.RectangleToScreen(active.ClientRectangle)
        Dim shot As New Bitmap(area.Width, area.Height)
        Using g As Graphics = Graphics.FromImage(shot)
            g.CopyFromScreen(area.Location, Point.Empty, area.Size)
        End Using
        Clipboard.SetImage(shot)
    End Sub
End Class
