' Stand-in for the clipboard's image members: Mono's clipboard takes an image but gives none back
' (GetData(DataFormats.Bitmap) returns Nothing). It is compiled into TorreDor, so the print path's
' unqualified Clipboard calls reach it; it holds the window image that the stand-in for
' Alt+PrintScreen (SendKeys.vb) puts there until the print path takes it or clears it.
Public Class Clipboard
    Private Shared picture As Image

    Public Shared Sub SetImage(ByVal image As Image)
        picture = image
    End Sub

    Public Shared Function ContainsImage() As Boolean
        Return picture IsNot Nothing
    End Function

    Public Shared Function GetData(ByVal format As String) As Object
        If format = DataFormats.Bitmap Then Return picture
        Return System.Windows.Forms.Clipboard.GetData(format)
    End Function

    Public Shared Sub Clear()
        picture = Nothing
        System.Windows.Forms.Clipboard.Clear()
    End Sub
End Class
