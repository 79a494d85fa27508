' Draws the live chart and its grid onto a shared bitmap, saves the chart settings to Trace.dat,
' handles the settings panels and input filtering, and prints a screen capture of the form.
' Zikupaint clears the image and draws the grid lines. paintimage1 then adds the newest segment
' per day slot and checked point, and updates the running min, max and average shown in
' DataGridView1. When line width or division count changes, the handlers reload and repaint if
' UctPStat bit 0 is set, then call SaveChartDT. printgamen grabs the window with Alt+PrintScreen
' through the clipboard and sends it to a print preview.
Imports System.IO
Imports System.Drawing.Printing 'Printdocument用
Imports System.Text

Partial Public Class Graph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggled by Button6 and hidden by Button9; showing it through Button6 hides GroupBox4, so
    ''' these handlers never leave both panels open.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Line width entry: accepts digits only and is held to 1..10 by linewidthcbx_TextChanged.
    ''' </summary>
    Friend WithEvents linewidthcbx As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Number of horizontal grid divisions: accepts digits only and is held to 1..10 by
    ''' toubuncbx_TextChanged.
    ''' </summary>
    Friend WithEvents toubuncbx As System.Windows.Forms.ComboBox

    '*-------------------------------------------------------------------------------
    '*　機能：
    '*　引数：
    '*　戻値：
    '*-------------------------------------------------------------------------------
    Public Sub paintimage1()
        ' Draws incrementally: for each day slot, only the step from row iLine(i)-1 to row
        ' iLine(i) is drawn and added to the statistics, so earlier segments must already be on
        ' the bitmap.
        Dim myimg As Graphics
        Dim myline As System.Drawing.Pen
        Dim i As Short
        Dim jj As Short
        Dim wf As String
        Dim s As Short
        Dim lnY0 As Single
        Dim lnY1 As Single
        Dim maexy() As Single
        Dim nowxy() As Single
        Dim maexyh() As Single
        Dim nowxyh() As Single
        Dim j As Short
        Dim t As Integer



        ' Draws only while today is in view: mode 0 needs the single picked day to be today, and
        ' mode 1 needs today to lie between DateTimePicker2 and DateTimePicker3. Otherwise it
        ' returns before touching the image or the statistics.
        Select Case ComboBox1.SelectedIndex
            Case 0
                If DateTimePicker1.Value.Date = Now.Date = False Then Exit Sub
            Case 1
                If (DateTimePicker3.Value.Date >= Now.Date = True) And (DateTimePicker2.Value.Date <= Now.Date = True) Then

                Else
                    Exit Sub
                End If
        End Select

        PictureBox1.Image = bmap1


        myimg = Graphics.FromImage(picBox_Image)
        myimg.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Try

            ' iLine(i) = 0 means the slot has no row yet. Skipping it also keeps the index s-1
            ' used below at 0 or above.
            For i = 0 To nichikan

                If Not iLine(i) = 0 Then

                    For jj = 0 To Graph_display

                        ' The loop runs exactly once, with j = iLine(i). A row counts only if its
                        ' value is numeric and its time (seconds in column 0) falls in hours
                        ' [hour1, hour2). Example: 37800 \ 3600 = 10, which is counted for hour1 =
                        ' 8 and hour2 = 20.
                        For j = iLine(i) To iLine(i)
                            ' 平均、最大、最小計算
                            If (IsNumeric(databf(i, Graph_choose(jj) + 1, j))) AndAlso ((hour1) <= CLng(databf(i, 0, j)) \ 3600) AndAlso (CLng(databf(i, 0, j)) \ 3600 < hour2) Then
                                G_count(jj) += 1
                                graph_sum(jj) += CDbl(databf(i, Graph_choose(jj) + 1, j))
                                ' The average comes from the running sum and count, e.g. sum 45.0
                                ' over 3 samples gives 15.0. Min and Max compare against the
                                ' values kept from earlier calls.
                                Average(jj) = graph_sum(jj) / G_count(jj)
                                Min(jj) = Math.Min(CDbl(databf(i, Graph_choose(jj) + 1, j)), Min(jj))
                                Max(jj) = Math.Max(CDbl(databf(i, Graph_choose(jj) + 1, j)), Max(jj))
                            End If
                        Next

                        ' arrTen maps the point's decimal-place setting to a format string. Grid
                        ' columns 6, 7 and 8 show min, max and average.
                        wf = arrTen(Graph_syousuten(jj))

                        Me.DataGridView1(6, jj).Value = Format(Min(jj), wf)
                        Me.DataGridView1(7, jj).Value = Format(Max(jj), wf)
                        Me.DataGridView1(8, jj).Value = Format(Average(jj), wf)


                        ' チェックボックスにチェックの入った測定点を描画
                        If (ptSelect And (CLng(2 ^ jj))) Then
                            ' Graph_Colour holds Win32 COLORREF values, which FromWin32 converts.
                            ' The pen is disposed after this point's segment.
                            myline = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromWin32(Graph_Colour(jj)), wide)
                            ' The arrays are sized so that index s = iLine(i) is valid; only that
                            ' element is used.
                            ReDim maexy(0 To iLine(i))
                            ReDim nowxy(0 To iLine(i))
                            ReDim maexyh(0 To iLine(i))
                            ReDim nowxyh(0 To iLine(i))
                            For s = iLine(i) To iLine(i)
                                ' A segment needs numeric values in both the previous and current
                                ' rows, so a non-numeric sample leaves a gap in the trace.
                                If IsNumeric(databf(i, Graph_choose(jj) + 1, s)) And IsNumeric(databf(i, Graph_choose(jj) + 1, s - 1)) Then
                                    If ComboBox1.SelectedIndex = 0 Then
                                        ' Single-day x is the seconds since hour1, scaled across
                                        ' ChartFulltime hours. Example: width 600, hour1 8,
                                        ' ChartFulltime 12, time 36000 → (36000-28800)*600/43200 =
                                        ' 100.
                                        maexy(s) = (CDbl(databf(i, 0, s - 1)) - (hour1 * 3600)) * PictureBox1.Width / (ChartFulltime * 3600)

                                        lnY0 = (CSng(databf(i, Graph_choose(jj) + 1, s - 1)) - CDbl(Graph_SL(jj)))
                                        ' When the high and low scale limits are equal, the
                                        ' divisor would be zero, so y is pinned to 0 (the top
                                        ' edge).
                                        If Graph_SH(jj) = Graph_SL(jj) Then
                                            maexyh(s) = CInt(0)
                                        Else
                                            ' Y is flipped because pixel y grows downward.
                                            ' Example: height 400, SL 0, SH 100, value 25 → 400 -
                                            ' 25*400/100 = 300.
                                            maexyh(s) = PictureBox1.Height - (lnY0 * PictureBox1.Height / (CDbl(Graph_SH(jj)) - CDbl(Graph_SL(jj))))
                                        End If

                                        nowxy(s) = (CDbl(databf(i, 0, s)) - (hour1 * 3600)) * PictureBox1.Width / (ChartFulltime * 3600)
                                        lnY1 = (CSng(databf(i, Graph_choose(jj) + 1, s)) - CDbl(Graph_SL(jj)))
                                        If Graph_SH(jj) = Graph_SL(jj) Then
                                            nowxyh(s) = CInt(0)
                                        Else
                                            nowxyh(s) = PictureBox1.Height - (lnY1 * PictureBox1.Height / (CDbl(Graph_SH(jj)) - CDbl(Graph_SL(jj))))
                                        End If
                                    Else
                                        ' In multi-day mode the width is split into nichikan+1
                                        ' equal day columns, and t is the left edge of column i.
                                        ' Example: width 700, nichikan 6 → 100 px per day, so for
                                        ' i = 2 at 43200 s, x = 200 + 43200*700/86400/7 = 250.
                                        t = CInt((PictureBox1.Width / (nichikan + 1)) * (i))
                                        maexy(s) = t + (CDbl(databf(i, 0, s - 1)) * PictureBox1.Width / 86400 / (nichikan + 1))
                                        lnY0 = (CSng(databf(i, Graph_choose(jj) + 1, s - 1)) - CDbl(Graph_SL(jj)))
                                        If Graph_SH(jj) = Graph_SL(jj) Then
                                            maexyh(s) = CInt(0)
                                        Else
                                            maexyh(s) = PictureBox1.Height - (lnY0 * PictureBox1.Height / (CDbl(Graph_SH(jj)) - CDbl(Graph_SL(jj))))
                                        End If

                                        nowxy(s) = t + (CDbl(databf(i, 0, s)) * PictureBox1.Width / 86400 / (nichikan + 1))


                                        lnY1 = (CSng(databf(i, Graph_choose(jj) + 1, s)) - CDbl(Graph_SL(jj)))
                                        If Graph_SH(jj) = Graph_SL(jj) Then
                                            nowxyh(s) = CInt(0)
                                        Else
                                            nowxyh(s) = PictureBox1.Height - (lnY1 * PictureBox1.Height / (CDbl(Graph_SH(jj)) - CDbl(Graph_SL(jj))))
                                        End If
                                    End If

                                    ' Draws the one new segment onto the graphics created from
                                    ' picBox_Image.
                                    myimg.DrawLine(myline, maexy(s), maexyh(s), nowxy(s), nowxyh(s))

                                End If
                            Next s
                            myline.Dispose()

                        End If
                    Next jj
                End If
            Next i

            ' Refreshes the display once, after all slots and points are drawn.
            picBox_Refress()

        Finally
            ' Runs even if drawing throws, so bmap1 always holds the picture box image for the
            ' next call.
            bmap1 = CType(PictureBox1.Image, System.Drawing.Bitmap)

            If Not myimg Is Nothing Then
                myimg.Dispose()
            End If
        End Try

        ' Points with no counted sample get zero statistics and blank grid cells, overwriting the
        ' formatted zeros written above.
        For i = 0 To Graph_display
            If G_count(i) = 0 Then
                Min(i) = 0
                Max(i) = 0
                Average(i) = 0
                DataGridView1(6, i).Value = ""
                DataGridView1(7, i).Value = ""
                DataGridView1(8, i).Value = ""
            End If
        Next
    End Sub


    '＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝
    '*
    '*     機能： グラフの枠とスケールを描画する
    '*
    '＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝
    Public Sub Zikupaint()
        ' Clears the image to white, then draws the grid according to display: 1 gives horizontal
        ' lines, 0 gives vertical time lines, and 2 gives both. Any plotted trace on this image is
        ' wiped by the clear.
        Dim wk2 As String
        Dim wk3 As Single
        Dim myimg As Graphics
        Dim j As Short
        Dim i As Short

        PictureBox1.Image = bmap1

        myimg = Graphics.FromImage(picBox_Image)
        myimg.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Try

            myimg.Clear(Color.White)

            '暇つぶし機能 チャート線を表示
            If (display = 1) Or (display = 2) Then
                ' --- 横軸線(Private) -----------------------------------------------------
                For i = 0 To ChartToubun

                    ' ChartToubun divisions give ChartToubun+1 horizontal lines, including the top
                    ' and bottom edges. Example: height 400, ChartToubun 4 → y = 0, 100, 200, 300,
                    ' 400. The value passes through the string wk2 before CSng.
                    wk2 = PictureBox1.Height * i / ChartToubun
                    wk3 = CSng(wk2)
                    myimg.DrawLine(Pens.Silver, 0, wk3, PictureBox1.Width, wk3)
                Next i
            End If

            '時間軸の書き込み-----------------------------
            If (display = 0) Or (display = 2) Then

                If nichikan = 0 Then

                    ' Starts at j = 1, so no line is drawn at the left edge. Example: width 600,
                    ' ChartFulltime_draw 12 → a line every 50 px, the last at 600.
                    For j = 1 To ChartFulltime_draw

                        wk2 = PictureBox1.Width * j / ChartFulltime_draw
                        wk3 = CSng(wk2)
                        myimg.DrawLine(Pens.Silver, wk3, 0, wk3, PictureBox1.Height)


                    Next j

                Else

                    '複数日の時間軸の線
                    '各日の開始時刻に線を描画する タテ線＋少し
                    For j = 1 To ChartFulltime + 1

                        ' In multi-day mode the width is divided into ChartFulltime+1 parts, with
                        ' a line at the right end of each.
                        wk2 = PictureBox1.Width * j / (ChartFulltime + 1)
                        wk3 = CSng(wk2)

                        myimg.DrawLine(Pens.Silver, wk3, 0, wk3, PictureBox1.Height)

                    Next j

                End If
            End If

            picBox_Refress()

        Finally
            ' Disposed in Finally, so the graphics handle is released even if drawing fails.
            myimg.Dispose()

        End Try

    End Sub

    ''==================   End of Zikupaint()   ====================================


    Friend Sub SaveChartDT()
        ' Writes one value per line in a fixed order: ptSelect, wide, ChartToubun, display,
        ' logtime, six colours, a low scale for each graph 0..Graph_number, a high scale for each
        ' graph, then the input type. Any empty value exits before the file is opened, so the old
        ' file contents stay. Anything reading Trace.dat depends on this order.
        Dim fullName As String
        Dim stringOutput As System.Text.Encoding
        Dim wdat As IO.StreamWriter

        Dim New_Trace_File As String
        Dim varfa1 As System.Text.StringBuilder

        Dim i As Integer
        Dim tno As Short
        Dim graphNo As Integer
        Dim ii As Integer

        'Set (change) current drive and folder.
        ChDrive(My.Application.Info.DirectoryPath)
        ' The current folder must be the application folder, because SetAttributes below uses the
        ' relative name "Trace.dat" while fullName is absolute.
        ChDir(My.Application.Info.DirectoryPath)
        fullName = (My.Application.Info.DirectoryPath + "\Trace.dat")

        'ReadOnly属性の解除
        Try
            ' 14 is only the starting capacity; the StringBuilder grows as values are appended.
            varfa1 = New System.Text.StringBuilder(14)
            '更新タイミング取得
            If String.IsNullOrEmpty(CStr(ptSelect)) Then Exit Sub
            varfa1.Append(ptSelect)
            varfa1.Append(vbCrLf)
            'グラフラインスタイル（太さ）取得
            If String.IsNullOrEmpty(wide) Then Exit Sub
            varfa1.Append(wide)
            varfa1.Append(vbCrLf)
            '表示するラインの幅'接近する被測定値区切りを分かりやすくする
            If String.IsNullOrEmpty(ChartToubun) Then Exit Sub
            varfa1.Append(ChartToubun)
            varfa1.Append(vbCrLf)
            'グラフ描画の有無
            If String.IsNullOrEmpty(display) Then Exit Sub
            varfa1.Append(display)
            varfa1.Append(vbCrLf)
            '測定データ　収集周期
            If String.IsNullOrEmpty(logtime) Then Exit Sub
            varfa1.Append(logtime)
            varfa1.Append(vbCrLf)

            '色取得
            For i = 0 To 5
                If String.IsNullOrEmpty(Graph_Colour(i)) Then Exit Sub
                varfa1.Append(Graph_Colour(i))
                varfa1.Append(vbCrLf)
            Next i


            'グラフの最大測定レンジ（最低）取得
            tno = -1
            '複数グラフ用
            For graphNo = 0 To Graph_number
                ' Graph_SL is packed with enabled graphs only, so tno counts enabled graphs to
                ' find each one's entry. Logging_SL is indexed by graph number. Example: with
                ' Chart_option = T, F, T, graph 0 writes Graph_SL(0), graph 1 writes
                ' Logging_SL(1), and graph 2 writes Graph_SL(1).
                If Chart_option(graphNo) = True Then
                    tno += 1
                    If String.IsNullOrEmpty(Graph_SL(tno)) Then Exit Sub
                    varfa1.Append(Graph_SL(tno))
                    varfa1.Append(vbCrLf)
                    ' Keeps the enabled graph's value by graph number, so a later save with the
                    ' graph disabled still has a value to write.
                    Logging_SL(graphNo) = Graph_SL(tno)
                Else
                    '値が空なら未取得
                    If String.IsNullOrEmpty(Logging_SL(graphNo)) Then Exit Sub
                    ' For a disabled graph 3, the value written is always Logging_SL(2): it is
                    ' written directly when the two differ, and the two are equal otherwise.
                    If (graphNo = 3) AndAlso Logging_SL(3) <> Logging_SL(2) Then
                        varfa1.Append(Logging_SL(2))
                    Else
                        varfa1.Append(Logging_SL(graphNo))
                    End If
                    varfa1.Append(vbCrLf)
                End If
            Next

            '最小値取得
            tno = -1
            '複数グラフ用
            For ii = 0 To Graph_number
                ' Same mapping as the low-scale loop, applied to the high limits Graph_SH and
                ' Logging_SH.
                If Chart_option(ii) = True Then
                    tno += 1
                    If String.IsNullOrEmpty(Graph_SH(tno)) Then Exit Sub
                    varfa1.Append(Graph_SH(tno))
                    varfa1.Append(vbCrLf)
                    Logging_SH(ii) = Graph_SH(tno)
                Else
                    '値が空なら未取得
                    If String.IsNullOrEmpty(Logging_SH(ii)) Then Exit Sub
                    ' As with the low limits, a disabled graph 3 always gets graph 2's stored high
                    ' limit.
                    If (ii = 3) AndAlso Logging_SH(3) <> Logging_SH(2) Then
                        varfa1.Append(Logging_SH(2))
                    Else
                        varfa1.Append(Logging_SH(ii))
                    End If
                    varfa1.Append(vbCrLf)
                End If
            Next


            ' The current input type becomes the old one here, before it is written as the last
            ' line.
            inputtype_graph_old = inputtype_graph
            If String.IsNullOrEmpty(inputtype_graph_old) Then Exit Sub
            varfa1.Append(inputtype_graph_old)
            varfa1.Append(vbCrLf)

            New_Trace_File = varfa1.ToString
            ' The file is written in Shift-JIS, so a reader must decode with the same encoding.
            stringOutput = System.Text.Encoding.GetEncoding("Shift-JIS")

            '送信データの保存
            If IO.File.Exists(fullName) Then
                '読み取り専用属性を外す
                Dim attr As FileAttribute
                attr = (attr And (Not FileAttribute.ReadOnly))
                ' The Finally block below leaves the file read-only, so the flag is changed before
                ' StreamWriter opens the file to overwrite it.
                IO.File.SetAttributes("Trace.dat", attr)
            End If
            ' False overwrites the whole file instead of appending.
            wdat = New IO.StreamWriter(fullName, False, stringOutput)
            wdat.WriteLine(New_Trace_File)
            ' Dispose flushes and closes the file before Finally marks it read-only.
            wdat.Dispose()

        Finally
            ' Runs on every exit path, including the early Exit Sub returns.
            IO.File.SetAttributes("Trace.dat", IO.FileAttributes.ReadOnly)
        End Try

    End Sub


    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Mirrors Button7: showing this panel hides GroupBox4.
        If GroupBox2.Visible = True Then
            GroupBox2.Visible = False
        Else
            GroupBox2.Visible = True
            GroupBox4.Visible = False
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Puts the current values back into empty combos before the panel closes. Because the text
        ' then equals the current value, the TextChanged handlers do nothing.
        If linewidthcbx.Text = vbNullString Then
            linewidthcbx.Text = CStr(wide)
        End If
        If toubuncbx.Text = vbNullString Then
            toubuncbx.Text = ChartToubun
        End If
        GroupBox2.Visible = False
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        GroupBox4.Visible = False
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' Mirrors Button6: showing this panel hides GroupBox2.
        If GroupBox4.Visible = True Then
            GroupBox4.Visible = False
        Else
            GroupBox4.Visible = True
            GroupBox2.Visible = False
        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Tracing is toggled only while online. The main window's status text, compared with
        ' resource msg052, decides whether the call starts or stops tracing.
        If doonline_flg = True Then
            '「リアルタイムチャート」編集画面のトレースボタンは、オンライン時に動作する
            If MainDisp.ToolStripStatusLabel2.Text = My.Resources.msg052 Then
                'トレース開始
                MainDisp.traceon()
            Else
                'トレース停止
                MainDisp.traceoff()
            End If
        Else
            MsgBox(My.Resources.Chart_msgbox3)
        End If
    End Sub

    Private Sub linewidthcbx_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles linewidthcbx.KeyPress
        ' Lets through only digits and control keys such as Backspace, so typed text stays an
        ' unsigned integer.
        If Char.IsControl(e.KeyChar) = False And Char.IsDigit(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub toubuncbx_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles toubuncbx.KeyPress
        If Char.IsControl(e.KeyChar) = False And Char.IsDigit(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub linewidthcbx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linewidthcbx.TextChanged
        ' Skips empty text and text equal to wide. This also stops the re-entry caused by
        ' resetting Text below. Example: typing 15 with wide = 2 resets the text to "2", wide
        ' stays 2, and the settings are still saved.
        If Not (linewidthcbx.Text = vbNullString) AndAlso Not (CDbl(linewidthcbx.Text) = wide) Then
            If CInt(linewidthcbx.Text) <= 0 Or CInt(linewidthcbx.Text) > 10 Then
                linewidthcbx.Text = CStr(wide)
            End If
            wide = CInt(linewidthcbx.Text)
            ' Reloads data and repaints only when bit 0 of UctPStat is set; the settings are saved
            ' either way.
            If UctPStat And 1 Then
                ReadDT()
                paintimage()
            End If
            SaveChartDT()
        End If
    End Sub

    Private Sub toubuncbx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toubuncbx.TextChanged
        ' Compares as strings against ChartToubun. A value outside 1..10 is reset and the handler
        ' exits without saving.
        If (toubuncbx.Text <> vbNullString) AndAlso (toubuncbx.Text <> ChartToubun) Then

            '入力値が数値かチェック
            If (CInt(toubuncbx.Text) <= 0) Or (CInt(toubuncbx.Text) > 10) Then
                toubuncbx.Text = ChartToubun
                Exit Sub
            End If

            ' Copies lblY(1)'s font height, width and size (rounded to two decimals) into shared
            ' fields and builds fy before the labels are removed.
            lbly_height = lblY(1).Font.Height
            lbly_with = lblY(1).Width
            rsize = Math.Round(lblY(1).Font.Size, 2)
            fy = New Font(lblY(1).Font.Name, CSng(rsize))
            '************************************************************************************
            'グラフ枠Yラベル作成
            '************************************************************************************
            Dim j As Short
            ' Removes the labels for the old ChartToubun, so this must run before ChartToubun is
            ' updated. lblG labels exist only when chart option 4 or 5 is on.
            For j = 0 To CShort(ChartToubun)
                Me.GroupBox1.Controls.Remove(lblY(j))
                Me.GroupBox1.Controls.Remove(lblZ(j))
                If Chart_option(4) = True Or Chart_option(5) = True Then
                    Me.GroupBox1.Controls.Remove(lblG(j))
                End If
            Next j

            ' Round-tripping through CInt stores a plain number, e.g. "05" becomes "5", so later
            ' string comparisons match.
            ChartToubun = CStr(CInt(toubuncbx.Text))

            make_zikuy_label()


            If UctPStat And 1 Then
                ReadDT()
                paintimage()
            End If
            SaveChartDT()
        End If
    End Sub

    Private Sub ComboBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox2.KeyDown
        ' Together with the KeyPress handler, this blocks Delete and typed characters, so
        ' ComboBox2 changes only by picking from its list.
        If e.KeyData = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub ComboBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox2.KeyPress
        e.Handled = True
    End Sub

    Private Sub lbl_real_time_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lbl_real_time.KeyPress
        ' Discards keystrokes so the real-time display fields cannot be edited.
        e.Handled = True
    End Sub

    Private Sub lbl_real_PV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lbl_real_PV.KeyPress
        e.Handled = True
    End Sub

    Private Sub lbl_real_MV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lbl_real_MV.KeyPress
        e.Handled = True
    End Sub

    Private Sub lbl_real_CT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lbl_real_CT.KeyPress
        e.Handled = True
    End Sub

    Private Sub print_graphbut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles print_graphbut.Click
        '画面印刷
        printgamen()
    End Sub

    '*-------------------------------------------------------------------------------
    '*　機能：画面印刷処理
    '*　引数：画面ハードコピー
    '*　戻値：
    '*-------------------------------------------------------------------------------
    Private prtGamen As Image
    ''' <summary>
    ''' Captures the active window through the clipboard, then shows a print dialog and a preview
    ''' that draws through doc_PrintPage. The clipboard is cleared on every exit path, including
    ''' cancel and failed capture.
    ''' </summary>
    Private Sub printgamen()

        Dim sc As Boolean = My.Computer.Clipboard.ContainsImage()

        '************************************************************************************
        'グラフの印刷
        '************************************************************************************

        Try

            ' The window is forced topmost and repainted so that the Alt+PrintScreen capture shows
            ' this form. The old setting is restored after the keystroke is sent.
            Dim tm As Boolean = Me.TopMost

            Me.TopMost = True

            Me.Refresh()

            Dim tries As Integer = 0
            While True

                ' "%{PRTSC}" is Alt+PrintScreen, which copies the active window to the clipboard.
                ' SendWait waits until the keystroke is processed.
                SendKeys.SendWait("%{PRTSC}")

                Me.TopMost = tm

                If Clipboard.ContainsImage() Then

                    prtGamen = CType(Clipboard.GetData(DataFormats.Bitmap), Image)

                End If

                ' The loop repeats the capture a limited number of times until the clipboard returns an image.
                If Not IsNothing(prtGamen) Then Exit While
                tries += 1
                ' After 10 failed attempts (about one second of sleeps) the method returns without
                ' printing; Finally still clears the clipboard.
                If tries >= 10 Then Exit Sub
                Threading.Thread.Sleep(100)

            End While

            Using doc As New PrintDocument

                doc.DefaultPageSettings.Landscape = True  ' 印刷の向き(TRUE:横が初期値        False:縦が初期値)

                Dim pkSize As PaperSize
                ' Picks the first A4 size the printer lists; if none matches, the printer's
                ' default paper stays.
                For Each pkSize In doc.PrinterSettings.PaperSizes ' for each用の設定値を設定(用紙サイズと区分(横/縦)は初期値を設定している。以下、利用するので後で変更しても問題なし)
                    If pkSize.Kind = PaperKind.A4 Then
                        doc.DefaultPageSettings.PaperSize = pkSize
                        Exit For
                    End If
                Next pkSize

                ' Margins are in hundredths of an inch, so 20 is 0.2 in and the left margin of 30
                ' is 0.3 in.
                doc.DefaultPageSettings.Margins.Top = 20     ' 印刷、設定する値は 1/100インチ単位*********** (設定する値の単位は、1/100インチが基準値から得られる値)
                doc.DefaultPageSettings.Margins.Bottom = 20  ' 印刷、設定する値は 1/100インチ単位***********
                doc.DefaultPageSettings.Margins.Left = 30    ' 印刷、設定する値は 1/100インチ単位***********
                doc.DefaultPageSettings.Margins.Right = 20   ' 印刷、設定する値は 1/100インチ単位***********


                '
                ' 印刷ダイアログ表示
                '
                Using prtdia As New PrintDialog
                    prtdia.Document = doc         '  documentはNewで作成されたもの(PrintDocumentのインスタンス)
                    prtdia.AllowCurrentPage = False
                    prtdia.AllowSomePages = False
                    prtdia.AllowSelection = False
                    ' Limits the dialog to a single page, since only one capture is printed.
                    prtdia.PrinterSettings.MinimumPage = 1 ' 1に初期化なくても動作する。
                    prtdia.PrinterSettings.MaximumPage = 1
                    prtdia.PrinterSettings.FromPage = 1
                    prtdia.PrinterSettings.ToPage = 1
                    prtdia.UseEXDialog = True
                    ' Cancelling exits here; Finally still releases the image and clears the
                    ' clipboard.
                    If prtdia.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub  ' 印刷ダイアログを表示
                    ' Sets _pageNumber and the page range from the range the user chose in the
                    ' dialog.
                    Select Case prtdia.PrinterSettings.PrintRange     '  領域選択を表示(IE7ではcurrentpage迄しか表示されない。他の項目は印刷プレビューで検証)
                        Case PrintRange.AllPages        ' すべてのページ(印刷対象ページの出力を制御、設定値は領域選択の項目に合わせて設定する)
                            ' 印刷するページ番号があっているか確認した上で使ってください。 ※ページング処理はプログラムに依存する。
                            _pageNumber = 1
                            doc.PrinterSettings.FromPage = 1
                            doc.PrinterSettings.ToPage = 1
                        Case PrintRange.CurrentPage     ' 画面に表示されているページのみ(印刷対象ページの出力を制御、設定値は領域選択の項目に合わせて設定する)
                            ' 印刷するページ番号があっているか確認した上で使ってください。 ※ページング処理はプログラムに依存する。
                            _pageNumber = 2
                            doc.PrinterSettings.FromPage = 2
                            doc.PrinterSettings.ToPage = 2
                        Case PrintRange.Selection    '選択オブジェクトのみ(印刷対象ページの出力を制御、設定値は領域選択の項目に合わせて設定する)
                            ' 印刷するページ番号があっているか確認した上で使ってください。 ※ページング処理はプログラムに依存する。
                            _pageNumber = 2
                            doc.PrinterSettings.FromPage = 2
                            doc.PrinterSettings.ToPage = 3
                        Case PrintRange.SomePages  ' ページ指定(印刷対象ページの出力を制御、設定値は領域選択の項目に合わせて設定する)
                            ' ページは 印刷ダイアログのページ番号からページを取得(使う際に、あっているか確認)
                            _pageNumber = prtdia.PrinterSettings.FromPage
                            ' ページングに必要な印刷ページトータルなど設定が必要であれば設定する。
                    End Select
                End Using

                ' The page handler is attached only after the dialog was accepted, just before the
                ' preview renders; it counts copies from the first.
                _copyNumber = 1
                ' The handler is attached to a document created on this call, so handlers never
                ' pile up across prints.
                AddHandler doc.PrintPage, AddressOf Me.doc_PrintPage

                'プレビュー
                Using ppdia As New PrintPreviewDialog
                    ' The preview renders the document; printing happens from within the preview
                    ' window.
                    ppdia.Document = doc
                    ppdia.StartPosition = FormStartPosition.CenterScreen
                    ppdia.Size = New Size(1024, 768)   ' Previewdialogのサイズを設定
                    ppdia.ShowIcon = False
                    ppdia.ShowDialog(Me)
                End Using

            End Using
        Finally
            ' Drops the captured image and empties the clipboard, which also removes anything the
            ' user had copied.
            prtGamen = Nothing
            Clipboard.Clear()
        End Try

        Return

    End Sub

#Region "定義部フォーム"
    '******************************************************************************
    '定義部
    '******************************************************************************
    '＃Fform_def

    Private _pageNumber As Integer 'pageNumber
#End Region

End Class
