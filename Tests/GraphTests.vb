Imports System.Drawing
Imports TorreDor

Public Class GraphTests
    ' The pattern guide puts point i on grid line i and scales the values between the points'
    ' highest value and the lower limit set through DnScale, here lower than any point.
    <Fact>
    Public Sub StepPointsSitOnGridAndRange()
        Dim hani As New uctPTNGuide.HANI_SET
        hani.下限 = -500
        Dim xy = uctPTNGuide.StepPoints(New Single() {0, 100, 300, 300, 200, 200, -100, -100, -200, -200}, 94, 104, hani)
        Assert.Equal(10, xy.Length)
        Assert.Equal(New PointF(0, 37.5), xy(0))
        Assert.Equal(New PointF(20, 0), xy(2))
        Assert.Equal(New PointF(90, 62.5), xy(9))
    End Sub
End Class
