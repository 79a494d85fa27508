' Runs the Graph form's channel grid, its mouse cursor readout and its timed data logging, all of
' which share module-level state and the UctPStat bit flags. Double-clicking the grid either picks
' a channel colour or fills the shared Graph_set_* values and opens Subdisp_set for column 3 or 4,
' with the allowed range bounded by the row's other column. While UctPStat bit 2 is set, a mouse
' move converts the pointer's pixel position into a time and three axis values, and then
' PictureBox1_Paint draws a dashed vertical line on a fresh copy of bmap1. Timer1_Tick resets row
' counters at midnight and, every logtime seconds, builds a log line, calls makedata and WriteDT,
' and appends one timestamped row to databf before calling paintimage1. UctPStat bit 1 gates the
' repaint calls throughout the file.
Partial Public Class Graph
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_real_MV As System.Windows.Forms.TextBox
    Friend WithEvents lbl_real_time As System.Windows.Forms.TextBox
    Friend WithEvents lbl_real_PV As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Only rows 0 to Graph_display are channel rows, so header clicks (-1) and any rows below
        ' them are ignored.
        Dim selNo As Integer = e.RowIndex
        If selNo < 0 Or selNo > Graph_display Then
            Exit Sub
        End If
        Dim CDLG As New ColorDialog
        With DataGridView1
            Select Case e.ColumnIndex
                Case 1
                    ' The loop only finds row selNo; the chosen colour tints columns 0 and 1 of
                    ' that row and is kept in Win32 form in Graph_Colour.
                    For n As Integer = 0 To Graph_display
                        If selNo = n Then
                            With CDLG
                                .AllowFullOpen = True '作成済み色選択
                                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                                    DataGridView1(1, n).Style.BackColor = .Color
                                    DataGridView1(0, n).Style.BackColor = .Color
                                    Graph_Colour(n) = ColorTranslator.ToWin32(.Color)
                                End If
                            End With
                        End If
                    Next
                    ' The repaint runs only when bit 1 is set, but SaveChartDT persists the colour
                    ' in either case.
                    If (UctPStat And 1) Then paintimage()
                    SaveChartDT()
                Case 3
                    Subdisp_set.Close()
                    OCK.SHI.LowSet = 0
                    Subdisp_set.txtMin.Visible = False
                    Subdisp_set.txtSec.Visible = False
                    Subdisp_set.txtSetDisp.Visible = True
                    Subdisp_set.lblNiten.Visible = False
                    Graph_set_flag = True
                    ' Each row owns two consecutive set numbers: row 2 column 3 gives 2*2+3-3 = 4,
                    ' and column 4 gives 5.
                    Graph_set_number = CInt(e.RowIndex) * 2 + CInt(e.ColumnIndex) - 3
                    Graph_set_number_x = e.RowIndex
                    Graph_set_number_y = e.ColumnIndex

                    Graph_set_syousuuten = CInt(Graph_syousuten(e.RowIndex))
                    Dim strfmt As String = arrTen(Graph_set_syousuuten)
                    Graph_set_data = Format(CSng(.CurrentCell.Value), strfmt)
                    ' The editable range for the column 3 value ends one display unit below the
                    ' row's column 4 value, so an upper value of 50.0 caps this value at 49.0; the
                    ' range starts at Graph_range_min.
                    Graph_set_SH = Format(CSng(.Item(4, e.RowIndex).Value - 1), strfmt)
                    Graph_set_SL = Format(CSng(Graph_range_min(e.RowIndex)), strfmt)
                    Graph_set_tani = Graph_unit(e.RowIndex)
                    Subdisp_set.lblValue.Text = Graph_set_data & " " & Graph_set_tani
                    Subdisp_set.lblRange.Text = Graph_set_SL & "～" & Graph_set_SH

                    If Graph_set_syousuuten > 0 Then
                        Subdisp_set.cmdTen.Enabled = True
                    Else
                        Subdisp_set.cmdTen.Enabled = False
                    End If
                    ' txtValue holds the value scaled to an integer by the decimal count: "12.3"
                    ' with one decimal place gives 123.
                    Subdisp_set.txtValue.Text = Graph_set_data * (10 ^ Graph_set_syousuuten)
                    Subdisp_set.txtSetDisp.Text = Graph_set_data

                    ' The sign button is enabled only when the lower bound is negative, because no
                    ' negative entry could fall inside a range that starts at zero or above.
                    Subdisp_set.cmdSign.Enabled = IIf(CDbl(Graph_set_SL) >= 0, False, True)
                    Subdisp_set.txtSetDisp.Select()
                    Subdisp_set.txtSetDisp.Modified = True

                    Subdisp_set.cmdtimebut.Enabled = False
                    Subdisp_set.Show()
                ' This branch mirrors case 3 for column 4: its range runs from the column 3 value
                ' plus one up to Graph_range_max. Unlike case 3, it does not first close
                ' Subdisp_set or reset the visibility of its input controls.
                Case 4
                    Graph_set_flag = True
                    Graph_set_number = CInt(e.RowIndex) * 2 + CInt(e.ColumnIndex) - 3
                    Graph_set_number_x = e.RowIndex
                    Graph_set_number_y = e.ColumnIndex

                    Graph_set_syousuuten = CInt(Graph_syousuten(e.RowIndex))
                    Dim strfmt As String = arrTen(Graph_set_syousuuten)
                    Graph_set_data = Format(CSng(.CurrentCell.Value), strfmt)
                    Graph_set_SH = Format(CSng(Graph_range_max(e.RowIndex)), strfmt)
                    Graph_set_SL = Format(CSng(.Item(3, e.RowIndex).Value + 1), strfmt)
                    Graph_set_tani = Graph_unit(e.RowIndex)
                    Subdisp_set.lblValue.Text = Graph_set_data & " " & Graph_set_tani
                    Subdisp_set.lblRange.Text = Graph_set_SL & "～" & Graph_set_SH

                    If Graph_set_syousuuten > 0 Then
                        Subdisp_set.cmdTen.Enabled = True
                    Else
                        Subdisp_set.cmdTen.Enabled = False
                    End If
                    Subdisp_set.txtValue.Text = Graph_set_data * (10 ^ Graph_set_syousuuten)
                    Subdisp_set.txtSetDisp.Text = Graph_set_data

                    Subdisp_set.cmdSign.Enabled = IIf(CDbl(Graph_set_SL) >= 0, False, True)
                    Subdisp_set.txtSetDisp.Select()
                    Subdisp_set.txtSetDisp.Modified = True

                    Subdisp_set.cmdtimebut.Enabled = False
                    Subdisp_set.Show()
            End Select
        End With
    End Sub

    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
    End Sub
    ''' <summary>
    ''' When a column 0 cell is current and bit 1 is set, copies each selected row's unit, scale,
    ''' colour and decimal count into the Chart* fields, then repaints. If several rows are
    ''' selected, the last one wins.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then
            If UctPStat And 1 Then
                For n As Integer = 0 To Graph_display
                    If DataGridView1.Item(0, n).Selected Then
                        Dim strfmt As String = arrTen(Graph_syousuten(n))
                        ChartTani = Graph_unit(n)
                        lbltani.Text = Graph_unit(n)
                        LblCT2.Text = Graph_unit(n)
                        ChartSH = Format(CSng(Graph_SH(n)), strfmt)
                        ChartSL = Format(CSng(Graph_SL(n)), strfmt)
                        ChartColor = Graph_Colour(n)
                        ChartSyousuten = Graph_syousuten(n)
                    End If
                Next
                paintimage()
            End If

        End If
    End Sub
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
    End Sub
    ' ｸﾞﾗﾌ画面見る　押した時だけ
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If UctPStat And 1 And e.ColumnIndex = 0 Then
            ' Commits the pending checkbox edit so that the Value read below already reflects the
            ' click.
            DataGridView1.CommitEdit(CType(0, DataGridViewDataErrorContexts))
            For ci As Short = 0 To Graph_display
                If Convert.ToBoolean(DataGridView1.Item(0, ci).Value) Then
                    ' Bit ci of ptSelect follows row ci's checkbox: ticking rows 0 and 2 only
                    ' gives 1 + 4 = 5.
                    ptSelect = ptSelect Or Math.Pow(2, ci)
                Else
                    ptSelect = ptSelect And Not Math.Pow(2, ci)
                End If
            Next ci

            paintimage()
        End If
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        '例外を発生させない
        If e.Context = (DataGridViewDataErrorContexts.Formatting Or DataGridViewDataErrorContexts.PreferredSize) Then
            ' Formatting errors are suppressed only when the context equals exactly this
            ' combination of flags. Any other context keeps the default handling.
            e.ThrowException = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Toggles bit 2, the cursor readout. Switching it off hides the cursor label and
        ' GroupBox3, then repaints to remove the drawn line.
        If UctPStat And 2 Then

            UctPStat = UctPStat And Not 2
            Lblziku.Visible = False
            MainDisp.rectanglebut(Button1, "Button_BCx_gray1")
            GroupBox3.Visible = False
            paintimage()
        Else
            UctPStat = UctPStat Or 2
            MainDisp.rectanglebut(Button1, "Button_BCx1")
            GroupBox3.Visible = True
        End If
    End Sub
    ' 縦軸表示
    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        ' 同じ位置だったらスキップ
        If CDbl(a) = e.X AndAlso CDbl(b) = e.Y AndAlso k = 2 Then
            ' k = 2 means the line for this position is already drawn, so a repeated event at the
            ' same point sets k to 3 and does no work.
            k = 3
            Exit Sub
        End If
        If UctPStat And 2 Then
            a = CStr(e.X)
            b = CStr(e.Y)
            k = 1
            Lblziku.Width = 50
            Lblziku.Height = 5
            '初期設定で動く
            Lblziku.Top = CDbl(b) + PictureBox1.Top - (18)
            Lblziku.Left = CDbl(a) + PictureBox1.Left + 2
            Dim strfmt As String
            Dim nowtime As Double
            Dim hour As Integer
            Dim min As Integer
            Dim fmonth As Integer
            Dim fday As Integer
            Dim fdate As DateTime
            Dim getDay As String
            ' Maps the pixel row linearly onto each axis range: the bottom edge gives the minimum
            ' and the top edge the maximum. For example, height 200, y 50, min 0 and max 100 give
            ' 150*100/200 = 75.
            Dim minTen As Double = (PictureBox1.Height - CDbl(b)) * (Graph_ziku_max(0) - Graph_ziku_min(0)) / (PictureBox1.Height) + Graph_ziku_min(0)
            Dim minTen1 As Double = (PictureBox1.Height - CDbl(b)) * (Graph_ziku_max(1) - Graph_ziku_min(1)) / (PictureBox1.Height) + Graph_ziku_min(1)
            Dim minTen2 As Double = (PictureBox1.Height - CDbl(b)) * (Graph_ziku_max(2) - Graph_ziku_min(2)) / (PictureBox1.Height) + Graph_ziku_min(2)
            If ComboBox1.SelectedIndex = 0 Then
                ' In single-day mode the picture width spans the hours from ComboBox3 to
                ' ComboBox4. For example, width 600 covering 8 to 20 is 720 minutes, so x = 300
                ' gives 360 minutes, which is hour 8+6 = 14 and minute 0.
                nowtime = (CDbl(a) * ((CDbl(ComboBox4.Text) - CDbl(ComboBox3.Text)) * 60)) / PictureBox1.Width
                hour = nowtime \ 60 + CDbl(ComboBox3.Text)
                min = nowtime Mod 60
                lbl_real_time.Text = Format(hour, "") & My.Resources.chart_label14 & Format(min, "") & My.Resources.chart_label92
                ' ここに数値を入れる
                strfmt = arrTen(Graph_ziku_syousuten(0))
                lbl_real_PV.Text = Format(minTen, strfmt)

                strfmt = arrTen(Graph_ziku_syousuten(1))
                lbl_real_MV.Text = Format(minTen1, strfmt)
                strfmt = arrTen(Graph_ziku_syousuten(2))
                lbl_real_CT.Text = Format(minTen2, strfmt)

            Else
                ' In multi-day mode the width spans nichikan+1 days starting at DateTimePicker2.
                ' Integer division picks the day: nichikan 2, width 600 and x 250 give 750\600 = 1
                ' day after the start.
                fdate = DateTimePicker2.Value.AddDays(((CDbl(a) * (CDbl(nichikan) + 1)) \ PictureBox1.Width))
                fmonth = fdate.Month
                fday = fdate.Day

                ' The same x gives total hours 250*72/600 = 30, so hour 6, and total minutes 1800,
                ' so minute 0.
                nowtime = (CDbl(a) * 24 * (CDbl(nichikan) + 1)) / PictureBox1.Width

                hour = Fix(nowtime Mod 24)
                nowtime = (CDbl(a) * 24 * 60 * (CDbl(nichikan) + 1)) / PictureBox1.Width
                min = nowtime Mod 60


                Dim CULT_INFO As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentUICulture
                ' Japanese UI culture uses the month-day-hour layout. Other cultures use a
                ' month-name resource and an ordinal suffix chosen by the day number.
                Select Case CULT_INFO.IetfLanguageTag
                    Case "ja-JP"
                        lbl_real_time.Text = Format(fmonth, "") & My.Resources.chart_label25 & Format(fday, "") &
                        My.Resources.chart_label13 & Format(hour, "") & My.Resources.chart_label26 & Format(min, "") &
                            My.Resources.chart_label92
                    Case Else
                        Select Case fday
                            Case 1, 21, 31
                                getDay = fday & My.Resources.chart_label113
                            Case 2, 22
                                getDay = fday & My.Resources.chart_label114
                            Case 3, 23
                                getDay = fday & My.Resources.chart_label115
                            Case Else
                                getDay = fday & My.Resources.chart_label116
                        End Select
                        ' The month-name key is built from 100+month, so March looks up
                        ' chart_label103.
                        lbl_real_time.Text = CType(My.Resources.ResourceManager.GetString("chart_label" & Format(100 + fmonth, "000")), String) & My.Resources.chart_label117 &
                            getDay & Format(hour, "") & My.Resources.chart_label26 & Format(min, "") &
                            My.Resources.chart_label92
                End Select

                ' ここに数値を入れる
                strfmt = arrTen(Graph_ziku_syousuten(0))
                lbl_real_PV.Text = Format(minTen, strfmt)

                strfmt = arrTen(Graph_ziku_syousuten(1))
                lbl_real_MV.Text = Format(minTen1, strfmt)
                strfmt = arrTen(Graph_ziku_syousuten(2))
                lbl_real_CT.Text = Format(minTen2, strfmt)
            End If

            PictureBox1_Paint()
        End If
    End Sub

    ''' <summary>
    ''' t counts calls and is shown in TextBox3. The line is drawn only in cursor mode and only when
    ''' k is 1, and k then becomes 2 so that repeated calls do nothing until the mouse moves again.
    ''' </summary>
    Friend Sub PictureBox1_Paint()
        t += 1
        TextBox3.Text = CStr(t)
        If (UctPStat And 2) AndAlso k = 1 Then
            k = 2

            ' Drawing on a clone of bmap1 means each new cursor line replaces the previous one
            ' instead of adding to it.
            bmap2 = DirectCast(bmap1.Clone, System.Drawing.Bitmap)
            PictureBox1.Image = bmap2
            With Graphics.FromImage(picBox_Image())
                .SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

                Dim myPen As New System.Drawing.Pen(Color.Black, 1)
                With myPen
                    .DashCap = System.Drawing.Drawing2D.DashCap.Round
                    .DashPattern = New Single() {16, 4, 2, 6}
                End With
                Dim xpos1 As Single
                Try
                    xpos1 = CSng(a)
                    .DrawLine(myPen, xpos1, 0, xpos1, PictureBox1.Height)
                    picBox_Refress()
                Finally
                    ' Even if drawing fails, bmap2 is re-pointed at the displayed image and the
                    ' Graphics object is disposed.
                    bmap2 = DirectCast(PictureBox1.Image, System.Drawing.Bitmap)
                    .Dispose()
                End Try
            End With

        End If
    End Sub

    Private Sub Graph_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing clears bits 1, 2 and 4, so the timer and the grid handlers stop repainting this
        ' form.
        UctPStat = UctPStat And Not 1
        UctPStat = UctPStat And Not 2

        UctPStat = UctPStat And Not 4
        SaveChartDT()
        graphopen_first = True
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' The new display index always gets saved, but data is reloaded and redrawn only while bit
        ' 1 is set.
        display = ComboBox2.SelectedIndex
        If UctPStat And 1 Then
            ReadDT()
            paintimage()
        End If
        SaveChartDT()
    End Sub
    '//////////////////////////////////////////////////
    '//tick発生
    '//
    '//////////////////////////////////////////////////
    Friend Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The reset happens only if a tick lands within the exact second 00:00:00.
        If Now.Hour = 0 And Now.Minute = 0 And Now.Second = 0 Then
            If ComboBox1.SelectedIndex = 0 Then
                '0日型 の場合 データを残す
                nichikan = "0"
                ' Single-day mode keeps one slot, so restarting its row count makes the new day's
                ' rows begin at the start again.
                iLine(0) = 0
            Else
                Logging_Count = 0
                ' それ以外の場合 現在選択している 日付-１を書く
                Dim nowdate As TimeSpan = Now.Date - DateTimePicker2.Value.Date
                ' Days from DateTimePicker2's date to today, e.g. a start two days back gives 2;
                ' that day's row count restarts. A start after today gives a negative count and
                ' restarts none.
                now_nichikan = Convert.ToString(nowdate.Days)
                If now_nichikan >= 0 Then iLine(now_nichikan) = 0
            End If

        End If
        Dim mydata As String
        If Now.Second < TimeCount Then
            ' Handles the minute wrap: with TimeCount 58 and the current second 3, TimeCount
            ' becomes -2, so the elapsed time computes as 5.
            TimeCount = TimeCount - 60
        End If
        ' A row is logged once at least logtime seconds have passed since the last one.
        If Now.Second - TimeCount > logtime - 1 Then
            TimeCount = Now.Second


            ' Builds a timestamp such as '09:05:07. Right("00"+n, 2) zero-pads each part, and the
            ' leading apostrophe is kept.
            txtlog = Strings.Right("'" + Strings.Right("00" + CStr(DateTime.Now.Hour), 2), 3) + ":" + Strings.Right("00" + CStr(DateTime.Now.Minute), 2) + ":" + Strings.Right("00" + CStr(DateTime.Now.Second), 2)
            makedata()
            mydata = vbNullString
            ' Each channel's Logging_data is appended comma-separated. mydata joins the Graph_data
            ' values only to detect whether anything was produced, and WriteDT is skipped when all
            ' are empty.
            For j As Integer = 0 To Graph_number
                txtlog = txtlog + "," + Logging_data(j)
                mydata = mydata + Graph_data(j)
            Next
            If mydata <> vbNullString Then
                WriteDT()
            End If

            If UctPStat And 1 Then
                If ComboBox1.SelectedIndex = 0 Then

                    ' Live rows are appended only while today's date equals DateTimePicker1's
                    ' date.
                    If Now.Date = DateTimePicker1.Value.Date Then


                        ' databf is indexed (day slot, column, row): column 0 holds seconds since
                        ' midnight and columns 1.. hold channels. "----U" and "----D" are replaced
                        ' by the range max and min so that every stored value can be plotted.
                        iLine(0) = iLine(0) + 1
                        For co1 As Short = 1 To Graph_display + 1
                            databf(0, co1, iLine(0)) = Graph_data(co1 - 1)

                            If databf(0, co1, iLine(0)) = "----U" Then
                                databf(0, co1, iLine(0)) = Graph_range_max(co1 - 1)
                            ElseIf databf(0, co1, iLine(0)) = "----D" Then
                                databf(0, co1, iLine(0)) = Graph_range_min(co1 - 1)
                            End If

                        Next co1

                        ' For example, 13:02:05 is stored as 13*3600 + 2*60 + 5 = 46925.
                        databf(0, 0, iLine(0)) = CStr(Now.Hour * 3600 + Now.Minute * 60 + Now.Second)
                        For i As Integer = 0 To Graph_display
                            ' Column 5 of the grid shows each channel's latest value.
                            DataGridView1.Item(5, i).Value = Graph_data(i)
                        Next
                        paintimage1()
                    End If
                Else
                    ' A negative day slot, meaning a start date after today, stores nothing.
                    If now_nichikan >= 0 Then
                        iLine(now_nichikan) = iLine(now_nichikan) + 1
                        For co1 As Short = 1 To Graph_display + 1
                            databf(now_nichikan, co1, iLine(now_nichikan)) = Graph_data(co1 - 1)

                            If databf(now_nichikan, co1, iLine(now_nichikan)) = "----U" Then
                                databf(now_nichikan, co1, iLine(now_nichikan)) = Graph_range_max(co1 - 1)
                            ElseIf databf(now_nichikan, co1, iLine(now_nichikan)) = "----D" Then
                                databf(now_nichikan, co1, iLine(now_nichikan)) = Graph_range_min(co1 - 1)
                            End If

                        Next co1
                        databf(now_nichikan, 0, iLine(now_nichikan)) =
                            CStr(Now.Hour * 3600 + Now.Minute * 60 + Now.Second)
                        For i As Integer = 0 To Graph_display
                            DataGridView1.Item(5, i).Value = Graph_data(i)

                        Next i
                        paintimage1()
                    End If
                End If

            End If
            'ここまで 自動データ記録 & 画面描画
        End If

    End Sub

    ''' <summary>
    ''' These hold the last cursor x and y as strings, and the move handler compares them with each
    ''' new position.
    ''' </summary>
    Private a As String
    Private b As String

    ''' <summary>
    ''' t counts paint calls. k tracks the cursor line: 1 means moved, 2 means drawn, 3 means a
    ''' repeated position.
    ''' </summary>
    Public t As Integer, k As Integer

End Class
