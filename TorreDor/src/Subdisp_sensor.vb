Public Class Subdisp_sensor

    Private Sub Subdisp_sensor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.MaximizeBox = False
        Me.MinimizeBox = False

        'リソースから文字列を読込
        Me.Text = My.Resources.sensor_000
        DataGridView1.Columns(0).HeaderText = My.Resources.sensor_001
        DataGridView1.Columns(1).HeaderText = My.Resources.sensor_002
        closebut.Text = My.Resources.msg026

        ' sensor_003 to sensor_017 hold one sensor name each, in the order of the sensor types 0 to
        ' 14. The program holds no coefficient values, so the second column stays empty.
        DataGridView1.Rows.Clear()
        For I As Integer = 0 To 14
            DataGridView1.Rows.Add(Split(My.Resources.ResourceManager.GetString("sensor_" & Format(I + 3, "000")), vbTab))
        Next

        ' Sensor types 15 to 29 are types 0 to 14 in the other temperature unit, so both mark the
        ' same row. The linear inputs 30 to 35 mark none.
        DataGridView1.ClearSelection()
        If OCK.UDS.sensor < 30 Then
            DataGridView1.Rows(OCK.UDS.sensor Mod 15).Selected = True
        End If

    End Sub

    Private Sub closebut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closebut.Click

        '元の画面に戻る
        Me.Close()

    End Sub

End Class
