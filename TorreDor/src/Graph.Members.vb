Partial Public Class Graph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Texts and list items from the resources, before Graph_Load sets the list indices.
    ''' ComboBox1: 0 one day, 1 date range (timemode). ComboBox2 is display: 0 time lines,
    ''' 1 level lines, 2 both (Zikupaint).
    ''' </summary>
    Private Sub Resource_load()
        Me.Text = My.Resources.chart_label11
        Label3.Text = My.Resources.chart_label15
        ComboBox1.Items.AddRange(New Object() {My.Resources.chart_label16, My.Resources.chart_label17})
        Label1.Text = My.Resources.chart_label18
        Button6.Text = My.Resources.chart_label19
        GroupBox2.Text = My.Resources.chart_label19
        Button7.Text = My.Resources.chart_label20
        GroupBox4.Text = My.Resources.chart_label20
        Label10.Text = My.Resources.chart_label21
        ComboBox2.Items.AddRange(New Object() {My.Resources.chart_label27, My.Resources.chart_label28, My.Resources.chart_label29})
        Label9.Text = My.Resources.chart_label22
        Label11.Text = My.Resources.chart_label23
        Label7.Text = My.Resources.chart_label24
    End Sub

    ' Attached at the end of Graph_Load, after the starting size is recorded.
    Private Sub Graph_ResizeHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Graph_Resize()
    End Sub
End Class
