Imports System.Windows.Forms
Imports TorreDor

' Opens each menu item of the main window as a user would and checks what its window shows.
Public Class MenuTests

    Private Shared Function Open(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    <Fact>
    Public Sub VersionShowsTheControllerVersion()
        DataKB(134) = False : DataRD(134) = "1105"
        Using f As New MainDisp
            f.VerToolStripMenuItem.PerformClick()
            Dim about = Open(Of Sub_about)()
            Assert.Equal(TorreDor.My.Resources.Resources.msg068 & " 1.05", about.hontaiverlbl.Text)
            about.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ModelChangeUpdatesOptionWordsAndRows()
        ' Adding the DI input with one input set to SV selection brings the SV2 row.
        OPUSE = 0 : OPUSENew = 0 : SETTYPE = 0 : SETTYPENew = 0
        DataRD(101) = "0" : DataRD(81) = "1" : DataRD(82) = "0" : DataRD(84) = "0"
        ' The change asks for confirmation; answer Yes.
        Dim yes As New Timer With {.Interval = 300}
        AddHandler yes.Tick, Sub()
                                 Dim box = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(fm) fm.Modal)
                                 If box IsNot Nothing Then box.DialogResult = DialogResult.Yes
                             End Sub
        yes.Start()
        Using f As New MainDisp
            f.TypeToolStripMenuItem.PerformClick()
            Dim opset = Open(Of SubDisp_Opset)()
            ' Each current-unit box draws its words (Mono draws a bordered label's text only if it is
            ' one line and the border high).
            For Each frame As Control In opset.SubOp_GrBoxInfo.Controls
                Dim box = frame.Controls.OfType(Of Label)().Single()
                Using shot As New Drawing.Bitmap(box.Width, box.Height)
                    box.DrawToBitmap(shot, New Drawing.Rectangle(0, 0, box.Width, box.Height))
                    Assert.True(Enumerable.Range(2, box.Width - 4).Any(Function(x) shot.GetPixel(x, box.Height \ 2).R < 128), box.Name)
                End Using
            Next
            opset.GrBoxdiinputUnit_RdBtnadd.PerformClick()
            opset.SubOp_BtnChange.PerformClick()
            Assert.Equal(1S, OPUSENew)
            Assert.Equal("1", DataRD(135))
            Assert.True(BtnVisible(2))
            Assert.False(opset.Visible)
            ' Reopened on the new words, Change without a click keeps them.
            KatameChk()
            f.TypeToolStripMenuItem.PerformClick()
            Open(Of SubDisp_Opset)().SubOp_BtnChange.PerformClick()
            Assert.Equal(1S, OPUSENew)
            ' EV2 and heating/cooling on a type whose low bits are 3: a click shows heating/cooling
            ' not added (DataRD(84) is not 19), and Change drops it too.
            OPUSE = &H102 : OPUSENew = &H102 : SETTYPE = 3 : SETTYPENew = 3
            f.TypeToolStripMenuItem.PerformClick()
            Dim again = Open(Of SubDisp_Opset)()
            again.GrBoxdiinputUnit_RdBtnnot.PerformClick()
            Assert.True(again.GrBoxHtCoolUnit_RdBtnNot.Checked)
            again.SubOp_BtnChange.PerformClick()
            Assert.Equal(0, OPUSENew And &H100)
        End Using
        yes.Stop()
    End Sub

    <Fact>
    Public Sub CommunicationSettingGoesOfflineToThePortDialogState()
        CommState = CState.DOCONF
        Using f As New MainDisp
            f.comToolStripMenuItem.PerformClick()
            Assert.Equal(CState.DOPORT, CommState)
        End Using
        ' OK with the parity box emptied saves Even's code, the one that the port and Load read.
        Using d As New SubDisp_Com
            d.Show()
            d.CmbParity.Text = ""
            d.BtnOk.PerformClick()
        End Using
        Assert.Equal("2", PortPr.Parity)
    End Sub

    <Fact>
    Public Sub SensorListMarksTheConnectedSensor()
        ' Type 16 is type 1 (K, one decimal) in the other temperature unit.
        OCK.UDS.sensor = 16
        Using f As New MainDisp
            f.SensorToolStripMenuItem.PerformClick()
            Dim s = Open(Of Subdisp_sensor)()
            Assert.Equal(15, s.DataGridView1.Rows.Count)
            Assert.Equal(1, s.DataGridView1.SelectedRows.Cast(Of DataGridViewRow)().Single().Index)
            s.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PrintReportsTheShownRowsAndAllDataEveryRow()
        ' Fixed value control with one SV: of rows 1 to 31 only row 1; hidden rows are left out.
        DataRD(101) = "0" : OPUSENew = 0
        Using f As New MainDisp
            BtnVisible(40) = False
            f.PrintToolStripMenuItem.PerformClick()
            Dim r = Open(Of ReportDisp)()
            Dim names = r.DataSet1.DataTable1.Rows.Cast(Of DataRow)().Select(Function(d) CStr(d("ParaName"))).ToList()
            Assert.Equal(TorreDor.My.Resources.Resources.msgbox014, r.titlelbl.Text)
            Assert.Equal(f.BCSBut(1).Text, names(0))
            Assert.Equal(f.BCSBut(32).Text, names(1))
            Assert.DoesNotContain(f.BCSBut(40).Text, names)
            Assert.Equal(f.BCSText(32).Text, r.DataSet1.DataTable1.Rows(1)("ParaSet"))
            r.Close()
            f.AllDataAToolStripMenuItem.PerformClick()
            r = Open(Of ReportDisp)()
            Assert.Equal(AdrNo, r.DataSet1.DataTable1.Rows.Count)
            r.Close()
            BtnVisible(40) = True
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesEveryItemRow()
        Dim file As String = IO.Path.GetTempFileName()
        Using f As New MainDisp
            f.BCSText(32).Text = "EV1 OFF, EV2 ""OFF"","
            f.ExportCsv(file)
            ' Read back as a CSV reader reads it: three fields a row, commas and quotes kept.
            Dim rows As New List(Of String())
            Using csv As New FileIO.TextFieldParser(file, System.Text.Encoding.GetEncoding("Shift-JIS")) With {.Delimiters = {","}}
                While Not csv.EndOfData
                    rows.Add(csv.ReadFields())
                End While
            End Using
            Assert.Equal(AdrNo + 1, rows.Count)
            Assert.All(rows, Sub(r) Assert.Equal(3, r.Length))
            Assert.Equal({f.BCSBut(32).Text, "EV1 OFF, EV2 ""OFF"",", f.BCSLbl(32).Text}, rows(32))
        End Using
        IO.File.Delete(file)
    End Sub
End Class
