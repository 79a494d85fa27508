' Stands in for the report viewer (a report renderer, not available here): it shows the rows that
' MainDisp.ReportMake puts into DataSet1 as plain labels and a grid, with no printing or export.
Public Class ReportDisp

    Private Sub ReportDisp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ReportMake adds the one DataTable2 row, the texts above and below the list, before Show.
        Dim hd As TorreDor.DataSet1.DataTable2Row = CType(DataSet1.DataTable2.Rows(0), TorreDor.DataSet1.DataTable2Row)
        headerlbl.Text = hd.Header
        titlelbl.Text = hd.Title
        daylbl.Text = hd.Day
        sonamelbl.Text = hd.SoName
        addresslbl.Text = hd.Address
        tellbl.Text = hd.Tel

        '項目名 設定値 単位
        ParaName.HeaderText = hd.Koumoku
        ParaSet.HeaderText = hd.SetData
        Tani.HeaderText = hd.TaniT
        DataGridView1.DataSource = DataSet1.DataTable1

    End Sub

End Class
