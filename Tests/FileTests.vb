Imports System.Reflection
Imports System.Windows.Forms
Imports TorreDor

' The settings-file and offline-edit jobs through the program's own routines; needs a display (xvfb).
Public Class FileTests

    <Fact>
    Public Sub SavedFileLoadsBackAndAFailedLoadChangesNothing()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "FileTests.b2td")
        If IO.File.Exists(path) Then IO.File.SetAttributes(path, IO.FileAttributes.Normal) : IO.File.Delete(path)
        For i As Integer = 0 To AdrNo_all : DataRD(i) = CStr(i + 10) : Next
        GetType(Header).GetMethod("SaveFileDT", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {path})
        DataRD(0) = "300" : DataRD(129) = "7"
        Assert.True(ReadFile(path))
        Assert.Equal("10", DataRD(0))
        Assert.Equal("139", DataRD(129))
        ' The monitor items 120 to 134 (but 130) are not taken from a file.
        Assert.Null(DataRD(120))
        ' A file that cannot be read leaves the data as it was.
        DataRD(0) = "300"
        Assert.False(ReadFile(path & ".missing"))
        Assert.Equal("300", DataRD(0))
    End Sub

    <Fact>
    Public Sub OfflineEditRefusesAValueOutsideTheRangeAndKeepsAnAcceptedOneByOkOrEnter()
        ' Item 36 (derivative time) is a plain number from 0 to 1800, opened as a click on its row opens it.
        Dim main As MainDisp = TorreDor.My.MyProject.Forms.MainDisp
        Com_Sbt(36) = 0 : Com_Min(36) = 0 : Com_Max(36) = 1800 : DataRD(35) = "200" : MonStat = 0
        Dim open = Function() As Subdisp_set
                       GetType(MainDisp).GetMethod("BCSButton_Click", BindingFlags.NonPublic Or BindingFlags.Instance) _
                           .Invoke(main, {main.BCSBut(35), EventArgs.Empty})
                       Return TorreDor.My.MyProject.Forms.Subdisp_set
                   End Function
        Dim dialog = open()
        ' The refusal is a message box; close it as a user would.
        Dim refused As Integer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then refused += 1 : f.Close() : Exit For
                               Next
                           End Sub
        t.Start()
        dialog.txtSetDisp.Text = "2000" : dialog.txtSetDisp.Modified = True
        dialog.cmdOk.Select()
        Assert.Equal(1, refused)
        Assert.Equal(0, MonStat And &H1000)
        dialog.txtSetDisp.Select()
        dialog.txtSetDisp.Text = "300" : dialog.txtSetDisp.Modified = True
        dialog.cmdOk.Select()
        dialog.cmdOk.PerformClick()
        t.Stop()
        Assert.Equal(1, refused)
        ' Offline the value waits in OCK.Sdt until the monitor loop stores it (MonStat &H1000).
        Assert.NotEqual(0, MonStat And &H1000)
        MakeDataRD(OCK.Sdt.shtKmk, OCK.Sdt.shtData)
        Assert.Equal("300", DataRD(35))
        ' Enter in the box checks the entry as OK does: a refused value keeps the dialog open.
        MonStat = 0
        dialog = open()
        Dim enter = Sub(text As String)
                        dialog.txtSetDisp.Select()
                        dialog.txtSetDisp.Text = text
                        GetType(Subdisp_set).GetMethod("txtSec_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance) _
                            .Invoke(dialog, {dialog.txtSetDisp, New KeyPressEventArgs(ControlChars.Cr)})
                    End Sub
        t.Start()
        enter("2000")
        Assert.Equal(2, refused)
        Assert.True(dialog.Visible)
        Assert.Equal(0, MonStat And &H1000)
        enter("400")
        t.Stop()
        Assert.Equal(2, refused)
        Assert.NotEqual(0, MonStat And &H1000)
        MakeDataRD(OCK.Sdt.shtKmk, OCK.Sdt.shtData)
        Assert.Equal("400", DataRD(35))
        ' A new sensor type (item 72) keeps the step times (items 7, 10 ... 31); with the lock key
        ' (item 108) the step levels (items 9, 12 ... 30) take the sensor's rated low, -200 for type 0.
        DataRD(6) = "30" : DataRD(107) = "0"
        MakeDataRD(72, 0)
        Assert.Equal("30", DataRD(6))
        DataRD(107) = "1"
        MakeDataRD(72, 0)
        Assert.Equal({"30", "-200"}, {DataRD(6), DataRD(8)})
    End Sub
End Class
