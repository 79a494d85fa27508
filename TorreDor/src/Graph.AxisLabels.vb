' Builds and rebuilds the chart's axis labels as Label controls placed around PictureBox1 inside
' GroupBox1, and handles the range and date controls that change them. The X axis shows either
' hours (ComboBox1 index 0, from hour1 to hour2, with minute sub-labels) or days (from
' DateTimePicker2 across nichikan days), and up to three value scales run down the sides. Input
' handlers check the new range, call labelchange to dispose the old X labels and create new ones,
' and, when bit 1 of UctPStat is set, call ReadDT and paintimage to redraw. labelchange reads
' lblX(0), so make_zikux_label must have run once before it.
Imports System.Globalization

Partial Public Class Graph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label sizes are kept as text. labelchange fills these from lblX(0), and the builders turn
    ''' them back into numbers with CInt, so they must hold numeric text before any builder runs.
    ''' </summary>
    Public lblx_with As String
    Public lblx_height As String
    Public lbly_with As String
    Public lbly_height As String
    ''' <summary>
    ''' fx is the font for hour/day labels and fx_m the font for minute labels, both rebuilt in
    ''' labelchange. fy is the font for the value-scale labels and is only read here.
    ''' </summary>
    Public fx As Font, fx_m As Font, fy As Font
    Public rsize As String, rsize_m As String

    Friend WithEvents laltime As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbltani As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Lblziku As System.Windows.Forms.Label
    Friend WithEvents lbl_real_CT As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LblCT2 As System.Windows.Forms.Label
    Friend WithEvents lbl_tani2 As System.Windows.Forms.Label

    ''' <summary>
    ''' Checks a new end hour against the start hour hour1. A single digit 1 or 2 that is not above
    ''' hour1 is taken as the first half of a two-digit hour. For example, with hour1 = 8, typing
    ''' "1" shows a prompt, sets Time_Chngeflg and leaves the text. Typing "18" next is accepted, so
    ''' hour2 becomes 18 and the chart is relabelled. Typing "5" is rejected and the box goes back
    ''' to hour2.
    ''' </summary>
    Private Sub ComboBox4_TextChanged(sender As Object, e As EventArgs) Handles ComboBox4.TextChanged
        ' Keeps ComboBox3 locked to the current start hour, so that only ComboBox4 can change the
        ' range.
        If ComboBox3.Text = "" Then
            ComboBox3.Text = hour1
        ElseIf Val(ComboBox3.Text) <> hour1 Then
            ComboBox3.Text = hour1
        End If
        ' Nothing is checked or redrawn until bit 1 of UctPStat is set.
        If (UctPStat And 1) Then
            If Time_Chngeflg = False Then
                If ComboBox4.Text <> Nothing Then
                    If ComboBox4.Text <> hour1 Then
                        ' The end hour must be after the start hour and no later than 24. Only
                        ' then is hour2 stored and the axis rebuilt.
                        If Val(ComboBox3.Text) < Val(ComboBox4.Text) Then
                            If Val(ComboBox4.Text) > 24 Then
                                MsgBox(My.Resources.chart_msgbox1)
                                ComboBox4.SelectedIndex = hour2
                                Exit Sub
                            Else
                                hour2 = Val(ComboBox4.Text)
                                labelchange()
                                If (UctPStat And 1) Then
                                    ReadDT()
                                    paintimage()
                                End If
                                Exit Sub
                            End If
                        ElseIf Val(ComboBox4.Text) > 0 And Val(ComboBox4.Text) < 3 Then
                            Dim current_lang As CultureInfo
                            current_lang = System.Threading.Thread.CurrentThread.CurrentUICulture
                            Dim cl As String
                            cl = current_lang.IetfLanguageTag
                            ' In Japanese the number comes before the message text. Other cultures
                            ' put it between two message parts.
                            If cl = "ja-JP" Then
                                MsgBox(CStr(Val(ComboBox3.Text) + 1) + My.Resources.msgbox109)
                            Else
                                MsgBox(My.Resources.msgbox109 + " " + CStr(Val(ComboBox3.Text) + 1) + " " + My.Resources.msgbox116)
                            End If
                            Time_Chngeflg = True
                            ComboBox4.SelectionStart = 2
                            Exit Sub
                        Else
                            MsgBox(My.Resources.chart_msgbox1)
                            ComboBox4.SelectedIndex = hour2
                            Exit Sub
                        End If
                    Else
                        MsgBox(My.Resources.chart_msgbox1)
                        ComboBox4.SelectedIndex = hour2
                        Exit Sub
                    End If
                End If
            Else
                If ComboBox4.Text <> Nothing Then
                    If ComboBox4.Text <> hour1 Then
                        If Val(ComboBox3.Text) < Val(ComboBox4.Text) Then
                            If Val(ComboBox4.Text) > 24 Then
                                MsgBox(My.Resources.chart_msgbox1)
                                Time_Chngeflg = False
                                ComboBox4.SelectedIndex = hour2
                                Exit Sub
                            Else
                                hour2 = Val(ComboBox4.Text)
                                Time_Chngeflg = False
                                labelchange()
                                If (UctPStat And 1) Then
                                    ReadDT()
                                    paintimage()
                                End If
                                Exit Sub
                            End If
                        ElseIf Val(ComboBox4.Text) > 0 And Val(ComboBox4.Text) < 3 Then
                            Dim current_lang As CultureInfo
                            current_lang = System.Threading.Thread.CurrentThread.CurrentUICulture
                            Dim cl As String
                            cl = current_lang.IetfLanguageTag
                            If cl = "ja-JP" Then
                                MsgBox(CStr(Val(ComboBox3.Text) + 1) + My.Resources.msgbox109)
                            Else
                                MsgBox(My.Resources.msgbox109 + " " + CStr(Val(ComboBox3.Text) + 1) + " " + My.Resources.msgbox116)
                            End If
                            Time_Chngeflg = True
                            ComboBox4.SelectionStart = 2
                            Exit Sub
                        Else
                            MsgBox(My.Resources.chart_msgbox1)
                            Time_Chngeflg = False
                            ComboBox4.SelectedIndex = hour2
                            Exit Sub
                        End If
                    Else
                        MsgBox(My.Resources.chart_msgbox1)
                        Time_Chngeflg = False
                        ComboBox4.SelectedIndex = hour2
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates ChartFulltime + 1 major X labels, indices 0 through ChartFulltime. In hour mode they
    ''' are spaced Width/ChartFulltime apart and show hour1 + i. For example, with hour1 = 8, hour2
    ''' = 18 and a 500-pixel box, labels 8 to 18 sit every 50 pixels. In day mode each label takes
    ''' one of ChartFulltime + 1 equal slots and shows the day of month.
    ''' </summary>
    Public Sub make_zikux_label()
        ReDim lblX(CInt(ChartFulltime + 1))

        For i As Short = 0 To ChartFulltime
            lblX(i) = New Label()
            With lblX(i)
                .Width = CInt(lblx_with)
                .Height = CInt(lblx_height + 8)
                ' The gap below the picture box scales with the form height relative to 768.
                .Top = PictureBox1.Top + PictureBox1.Height + 10 * System.Math.Round(Me.Height / 768, 2)
                If ComboBox1.SelectedIndex = 0 Then
                    ' The 5-pixel shift to the left puts the hour text over its tick instead of
                    ' just after it.
                    .Left = PictureBox1.Left + i * PictureBox1.Width / (ChartFulltime) - 5
                    .Text = CStr(i + hour1)
                Else
                    .Left = PictureBox1.Left + i * PictureBox1.Width / (ChartFulltime + 1)
                    .Text = CStr(DateTimePicker2.Value.AddDays(i).Day)
                End If
                .Font = fx
                .Visible = True
                .AutoSize = False
                .TextAlign = ContentAlignment.MiddleLeft
            End With
            GroupBox1.Controls.Add(lblX(i))
        Next

    End Sub
    ''' <summary>
    ''' Creates the minute labels between hour ticks. The number of steps per hour is
    ''' ChartFulltime_draw / (hour2 - hour1). For example, 40 draw steps over 10 hours gives 4 steps
    ''' of 15 minutes, so label 5 reads 15 * (5 Mod 4) = 15.
    ''' </summary>
    Public Sub make_zikux_m_label()
        ' A count of zero means there are no minute labels, and labelX_m_remove uses the same
        ' test.
        If ChartFulltime_draw_m = 0 Then
            Exit Sub
        End If

        ReDim lblX_m(CInt(ChartFulltime_draw_m + 1))

        For i As Short = 0 To ChartFulltime_draw_m
            lblX_m(i) = New Label()
            With lblX_m(i)
                .Width = CInt(lblx_with)
                .Height = CInt(lblx_height + 8 * System.Math.Round(Me.Height / 768, 2))
                .Top = PictureBox1.Top + PictureBox1.Height + 1 * System.Math.Round(Me.Height / 768, 2)
                If ComboBox1.SelectedIndex = 0 Then
                    .Left = PictureBox1.Left + i * PictureBox1.Width / (ChartFulltime_draw) - 2
                    .Text = CStr(60 / (ChartFulltime_draw / (hour2 - hour1)) * (i Mod (ChartFulltime_draw / (hour2 - hour1))))
                Else
                    .Left = PictureBox1.Left + i * PictureBox1.Width / (ChartFulltime + 1)
                    .Text = CStr(DateTimePicker2.Value.AddDays(i).Day)
                End If
                .Font = fx_m
                .Visible = True
                ' The label at each whole-hour position is hidden because the major hour label
                ' already stands there.
                For j As Integer = 0 To hour2 - hour1
                    If i = j * ChartFulltime_draw / (hour2 - hour1) Then
                        .Visible = False
                        Exit For
                    End If
                Next
                .AutoSize = False
                .TextAlign = ContentAlignment.MiddleLeft
            End With
            lblx_m_createdflg = True
            GroupBox1.Controls.Add(lblX_m(i))
        Next

    End Sub
    ''' <summary>
    ''' Creates three value scales that run top to bottom from max to min: lblY on the left for axis
    ''' 0, lblZ on the right for axis 1, and lblG further right for axis 2. lblG is only created
    ''' when Chart_option(4) or (5) is set. For example, max 100, min 0 and ChartToubun 5 give 100,
    ''' 80, 60, 40, 20, 0.
    ''' </summary>
    Public Sub make_zikuy_label()
        Dim lbltemp As String

        ' The decimal-place count for each axis selects its number format from arrTen.
        lbltemp = arrTen(Graph_ziku_syousuten(0))
        ReDim lblY(CInt(ChartToubun + 1))

        For i As Short = 0 To ChartToubun
            lblY(i) = New Label()
            With lblY(i)
                .Width = CInt(lbly_with)
                .Height = CInt(lbly_height + 5)
                .Left = PictureBox1.Left - 55 * System.Math.Round(Me.Width / 1024, 3)
                ' The 10-pixel lift centres each value label on its grid line.
                .Top = PictureBox1.Top + i * PictureBox1.Height / (ChartToubun) - 10
                .Text = Format(CSng(Graph_ziku_max(0) - i * (Graph_ziku_max(0) - Graph_ziku_min(0)) / ChartToubun), lbltemp)
                .Font = fy
                .Visible = True
                .TextAlign = ContentAlignment.MiddleRight
            End With
            GroupBox1.Controls.Add(lblY(i))
        Next

        lbltani.Text = Graph_ziku_tani(0)
        LblCT2.Text = Graph_ziku_tani(0)

        lbltemp = arrTen(Graph_ziku_syousuten(1))
        ReDim lblZ(CInt(ChartToubun + 1))

        For i As Short = 0 To ChartToubun
            lblZ(i) = New Label()
            With lblZ(i)
                .Width = CInt(lbly_with)
                .Height = CInt(lbly_height + 5)
                .Left = PictureBox1.Left + PictureBox1.Width + 5 * System.Math.Round(Me.Width / 1024, 3)
                .Top = PictureBox1.Top + i * PictureBox1.Height / (ChartToubun) - 10
                .Text = Format(CSng(Graph_ziku_max(1) - i * (Graph_ziku_max(1) - Graph_ziku_min(1)) / ChartToubun), lbltemp)
                .Font = fy
                .Visible = True
                .TextAlign = ContentAlignment.MiddleRight
            End With
            GroupBox1.Controls.Add(lblZ(i))
        Next


        lbltemp = arrTen(Graph_ziku_syousuten(2))
        ' The extra unit and value controls are shown or hidden together with the third scale.
        If Chart_option(4) = True Or Chart_option(5) = True Then
            lbl_tani2.Visible = True
            Label14.Visible = True
            Label15.Visible = True
            lbl_real_CT.Visible = True
            ReDim lblG(CInt(ChartToubun + 1))

            For i As Short = 0 To ChartToubun
                lblG(i) = New Label()
                With lblG(i)
                    .Width = CInt(lbly_with)
                    .Height = CInt(lbly_height + 5)
                    .Left = PictureBox1.Left + PictureBox1.Width + 55 * System.Math.Round(Me.Width / 1024, 3)
                    .Top = PictureBox1.Top + i * PictureBox1.Height / (ChartToubun) - 10
                    .Text = Format(CSng(Graph_ziku_max(2) - i * (Graph_ziku_max(2) - Graph_ziku_min(2)) / ChartToubun), lbltemp)
                    .Font = fy
                    .Visible = True
                    .TextAlign = ContentAlignment.MiddleRight
                End With
                GroupBox1.Controls.Add(lblG(i))
            Next
        Else
            Label14.Visible = False
            Label15.Visible = False
            lbl_tani2.Visible = False
            lbl_real_CT.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the X axis for the current mode. It first captures the size and font of the
    ''' existing labels, then disposes the old major labels, resets ChartFulltime and creates the
    ''' new ones.
    ''' </summary>
    Public Sub labelchange()
        ' lblX(0) must already exist, because its font and width become the pattern for the next
        ' set of labels.
        lblx_height = CStr(lblX(0).Font.Height)
        lblx_with = CStr(lblX(0).Width)

        rsize = CStr(System.Math.Round(lblX(0).Font.Size, 2))
        fx = New Font(lblX(0).Font.Name, CSng(rsize))
        ' Minute labels reuse their current font, except at a form width of exactly 1024 or before
        ' they have ever been created. In those cases the font is rebuilt at size 8 scaled by
        ' width/1024.
        If lblx_m_createdflg = True Then
            If Me.Width = 1024 Then
                fx_m = New Font("Arial Unicode MS", CSng(System.Math.Round(8 * Me.Width / 1024, 2)))
            Else
                rsize_m = CStr(System.Math.Round(lblX_m(0).Font.Size, 2))
                fx_m = New Font(lblX_m(0).Font.Name, CSng(rsize_m))
            End If
        Else
            fx_m = New Font("Arial Unicode MS", CSng(System.Math.Round(8 * Me.Width / 1024, 2)))
        End If



        ' Old labels are removed while ChartFulltime still holds the count they were built with.
        For i As Short = 0 To CInt(ChartFulltime)
            GroupBox1.Controls.Remove(lblX(i))
            If lblX(i) IsNot Nothing Then
                lblX(i).Dispose()
            End If
        Next

        If ComboBox1.SelectedIndex = 0 Then
            ChartFulltime = hour2 - hour1

            ' The old minute labels are removed before makeChartFullTime_Draw runs, so that
            ' labelX_m_remove loops over the old ChartFulltime_draw_m.
            If UctPStat And 1 Then
                labelX_m_remove()
            End If

            makeChartFullTime_Draw()
            ' On first opening, the minute labels are built whatever the state of UctPStat. After
            ' that they are only built when bit 1 is set.
            If graphopen_first = False Then
                If (UctPStat And 1) Then
                    make_zikux_m_label()
                End If
            Else
                make_zikux_m_label()
            End If
            laltime.Text = My.Resources.chart_label12
        Else
            labelX_m_remove()
            ' Day mode uses the day span set by the date-range handler.
            ChartFulltime = nichikan

            laltime.Text = My.Resources.chart_label13
        End If


        make_zikux_label()
    End Sub

    ''' <summary>
    ''' Takes each minute label out of GroupBox1 before disposing it. The loop bound is
    ''' ChartFulltime_draw_m, so this must run before that count changes.
    ''' </summary>
    Public Sub labelX_m_remove()
        If ChartFulltime_draw_m = 0 Then
            Exit Sub
        End If

        For i As Short = 0 To CInt(ChartFulltime_draw_m)
            GroupBox1.Controls.Remove(lblX_m(i))
            If lblX_m(i) IsNot Nothing Then
                lblX_m(i).Dispose()
            End If
        Next

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        If (UctPStat And 1) Then

            ' oldtime1 records the last start date seen while bit 1 of UctPStat is set.
            oldtime1 = DateTimePicker1.Value
            ReadDT()
            paintimage()
        End If
    End Sub

    ''' <summary>
    ''' Drops any half-typed end hour by restoring ComboBox4 to hour2 and clearing Time_Chngeflg. It
    ''' also restores the start hour, then moves DateTimePicker1 forward one day. That change raises
    ''' its ValueChanged handler, which redraws.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If Val(ComboBox4.Text) <> hour2 Then
            ComboBox4.Text = hour2
            Time_Chngeflg = False
        End If
        If ComboBox3.Text = "" Then
            ComboBox3.Text = hour1
        ElseIf Val(ComboBox3.Text) <> hour1 Then
            ComboBox3.Text = hour1
        End If

        DateTimePicker1.Value = DateTimePicker1.Value.AddDays(1)

    End Sub

    ''' <summary>
    ''' Does the same as Button3_Click, but moves DateTimePicker1 back one day.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Val(ComboBox4.Text) <> hour2 Then
            ComboBox4.Text = hour2
            Time_Chngeflg = False
        End If
        If ComboBox3.Text = "" Then
            ComboBox3.Text = hour1
        ElseIf Val(ComboBox3.Text) <> hour1 Then
            ComboBox3.Text = hour1
        End If

        DateTimePicker1.Value = DateTimePicker1.Value.AddDays(-1)
    End Sub

    ''' <summary>
    ''' Clears bit 2 of UctPStat and hides Lblziku. Keys other than digits and control keys such as
    ''' Backspace are swallowed, so only digits can be typed.
    ''' </summary>
    Private Sub DataGridView1_KeyPress(sender As Object, e As KeyPressEventArgs)
        UctPStat = UctPStat And (Not 2)
        Lblziku.Visible = False
        If Not Char.IsControl(e.KeyChar) And Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Handles both ends of the date range: DateTimePicker2 is the start and DateTimePicker3 the
    ''' end. A rejected change puts only the picker that raised the event back to its last accepted
    ''' value.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker3.ValueChanged, DateTimePicker2.ValueChanged

        ' A one-day range is undone on first opening while bit 1 of UctPStat is clear. Otherwise
        ' it goes on and gives nichikan = 0, which leaves one day label.
        If DateTimePicker3.Value.ToShortDateString() = DateTimePicker2.Value.ToShortDateString() Then  'the same day

            If graphopen_first = True Then
                If (UctPStat And &H1) = 0 Then
                    If sender Is DateTimePicker2 Then
                        DateTimePicker2.Value = oldtime2
                    End If

                    If sender Is DateTimePicker3 Then
                        DateTimePicker3.Value = oldtime3
                    End If

                End If
            End If

        ElseIf DateTimePicker3.Value < DateTimePicker2.Value Then
            If sender Is DateTimePicker2 Then
                DateTimePicker2.Value = oldtime2
            End If

            If sender Is DateTimePicker3 Then
                DateTimePicker3.Value = oldtime3
            End If
            Exit Sub
        End If

        ' Ranges of 30 days or more are refused.
        If Convert.ToString((DateTimePicker3.Value - DateTimePicker2.Value).Days) >= 30 Then
            If sender Is DateTimePicker2 Then
                DateTimePicker2.Value = oldtime2
            End If

            If sender Is DateTimePicker3 Then
                DateTimePicker3.Value = oldtime3
            End If
            Exit Sub
        End If

        ' The span is counted in calendar days using the Date parts only. For example, a start on
        ' day 1 and an end on day 8 give nichikan = 7, and so 8 day labels.
        Dim date1 As Date = DateTimePicker3.Value.Date
        Dim date2 As Date = DateTimePicker2.Value.Date
        Dim subDays As TimeSpan = _
            date1 - date2

        days = Convert.ToString(subDays.Days)
        nichikan = days

        Dim subnow_Days As TimeSpan = _
            Now.Date - DateTimePicker2.Value.Date

        ' now_nichikan is the number of days from the start date to today.
        now_nichikan = Convert.ToString(subnow_Days.Days)

        labelchange()

        If (UctPStat And 1) Then
            ReadDT()
            paintimage()
        End If

        ' The old values are only updated after the range has been accepted, so later rejections
        ' go back to the last good range.
        If sender Is DateTimePicker2 Then
            oldtime2 = DateTimePicker2.Value
        End If

        If sender Is DateTimePicker3 Then
            oldtime3 = DateTimePicker3.Value
        End If
    End Sub

End Class
