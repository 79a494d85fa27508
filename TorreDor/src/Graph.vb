' Graph is the chart window: it builds a compact list of the enabled logging channels, shows them
' in a grid, and redraws the chart when the user changes the time window. Graph_update copies each
' enabled channel's name, range, unit and scale into the shared Graph_* slot arrays and sets
' Graph_display to the last filled slot. It then calls Graph_ziku_update to copy three axis scales
' from the Logging_* arrays. DataGridViewMake and input_change read those slots to fill the grid,
' then ReadDT and paintimage draw. Event handlers redraw only after bit 0 of UctPStat is set, and
' Graph_Load sets it once setup is done, so the control changes made during setup do not trigger
' drawing.
Partial Public Class Graph
    Inherits System.Windows.Forms.Form

    Friend Sub Graph_update()
        Dim updateptr As Short
        Dim i As Integer
        ' The six names come from resources and are indexed by channel number 0 to 5. Channels 2
        ' to 5 also get fixed ranges, units and Graph_syousuten values below, and those entries
        ' are read later in the slot loop.
        Logging_name_strs = {My.Resources.chart_000, My.Resources.chart_001, My.Resources.chart_002, _
                             My.Resources.chart_003, My.Resources.chart_004, My.Resources.chart_005}


        Logging_range_max(2) = 100
        Logging_range_min(2) = 0
        Logging_range_min(3) = 0
        Logging_range_max(3) = 100

        ' Bit &H40 of OPUSENew picks the top of range for channels 4 and 5: 100 when set, 20 when
        ' clear. The same bit also turns on the clamping of first-open scales further down.
        If (OPUSENew And &H40) Then
            Logging_range_max(5) = 100
            Logging_range_max(4) = 100
        Else
            Logging_range_max(5) = 20
            Logging_range_max(4) = 20
        End If

        Logging_range_min(4) = 0
        Logging_range_min(5) = 0

        Logging_tani_strs(2) = "%"
        Logging_tani_strs(3) = "%"
        Logging_tani_strs(4) = "A"
        Logging_tani_strs(5) = "A"


        ' Only channels 2 to 5 are set here, so Logging_syousuten(0) and (1) keep whatever value
        ' they had before.
        For i = 2 To 5
            Logging_syousuten(i) = 1
        Next

        'for sets of choose options that decides appearence of logging name
        Chart_option(0) = True


        'picture box
        Chart_option(1) = True

        'option 1 first is the line
        Chart_option(2) = True

        ' updateptr starts at -1 and goes up once per enabled channel, so the Graph_* arrays are
        ' packed with no gaps. For example, with options 0, 1, 2 and 4 enabled, channel 4 goes
        ' into slot 3.
        updateptr = -1
        For i = 0 To Graph_number
            If Chart_option(i) = True Then
                updateptr = updateptr + 1
                Graph_name(updateptr) = Logging_name_strs(i)
                Graph_range_min(updateptr) = Logging_range_min(i)
                Graph_range_max(updateptr) = Logging_range_max(i)
                ' The scale source depends on state, in this order. After an input-type change,
                ' the stored Logging scale is taken. On the first open, the scale comes from
                ' strBff. After an option change, per-channel rules apply. Otherwise the current
                ' Graph scale is written back to Logging.
                If inputtype_graph_old <> inputtype_graph Then
                    Graph_SH(updateptr) = Logging_SH(i)
                    Graph_SL(updateptr) = Logging_SL(i)

                ElseIf graphopened = False Then
                    ' For channel i, SL is read from strBff(11+i) and SH from strBff(17+i); for
                    ' channel 4 that means entries 15 and 21.
                    Graph_SL(updateptr) = strBff(11 + i)
                    Graph_SH(updateptr) = strBff(17 + i)

                    ' When bit &H40 is clear, SH is capped at 20 and an SL of 20 or more is reset
                    ' to 0. For example, SH 35 and SL 25 become 20 and 0.
                    Select Case i
                        Case 4, 5
                            If (OPUSENew And &H40) = 0 Then
                                If Graph_SH(updateptr) > 20 Then
                                    Graph_SH(updateptr) = 20
                                End If
                            End If
                            If (OPUSENew And &H40) = 0 Then
                                If Graph_SL(updateptr) >= 20 Then
                                    Graph_SL(updateptr) = 0
                                End If
                            End If
                    End Select
                    ' The values read at first open, after clamping, become the stored Logging
                    ' scale, so later calls start from them.
                    Logging_SH(i) = Graph_SH(updateptr)
                    Logging_SL(i) = Graph_SL(updateptr)
                Else
                    If optionchanged = True Then
                        Select Case i
                            Case 0, 1
                                Logging_SH(i) = Graph_SH(updateptr)
                                Logging_SL(i) = Graph_SL(updateptr)
                            ' For channels 2 and 3, if option_addtono or (option_CT and not
                            ' option_MV2) is set, the graph scale is kept and stored. In every
                            ' other case, the stored Logging scale is restored into the slot.
                            Case 2, 3
                                If option_addtono = True Then
                                    Logging_SH(i) = Graph_SH(updateptr)
                                    Logging_SL(i) = Graph_SL(updateptr)
                                Else

                                    If option_CT = True And option_MV2 = False Then
                                        Logging_SH(i) = Graph_SH(updateptr)
                                        Logging_SL(i) = Graph_SL(updateptr)
                                    Else
                                        Graph_SH(updateptr) = Logging_SH(i)
                                        Graph_SL(updateptr) = Logging_SL(i)
                                    End If

                                End If


                            ' Channels 4 and 5 copy from slot 4 of the packed Graph arrays, not
                            ' from the slot being filled. Both the slot and Logging take that
                            ' scale when option_addtono or (option_MV2 and not option_CT) is set.
                            Case 4, 5
                                If option_addtono = True Then
                                    Graph_SH(updateptr) = Graph_SH(4) ''Change
                                    Graph_SL(updateptr) = Graph_SL(4)
                                    Logging_SH(i) = Graph_SH(4)
                                    Logging_SL(i) = Graph_SL(4)
                                Else
                                    If option_CT = False And option_MV2 Then
                                        Graph_SH(updateptr) = Graph_SH(4)
                                        Graph_SL(updateptr) = Graph_SL(4)
                                        Logging_SH(i) = Graph_SH(4)
                                        Logging_SL(i) = Graph_SL(4)
                                    Else

                                        Graph_SH(updateptr) = Logging_SH(i)
                                        Graph_SL(updateptr) = Logging_SL(i)

                                    End If

                                End If
                        End Select
                    Else
                        ' With no change pending, the slot's current scale is saved back into
                        ' Logging, which keeps the two arrays in step between calls.
                        Logging_SH(i) = Graph_SH(updateptr)
                        Logging_SL(i) = Graph_SL(updateptr)
                    End If
                End If
                Graph_unit(updateptr) = Logging_tani_strs(i)
                Graph_syousuten(updateptr) = Logging_syousuten(i)
                ' After the loop, Graph_display holds the index of the last filled slot, and the
                ' grid row loops run from 0 to it.
                Graph_display = updateptr
            End If
        Next

        ' These flags act once per call: clearing them sends the next call to the write-back
        ' branch, unless another change sets them again first.
        If graphopened = False Then
            graphopened = True
        End If
        If optionchanged = True Then
            optionchanged = False
        End If
        If option_addtono = True Then
            option_addtono = False
        End If
        If option_MV2 = True Then
            option_MV2 = False
        End If
        If option_CT = True Then
            option_CT = False
        End If

        Graph_ziku_update()
    End Sub

    ''' <summary>
    ''' Three axes are filled from Logging, not from the packed slots: axis 0 from channel 0, axis 1
    ''' from channel 2, and axis 2 from channel 4. As a result, the axes stay fixed whichever
    ''' channels are enabled.
    ''' </summary>
    Public Sub Graph_ziku_update()
        Graph_ziku_max(0) = Logging_SH(0)
        Graph_ziku_min(0) = Logging_SL(0)
        Graph_ziku_syousuten(0) = Logging_syousuten(0)
        Graph_ziku_tani(0) = Logging_tani_strs(0) '' #53 2018/02/18

        Graph_ziku_max(1) = Logging_SH(2) '' #53 2018/02/18
        Graph_ziku_min(1) = Logging_SL(2) '' #53 2018/02/18
        Graph_ziku_syousuten(1) = Logging_syousuten(2) '' #53 2018/02/18
        Graph_ziku_tani(1) = Logging_tani_strs(2) '' #53 2018/02/18

        Graph_ziku_max(2) = Logging_SH(4) '' #53 2018/02/18
        Graph_ziku_min(2) = Logging_SL(4) '' #53 2018/02/18
        Graph_ziku_syousuten(2) = Logging_syousuten(4) '' #53 2018/02/18
        Graph_ziku_tani(2) = Logging_tani_strs(4) '' #53 2018/02/18
    End Sub

    'EP249_Ticket#258_Add_Start
    Public Sub DataGridViewMake()
        Dim i, j As Integer
        Dim fmt As String

        ' There are 25 items, 0 to 24, so each combo's SelectedIndex equals its hour value, and
        ' hour1 and hour2 are assigned straight to SelectedIndex below.
        For hour As Integer = 0 To 24
            ComboBox3.Items.Add(hour)
            ComboBox4.Items.Add(hour)
        Next

        ' On the first open, the range is set to the full day, 0 to 24; on later opens, the hours
        ' saved earlier are restored.
        If graphopen_first = False Then
            hour1 = 0
            hour2 = 24
            ComboBox3.SelectedIndex = 0
            ComboBox4.SelectedIndex = 24
        Else
            ComboBox3.SelectedIndex = hour1
            ComboBox4.SelectedIndex = hour2
        End If
        '#53
        With DataGridView1
            ' Column 0 is assumed to exist already and is only relabelled. The nine added columns
            ' follow it at indexes 1 to 9, and the cell writes below rely on those indexes.
            .Columns(0).HeaderText = My.Resources.chart_label1
            .Columns.Add("colour", My.Resources.chart_label2)
            .Columns.Add("name", My.Resources.chart_label3)
            .Columns.Add("minhani", My.Resources.chart_label4)
            .Columns.Add("maxhani", My.Resources.chart_label5)
            .Columns.Add("PV", My.Resources.chart_label6)
            .Columns.Add("minvalue", My.Resources.chart_label7)
            .Columns.Add("maxvalue", My.Resources.chart_label8)
            .Columns.Add("avaragevalue", My.Resources.chart_label9)
            .Columns.Add("unit", My.Resources.chart_label10)

            .Columns(0).Width = 50
            .Columns(1).Width = 65
            .Columns(2).Width = 145
            .Columns(3).Width = 80
            .Columns(4).Width = 80
            .Columns(5).Width = 80
            .Columns(6).Width = 80
            .Columns(7).Width = 80
            .Columns(8).Width = 80
            .Columns(9).Width = 80

            ' Column 0 is left out of this loop, so it is the only column the user can edit.
            For j = 1 To 9
                .Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(j).ReadOnly = True
            Next

            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            For j = 3 To 8
                .Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
            .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            '#53

            For j = 0 To Graph_display
                ' One row is added per slot, 0 through Graph_display; adding rows is turned off
                ' afterwards so no extra empty row is shown.
                DataGridView1.Rows.Add()

            Next

        End With

        '#54
        DataGridView1.AllowUserToAddRows = False


        '#53
        For i = 0 To Graph_display
            ' arrTen gives the format string for this slot's Graph_syousuten value, and the same
            ' string formats both range columns.
            fmt = arrTen(Graph_syousuten(i))
            ' Bit i of ptSelect as the check mark: ptSelect = 5 checks rows 0 and 2.
            DataGridView1(0, i).Value = (ptSelect And (2 ^ i)) <> 0
            DataGridView1(0, i).Style.BackColor = ColorTranslator.FromWin32(Graph_Colour(i))
            DataGridView1(1, i).Style.BackColor = ColorTranslator.FromWin32(Graph_Colour(i))
            DataGridView1(2, i).Value = Graph_name(i)
            ' Graph_choose is reset to the identity mapping, so slot i points to row i.
            Graph_choose(i) = i
            DataGridView1(3, i).Value = Format(CSng(Graph_SL(i)), fmt)
            DataGridView1(4, i).Value = Format(CSng(Graph_SH(i)), fmt)
            DataGridView1(5, i).Value = Graph_data(i)
            DataGridView1(9, i).Value = Graph_unit(i)
        Next

        lblx_height = 20
        lblx_with = 30
        fx = New System.Drawing.Font("Arial Unicode MS", 10) '' #53

        fx_m = New Font("Arial Unicode MS", 8) ' EP179 Ticket#200 2015/08/06
        lbly_height = 20
        lbly_with = 50
        fy = New System.Drawing.Font("Arial Unicode MS", 9) '' #53 2018/02/18
        make_zikux_label()
        'show for y-label
        make_zikuy_label()

        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage ''EP216 20150424
        'settings
        ComboBox2.SelectedIndex = display
        linewidthcbx.Text = wide
        toubuncbx.Text = ChartToubun
        logtimelbl1.Text = logtime

        ' Button5's look and the label's background follow the main window's status text: gray and
        ' white when it equals msg052, and light blue otherwise.
        runstoplbl.Text = MainDisp.ToolStripStatusLabel2.Text
        If MainDisp.ToolStripStatusLabel2.Text = My.Resources.msg052 Then
            MainDisp.rectanglebut(Button5, "Button_BCx_gray1") ''EP216 20150420
            runstoplbl.BackColor = Color.White
        Else
            runstoplbl.BackColor = Color.LightBlue
            MainDisp.rectanglebut(Button5, "Button_BCx1") ''EP216 20150420
        End If

        ' On the first open, the pickers' current values are saved; later opens restore only the
        ' pickers that belong to the saved time mode.
        If graphopen_first = False Then
            oldtime1 = DateTimePicker1.Value
            oldtime2 = DateTimePicker2.Value
            oldtime3 = DateTimePicker3.Value
        Else
            If timemode = False Then
                DateTimePicker1.Value = oldtime1
            Else
                DateTimePicker2.Value = oldtime2
                DateTimePicker3.Value = oldtime3
            End If
        End If

        ' Setting SelectedIndex here raises ComboBox1_SelectedIndexChanged, which sets the visible
        ' controls and day counts. It does not draw yet, because bit 0 of UctPStat is still clear.
        If timemode = False Then
            ComboBox1.SelectedIndex = 0
        Else
            ComboBox1.SelectedIndex = 1
        End If

        'Ticket#318
        If graphopen_first = False Then
            ' ChartFulltime is set to 24 on the first open; 24 falls under Case Else in
            ' makeChartFullTime_Draw, which gives a draw value of 24 and 0 for the _m value.
            ChartFulltime = 24
            makeChartFullTime_Draw()
        Else
            If ComboBox1.SelectedIndex = 0 Then
                makeChartFullTime_Draw()
            End If
        End If

        ' ChartSyousuten follows slot 0 only.
        ChartSyousuten = Graph_syousuten(0)
        Lblziku.Visible = False

        'start variables

        MainDisp.rectanglebut(Button1, "Button_BCx_gray1")
        ' All these buttons start gray, and the full-screen flag starts off.
        MainDisp.rectanglebut(Button6, "Button_BCx_gray1")
        MainDisp.rectanglebut(Button7, "Button_BCx_gray1")
        MainDisp.rectanglebut(Button4, "Button_BCx_gray1")
        MainDisp.rectanglebut(Button8, "Button_BCx_gray1")
        MainDisp.rectanglebut(Button9, "Button_BCx_gray1")
        MainDisp.rectanglebut(print_graphbut, "Button_BCx_gray1")
        full_screen_flag = False
        'Ticket#246_Add_end

    End Sub

    ''' <summary>
    ''' Codes 1 to 12 map to fixed pairs of draw and _m values. For codes 9 to 12 and any other
    ''' value the _m value is 0, and for any other value the draw value equals the code itself.
    ''' </summary>
    Public Sub makeChartFullTime_Draw()
        Select Case ChartFulltime
            Case 1
                ChartFulltime_draw = 20
                ChartFulltime_draw_m = ChartFulltime_draw
            Case 2
                ChartFulltime_draw = 24
                ChartFulltime_draw_m = ChartFulltime_draw
            Case 3
                ChartFulltime_draw = 18
                ChartFulltime_draw_m = ChartFulltime_draw
            Case 4
                ChartFulltime_draw = 24
                ChartFulltime_draw_m = 24
            Case 5
                ChartFulltime_draw = 20
                ChartFulltime_draw_m = 20
            Case 6
                ChartFulltime_draw = 24
                ChartFulltime_draw_m = 24
            Case 7

                ChartFulltime_draw = 21
                ChartFulltime_draw_m = 21
            Case 8
                ChartFulltime_draw = 24
                ChartFulltime_draw_m = 24
            Case 9

                ChartFulltime_draw = 18
                ChartFulltime_draw_m = 0
            Case 10
                ChartFulltime_draw = 20
                ChartFulltime_draw_m = 0
            Case 11
                ChartFulltime_draw = 22
                ChartFulltime_draw_m = 0
            Case 12
                ChartFulltime_draw = 24
                ChartFulltime_draw_m = 0
            Case Else
                ChartFulltime_draw = ChartFulltime
                ChartFulltime_draw_m = 0
        End Select
    End Sub
    'EP249_Ticket#258_Add_End

    Friend Sub graph_remove()
        ' Bit 0 of UctPStat is set only after Graph_Load finishes, so nothing is removed before
        ' the labels have been built.
        If (UctPStat And &H1) Then
            ' The current y-label size and font are saved before removal, so labels built later
            ' can use the same metrics.
            lbly_height = lblY(1).Font.Height
            lbly_with = lblY(1).Width
            rsize = Math.Round(lblY(1).Font.Size, 2)
            fy = New Font(lblY(1).Font.Name, rsize)
            Dim cnt As Short
            For cnt = 0 To ChartToubun
                GroupBox1.Controls.Remove(lblY(cnt))
                GroupBox1.Controls.Remove(lblZ(cnt))
                ' lblG labels are removed only when option 4 or 5 is enabled.
                If Chart_option(4) Or Chart_option(5) Then
                    GroupBox1.Controls.Remove(lblG(cnt))
                End If
            Next
        End If
    End Sub

    ''20150428
    Friend Sub input_change()
        Dim fmt As String
        Dim i As Integer
        Dim j As Integer
        ' Graph_update runs first because the row count and every cell below come from the slots
        ' it rebuilds.
        Graph_update()
        SaveChartDT()
        ' The rows are rebuilt instead of updated, since Graph_display can change when channels
        ' are enabled or disabled.
        DataGridView1.Rows.Clear()

        For j = 0 To Graph_display
            DataGridView1.Rows.Add()

        Next

        For i = 0 To Graph_display
            fmt = arrTen(Graph_syousuten(i))
            DataGridView1(0, i).Value = (ptSelect And (2 ^ i)) <> 0
            DataGridView1(0, i).Style.BackColor = ColorTranslator.FromWin32(Graph_Colour(i))
            DataGridView1(1, i).Style.BackColor = ColorTranslator.FromWin32(Graph_Colour(i))
            DataGridView1(2, i).Value = Graph_name(i)
            Graph_choose(i) = i
            DataGridView1(3, i).Value = Format(CSng(Graph_SL(i)), fmt)
            DataGridView1(4, i).Value = Format(CSng(Graph_SH(i)), fmt)
            DataGridView1(5, i).Value = Graph_data(i)
            DataGridView1(9, i).Value = Graph_unit(i)
        Next

        ' After the grid, the y labels are rebuilt, then the data is read again and the chart
        ' repainted.
        make_zikuy_label()
        ReadDT()
        paintimage()
    End Sub

    Private Sub Graph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Resource_load()

        'EP216 Add
        bmap1 = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        bmap2 = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        bMap = New Bitmap(PictureBox1.Width, PictureBox1.Height) 'EP215 20150414
        Me.PictureBox1.Image = CType(bMap.Clone(), Bitmap)

        ' The blank bitmap made just above is replaced by the result of picBox_Image.
        bmap1 = picBox_Image()

        ' Graph_update must come before DataGridViewMake, which sizes and fills the grid from the
        ' slot arrays.
        Graph_update()

        DataGridViewMake()

        ' Setting bit 0 of UctPStat here allows the change handlers to redraw from now on; setup
        ' code before this line changed controls without drawing.
        UctPStat = UctPStat Or &H1

        DataGridView1(2, 0).Selected = True
        ReadDT()
        paintimage()
        m_graph_FormWid = Me.Width
        m_graph_FormHgt = Me.Height
        ' The starting width and height are stored before sizechange1 runs.
        Call sizechange1(Me)

        ' The resize handler is attached last, so the sizing done during load does not call it.
        AddHandler Me.Resize, AddressOf Graph_ResizeHandler
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Index 0 shows one date with a start and end hour; index 1 shows a date range using
        ' pickers 2 and 3 and resets the hours to the full day, 0 to 24.
        Select Case ComboBox1.SelectedIndex
            Case = 0

                timemode = False
                hour1 = ComboBox3.SelectedIndex
                hour2 = ComboBox4.SelectedIndex
                DateTimePicker1.Visible = True
                Button2.Visible = True
                Button3.Visible = True
                DateTimePicker2.Visible = False
                DateTimePicker3.Visible = False
                Label2.Visible = False
                ComboBox3.Visible = True
                ComboBox4.Visible = True
                Label4.Visible = True
                Label5.Visible = True

            Case = 1
                ' A combo with no selection is given the stored hour before the mode switch, so
                ' later reads do not get -1.
                If ComboBox3.SelectedIndex = -1 Then
                    ComboBox3.SelectedIndex = hour1
                End If
                If ComboBox4.SelectedIndex = -1 Then
                    ComboBox4.SelectedIndex = hour2
                End If
                timemode = True
                DateTimePicker1.Visible = False
                Button2.Visible = False
                Button3.Visible = False
                DateTimePicker2.Visible = True
                DateTimePicker3.Visible = True
                Label2.Visible = True
                ComboBox3.Visible = False
                ComboBox4.Visible = False
                Label4.Visible = False
                Label5.Visible = False

                hour1 = 0
                hour2 = 24

        End Select
        'Ticket#306_Add Start
        'Day calculation
        Dim startdt, enddt As DateTime
        Dim span As TimeSpan

        startdt = DateTimePicker3.Value.Date
        enddt = DateTimePicker2.Value.Date
        ' DateTimePicker3's date minus DateTimePicker2's, as the date-change handler counts, so
        ' the pickers' times do not change it: 14th to 15th gives "1", a reversed pair a negative
        ' count.
        span = startdt - enddt
        days = Convert.ToString(span.Days)
        nichikan = days
        'Ticket#301
        Dim span1 As System.TimeSpan
        Dim now1 As DateTime
        ' now_nichikan counts days from DateTimePicker2's date to today's date: a picker set to
        ' yesterday gives "1".
        now1 = Now
        span1 = now1.Date - DateTimePicker2.Value.Date
        now_nichikan = Convert.ToString(span1.Days)
        'Ticket#306_Add End
        labelchange()

        ' Data is reread and the chart redrawn only once loading has set bit 0 of UctPStat.
        If (UctPStat And &H1) Then
            ReadDT()
            paintimage()
        End If

    End Sub

    Private Sub ComboBox3_TextChanged(sender As Object, e As EventArgs) Handles ComboBox3.TextChanged
        ' The end combo is first reset to the stored hour2, so the comparison below always uses
        ' the accepted end hour.
        If ComboBox4.Text = "" Then
            ComboBox4.Text = hour2
        ElseIf Val(ComboBox4.Text) <> hour2 Then
            ComboBox4.Text = hour2
        End If

        If (UctPStat And &H1) Then

            If ComboBox3.Text <> Nothing Then
                If ComboBox3.Text <> hour1 Then
                    ' A start hour is accepted only if it is before the end hour. With hour2 at
                    ' 24, picking 24 fails this test, shows the message, and goes back to hour1.
                    If (Val(ComboBox3.Text) < Val(ComboBox4.Text)) Then
                        hour1 = Val(ComboBox3.Text)

                        labelchange()
                        If (UctPStat And &H1) Then
                            ReadDT()
                            paintimage()
                        End If
                    Else
                        MsgBox(My.Resources.chart_msgbox1)
                        ' Setting SelectedIndex back raises this handler again; the text then
                        ' equals hour1, so it takes the else branch and does nothing unless hour1
                        ' equals hour2.
                        ComboBox3.SelectedIndex = hour1
                    End If
                Else
                    ' When the text equals hour1, the message appears only if it also equals
                    ' hour2, which is the case where start and end are the same.
                    If ComboBox3.Text <> Nothing Then
                        If ComboBox3.Text = hour2 Then
                            MsgBox(My.Resources.chart_msgbox1)
                            ComboBox3.SelectedIndex = hour1
                        End If
                    End If
                End If
            End If
        End If

    End Sub

End Class
