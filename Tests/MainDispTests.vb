Imports System.Drawing
Imports System.Windows.Forms
Imports TorreDor

' Runs the main window's own members; needs TorreDor's resources and a display (xvfb).
Public Class MainDispTests

    <Fact>
    Public Sub MoziShowShowsTheRowsTheOptionsAndVersionProvide()
        ' One input set to SV selection gives SV2, two give SV3 and SV4; version 5 has no end step.
        OPUSENew = &H1 : DataRD(101) = "0" : DataRD(81) = "1" : DataRD(82) = "0" : DataRD(134) = "5"
        MoziShow()
        Assert.True(BtnVisible(2))
        Assert.False(BtnVisible(3))
        Assert.False(BtnVisible(117))
        DataRD(82) = "1" : DataRD(134) = "7"
        MoziShow()
        Assert.True(BtnVisible(4))
        Assert.True(BtnVisible(117))
        ' Without the DI option no input selects an SV.
        OPUSENew = 0
        MoziShow()
        Assert.False(BtnVisible(2))
    End Sub

    <Fact>
    Public Sub RunStopTakesOutputOffsPlaceInProgramOperation()
        Dim main As MainDisp = TorreDor.My.MyProject.Forms.MainDisp
        main.Show()
        Try
            ' What a click at the place the two share reaches, in program operation and in fixed-value operation.
            Dim place = main.outoffbut.Location + New Size(5, 5)
            DataRD(101) = "2" : MoziShow()
            Assert.Same(main.runbut, main.controlgrb.GetChildAtPoint(place, GetChildAtPointSkip.Invisible))
            Assert.True(main.runtxb.Visible)
            DataRD(101) = "0" : MoziShow()
            Assert.Same(main.outoffbut, main.controlgrb.GetChildAtPoint(place, GetChildAtPointSkip.Invisible))
            Assert.False(main.runtxb.Visible)
        Finally
            main.Hide() : Application.DoEvents()
        End Try
    End Sub

    <Fact>
    Public Sub ResizeScalesFromTheStartupLayoutAndBack()
        Using f As New MainDisp
            Dim b = f.BCSBut(40)
            Dim start As Rectangle = b.Bounds
            Dim fontSize As Single = b.Font.Size
            f.Size = New Size(CInt(Main_Wid * 1.25), CInt(Main_Hei * 1.25))
            Assert.True(b.Width > start.Width AndAlso b.Top > start.Top)
            Assert.True(b.Font.Size > fontSize)
            ' Scaling starts from the saved layout each time, so the startup size restores it.
            f.Size = New Size(CInt(Main_Wid), CInt(Main_Hei))
            Assert.Equal(start, b.Bounds)
            Assert.Equal(fontSize, b.Font.Size)
        End Using
    End Sub
End Class
