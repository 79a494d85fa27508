' Resizes and redraws the trend-graph form and moves its logging data between memory and daily CSV
' files. WriteDT appends each record to a file named by the current date, adding a title row and a
' column-name row when the file is new. ReadDT reads those files back for the chosen days into
' databf, turning the time column into seconds since midnight and packing the enabled channels
' next to it. paintimage then draws those rows onto bmap1 through the PictureBox and fills the
' min, max and average grid cells. Graph_Resize scales every control by the change in form size
' and rebuilds the bitmaps before repainting.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports MeldeBex

Partial Public Class Graph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both scales are kept as strings and used in arithmetic through implicit conversion;
    ''' Graph_Resize sets them to the ratio of new to previous form size before sizechange reads
    ''' them.
    ''' </summary>
    Public x_scale As String, y_scale As String
    ''' <summary>
    ''' Form size from the last accepted resize; each resize divides by these and then overwrites
    ''' them, so scaling is relative to the previous size, not the design size.
    ''' </summary>
    Public m_graph_FormWid As String
    Public m_graph_FormHgt As String

    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    ''' <summary>
    ''' Its text is the current logging interval handed to the entry dialog in Button4_Click.
    ''' </summary>
    Friend WithEvents logtimelbl1 As System.Windows.Forms.Label
    Friend WithEvents print_graphbut As System.Windows.Forms.Button

    ''----------------------------------------------------------------
    ''  表示画面用フォントの再設定
    ''   Formload時に実行
    ''----------------------------------------------------------------
    Public Sub sizechange(ByVal recussiveControl As System.Windows.Forms.Control)
        ' Walks the control tree depth first, scaling a container's children before the container
        ' itself, so nested positions stay relative to their parent. Layout is suspended on the
        ' form at every level and resumed in Graph_Resize.
        Dim c As System.Windows.Forms.Control
        Dim f As System.Drawing.Font
        Me.SuspendLayout()
        For Each c In recussiveControl.Controls
            If c.Controls.Count <> 0 Then sizechange(c)
            ' Example: with x_scale 1.25 a control at Left 40 and Width 80 moves to 50 and widens
            ' to 100.
            c.Left = x_scale * c.Left
            c.Top = y_scale * c.Top
            c.Width = x_scale * c.Width
            c.Height = y_scale * c.Height
            ' From here on, errors in this call are skipped, so a control whose font cannot be
            ' read or rebuilt keeps its old font and the loop goes on.
            On Error Resume Next
            ' Font size follows the horizontal scale only, rounded to two decimals: a 9 pt font at
            ' scale 1.25 becomes 11.25 pt.
            rsize = Math.Round(c.Font.Size * x_scale, 2)
            f = New Font(c.Font.Name, rsize)
            c.Font = f
        Next
    End Sub
    Public Sub sizechange1(ByVal recussiveControl As System.Windows.Forms.Control)
        ' With both scales fixed at 1, positions and sizes stay as they are while each font is
        ' still rebuilt at its rounded size; the shared fields keep 1 afterwards.
        x_scale = 1
        y_scale = 1

        Dim c As System.Windows.Forms.Control
        Dim f As System.Drawing.Font
        Me.SuspendLayout()
        For Each c In recussiveControl.Controls
            If c.Controls.Count <> 0 Then sizechange1(c)
            c.Left = x_scale * c.Left
            c.Top = y_scale * c.Top
            c.Width = x_scale * c.Width
            c.Height = y_scale * c.Height
            On Error Resume Next
            rsize = Math.Round(c.Font.Size * x_scale, 2)
            f = New Font(c.Font.Name, rsize)
            c.Font = f
        Next
    End Sub
    Public Sub Graph_Resize()
        ' Sizes at or below 160 by 27 pixels are ignored and the stored size is kept, so the next
        ' larger size is scaled against the last accepted one.
        If Me.Width > 160 And Me.Height > 27 Then
            ' Example: a stored width of 800 and a new width of 1000 give x_scale 1.25.
            x_scale = Me.Width / m_graph_FormWid
            y_scale = Me.Height / m_graph_FormHgt
            sizechange(Me)
            m_graph_FormWid = Me.Width
            m_graph_FormHgt = Me.Height

            ' Bit 0 of UctPStat gates the bitmap rebuild and repaint; bit 1 picks the active or
            ' grey style for Button1.
            If UctPStat And 1 Then
                ' The PictureBox gets a clone, so disposing bMap below leaves the displayed blank
                ' image in place.
                bMap = New Bitmap(PictureBox1.Width, PictureBox1.Height)        ' 空白背景の作成
                PictureBox1.Image = bMap.Clone

                ' bmap1 becomes a blank bitmap of the new size, which paintimage attaches and
                ' draws on from scratch.
                bmap1 = New Bitmap(PictureBox1.Width, PictureBox1.Height)
                bmap2 = New Bitmap(PictureBox1.Width, PictureBox1.Height)

                If UctPStat And 2 Then
                    MainDisp.rectanglebut(Button1, "Button_BCx1")           '開始
                Else
                    MainDisp.rectanglebut(Button1, "Button_BCx_gray1")      '開始   非表示
                End If

                MainDisp.rectanglebut(Button6, "Button_BCx_gray1")      '再表示
                MainDisp.rectanglebut(Button7, "Button_BCx_gray1")      '印刷
                MainDisp.rectanglebut(Button4, "Button_BCx_gray1")      '時間
                MainDisp.rectanglebut(Button8, "Button_BCx_gray1")
                MainDisp.rectanglebut(Button9, "Button_BCx_gray1")

                MainDisp.rectanglebut(print_graphbut, "Button_BCx_gray1")      '停止            2013.06-06

                ' Button5's style depends on whether the main status label shows the msg052
                ' resource text.
                If MainDisp.ToolStripStatusLabel2.Text = My.Resources.msg052 Then
                    MainDisp.rectanglebut(Button5, "Button_BCx_gray1")   '戻る
                Else
                    MainDisp.rectanglebut(Button5, "Button_BCx1")      'ロギング設定
                End If

                bMap.Dispose()                                       ' 空白背景の破棄
                ' Resumes the layout that sizechange suspended before the graph is repainted at
                ' the new size.
                ResumeLayout()
                Call paintimage()
            End If
        End If
    End Sub

    ''----------------------------------------------------------------
    ''   ロギングデータ設定
    '2012/02/20                           
    ''----------------------------------------------------------------
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Closing first lets the dialog be set up afresh; the Graph_set_* globals below tell it
        ' which setting is edited, its current text, its 1 to 60 range, no decimals and its unit
        ' label.
        Subdisp_set.Close()

        '表示変数初期化
        OCK.SHI.LowSet = 0     '0 = 通常
        'テキストボックス設定
        Subdisp_set.txtMin.Visible = False          '分
        Subdisp_set.txtSec.Visible = False          '秒
        Subdisp_set.txtSetDisp.Visible = True       '秒読み込み時は表示可能
        Subdisp_set.lblNiten.Visible = False

        Graph_set_flag = True
        Graph_set_number = 12
        Graph_set_data = logtimelbl1.Text                     ''変数にデータを読み込む
        Graph_set_SH = 60                                     ' 設定上限
        Graph_set_SL = 1                                      ' 設定下限
        Graph_set_syousuuten = 0                              ' 小数点
        Graph_set_tani = My.Resources.chart_label24

        '--------データ設定--------
        Subdisp_set.lblValue.Text = Graph_set_data + " " + Graph_set_tani     '現在値
        Subdisp_set.lblRange.Text = Graph_set_SL & "～" & Graph_set_SH       '設定範囲表示

        ''小数点のデータ個数
        If Graph_set_syousuuten > 0 Then
            Subdisp_set.cmdTen.Enabled = True                                '小数点使用
        Else
            Subdisp_set.cmdTen.Enabled = False                              '小数点使用禁止
        End If
        ' The entry box holds the value scaled to an integer by the decimal count; with 0 decimals
        ' an interval of 5 stays 5. CDbl throws if the label text is not numeric.
        Subdisp_set.txtValue.Text = CDbl(Graph_set_data) * 10 ^ Graph_set_syousuuten      '設定値
        Subdisp_set.txtSetDisp.Text = Graph_set_data

        ' The sign key is enabled only for a negative lower bound, so with lower bound 1 it is
        ' off.
        Subdisp_set.cmdSign.Enabled = IIf(Graph_set_SL >= 0, False, True)        '符号　入切判断

        Subdisp_set.txtSetDisp.Select()                                          '設定値フォーカス
        Subdisp_set.txtSetDisp.Modified = True

        Subdisp_set.cmdtimebut.Enabled = False                              ' 修正  2013-02-25
        Subdisp_set.Show()

    End Sub

    '---------------------------------------------------------------------------------
    '   ロギングデータを読みこんでゆく
    '---------------------------------------------------------------------------------
    Friend Sub ReadDT()
        ' Any runtime error jumps to L0 and leaves quietly, keeping the rows and counts stored so
        ' far.
        On Error GoTo L0
        Dim i As Integer
        ' Slot i holds the file for the start date plus i days. The For limit is fixed when the
        ' loop starts, so setting nichikan below shortens only the later loops, not this one.
        For i = 0 To nichikan                    '選択日付～選択日付＋nichikan　の間
            readyear = (DateTimePicker2.Value.AddDays(i).Year).ToString                '年月日をコピー
            readmonth = (DateTimePicker2.Value.AddDays(i).Month).ToString
            readday = (DateTimePicker2.Value.AddDays(i).Day).ToString
            Dim readdate As String = Nothing
            Dim logpath As String
            ' Names use year_month_day without zero padding, matching the names WriteDT builds
            ' from Now.
            readdate = readyear & "_" & readmonth & "_" & readday
            ' Selector index 0 is single-day mode: DateTimePicker1's date is read instead, and
            ' nichikan becomes 0, so the packing loop and paintimage use slot 0 only.
            If ComboBox1.SelectedIndex = 0 Then
                nichikan = 0
                readdate = DateTimePicker1.Value.Year & "_" & DateTimePicker1.Value.Month & "_" & DateTimePicker1.Value.Day
            End If
            logpath = My.Application.Info.DirectoryPath & "\Logging\" & readdate & ".csv"   '　年月日ディレクトリのみ
            If System.IO.File.Exists(logpath) Then
                Dim tp As TextFieldParser = New TextFieldParser(logpath, System.Text.Encoding.GetEncoding("Shift-JIS"))
                tp.SetDelimiters(",")
                ' Rows 0 and 1 of each file are the title and column-name rows that WriteDT writes
                ' into a new file.
                iLine(i) = 0
                Dim check() As String, j As Short
                While Not tp.EndOfData
                    check = tp.ReadFields()
                    ' Column 0 is time and channel column j maps to range index j-1; ----U and
                    ' ----D markers become that channel's range maximum and minimum.
                    For j = 0 To Graph_number + 1
                        databf(i, j, iLine(i)) = check(j)
                        If databf(i, j, iLine(i)) = "----U" Then
                            databf(i, j, iLine(i)) = Graph_range_max(j - 1)
                        ElseIf databf(i, j, iLine(i)) = "----D" Then
                            databf(i, j, iLine(i)) = Graph_range_min(j - 1)
                        End If
                    Next
                    ' Rows 0 and 1 keep their header text. From row 2 on, the time text becomes
                    ' seconds since midnight, with hours from characters 2-3, minutes from 5-6 and
                    ' seconds from the last two. Example: 12, 34 and 56 give 56 + 2040 + 43200 =
                    ' 45296.
                    If iLine(i) > 1 And databf(i, 0, iLine(i)) <> "" Then     ' 2011.11.01
                        ' 2012.12.25 時間を変更
                        '                                         時            分                    秒
                        databf(i, 0, iLine(i)) = Strings.Right(databf(i, 0, iLine(i)), 2) + Mid(databf(i, 0, iLine(i)), 5, 2) * 60 + Mid(databf(i, 0, iLine(i)), 2, 2) * 3600
                    End If
                    iLine(i) += 1
                End While
                ' After the loop, iLine(i) is the index of the last row, not a count, so later
                ' loops run 0 To iLine inclusive; a missing file leaves 0 and only the header slot
                ' is visited.
                iLine(i) -= 1                           ' 2012.12.19 iLine-1->iLine   
                tp.Dispose()
            Else
                iLine(i) = 0
            End If
        Next
        Dim aa As Integer
        Dim d As Integer
        Dim k As Integer
        ' Packs enabled channels to the left, copying the nth enabled channel into column n after
        ' time. A target never lies past its source, so no enabled column is overwritten before it
        ' is read. Example: channels 1 and 3 enabled move column 2 to 1 and column 4 to 2.
        aa = -1
        For i = 0 To Graph_number
            If Chart_option(i) Then
                aa = aa + 1
                For d = 0 To nichikan
                    For k = 0 To iLine(d)               ' 2012.12.19 iLine-1->iLine   
                        '2016.0105 20時10分
                        databf(d, aa + 1, k) = databf(d, i + 1, k)
                        '   2016.0105 20時10分
                    Next
                Next
            End If
        Next
        Exit Sub
L0:
    End Sub
    '  2011.08.09 ロギングデータセットルーチンをここへ移動
    Friend Sub makedata()
        ' Applies the same packing to live Logging_data, so Graph_data indices line up with the
        ' packed databf columns.
        Dim ptr As Integer, i As Integer
        ptr = -1
        For i = 0 To Graph_number
            If Chart_option(i) Then
                ptr = ptr + 1
                Graph_data(ptr) = Logging_data(i)
            End If
        Next i
    End Sub
    '---------------------------------------------------------------------------------
    '   ロギングデータCSV書き込み
    '
    '---------------------------------------------------------------------------------
    Friend Sub WriteDT()
        On Error GoTo L0
        Dim logpath As String : logpath = Nothing

        Dim sw As System.IO.StreamWriter
        logpath = Now.Year & "_" & Now.Month & "_" & Now.Day

        logpath = My.Application.Info.DirectoryPath & "\Logging\" & logpath & ".csv"      ' ロギングフォルダパス

        ' An existing file gets only the pending txtlog line; a new file first gets the title and
        ' column-name rows, which ReadDT skips in its time conversion.
        If System.IO.File.Exists(logpath) Then
            sw = New System.IO.StreamWriter(logpath, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sw.WriteLine(txtlog)
            sw.Dispose()
            txtlog = Nothing
            Logging_Count = Logging_Count + 1
        Else
            Dim Column_names As String : Column_names = "時 間"
            Dim i As Short
            For i = 0 To Graph_number
                Column_names &= "," + Logging_name_strs(i)
            Next

            ' The title row is the label plus Graph_number+1 empty fields, matching the column
            ' count of the data rows.
            Dim ckstrs As String : ckstrs = Nothing
            ckstrs = "ロギングデータ"
            For i = 1 To Graph_number + 1
                ckstrs &= "," + Nothing
            Next
            sw = New System.IO.StreamWriter(logpath, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sw.WriteLine(ckstrs)
            sw.WriteLine(Column_names)
            sw.WriteLine(txtlog)
            sw.Dispose()
            Column_names = Nothing
            txtlog = Nothing
            Logging_Count = Logging_Count + 1
        End If
        ' Every successful write clears LogErrflg.
        LogErrflg = False
        Exit Sub
L0:
        ' Error 9 is dropped without a message; 57 and every other number show chart_msgbox2.
        ' LogErrflg stays set while the modal box is open, so a failing call made meanwhile opens
        ' no second box.
        If Err.Number = 57 Then
            If LogErrflg = False Then
                LogErrflg = True
                MsgBox(My.Resources.chart_msgbox2, MsgBoxStyle.OkOnly)
                LogErrflg = False
            End If
        ElseIf Err.Number = 9 Then
        Else
            If LogErrflg = False Then
                LogErrflg = True
                MsgBox(My.Resources.chart_msgbox2, MsgBoxStyle.OkOnly)
                LogErrflg = False
            End If
        End If
    End Sub
    '----------------------------------------------------------------
    ''   グラフ描画準備
    '----------------------------------------------------------------
    Public Function picBox_Image() As Image
        ' From another thread it re-enters itself on the control's thread through Invoke and then
        ' returns Image; on the UI thread it returns Image directly.
        If PictureBox1.InvokeRequired = True Then
            Dim cb As New AddImgCallBack(AddressOf picBox_Image)
            PictureBox1.Invoke(cb)
        Else
            Return PictureBox1.Image
        End If
        Return PictureBox1.Image
    End Function

    '
    ''----------------------------------------------------------------
    ''   グラフ描画更新
    ''----------------------------------------------------------------
    Public Sub picBox_Refress()
        ' Refresh has to run on the control's thread, so calls from other threads go through
        ' Invoke.
        If PictureBox1.InvokeRequired = True Then
            Dim cb As New PicRefressCallBack(AddressOf picBox_Refress)
            PictureBox1.Invoke(cb)
        Else
            PictureBox1.Refresh()
        End If
    End Sub
    ''----------------------------------------------------------------
    ''   データのノーマライズ処理
    ''----------------------------------------------------------------
    Public Sub paintimage()
        ' Lines are drawn onto bmap1 after Zikupaint has run, so earlier lines remain unless bmap1
        ' was replaced, as Graph_Resize does.
        PictureBox1.Image = bmap1

        Call Zikupaint()

        Dim g As Graphics = Graphics.FromImage(picBox_Image)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim pn As Pen
        Dim i, j, l As Short
        Dim Chartdata As String

        Dim t1(), Y1(), t2(), Y2() As Single, k As Short
        Dim data1 As Single, data2 As Single
        Dim wide1 As Integer

        For i = 0 To Graph_display

            ' These sentinels lie far outside the data, so the first sample in range replaces
            ' them; series with no samples are cleared after drawing.
            Min(i) = 10000000
            Max(i) = -10000000
            Average(i) = 0
            G_count(i) = 0
            graph_sum(i) = 0
        Next
        Try
            ' Statistics are reset once before the day loop, so they accumulate over all days; the
            ' grid cells are rewritten after each day with the running values.
            For j = 0 To nichikan                               'n日分サーチループ
                For l = 0 To Graph_display                      ' 、表示数サーチループ
                    For k = 0 To iLine(j)              '　１日分のデータサーチループ
                        ' Non-numeric cells, including the two header rows, are skipped.
                        If IsNumeric(databf(j, Graph_choose(l) + 1, k)) Then
                            ' 2012.12.25 数値チェック

                            If hour1 <= CLng(databf(j, 0, k)) \ 3600 And CLng(databf(j, 0, k)) \ 3600 < hour2 Then           '２４時間以内
                                ' Only samples whose hour (time \ 3600) lies from hour1 up to but
                                ' not including hour2 count toward the statistics; the lines below
                                ' are drawn without this filter.
                                G_count(l) += 1                     '　表示データ数加算
                                graph_sum(l) += databf(j, Graph_choose(l) + 1, k)
                                Average(l) = graph_sum(l) / G_count(l)
                                Min(l) = Math.Min(CDbl(databf(j, Graph_choose(l) + 1, k)), Min(l))
                                Max(l) = Math.Max(CDbl(databf(j, Graph_choose(l) + 1, k)), Max(l))
                            End If

                        End If
                    Next k
                    ' arrTen, indexed by the series' decimal count, gives the format string for
                    ' the three grid columns.
                    Chartdata = arrTen(Graph_syousuten(l))              ' 少数点
                    DataGridView1.Item(6, l).Value = Format(Min(l), Chartdata)
                    DataGridView1.Item(7, l).Value = Format(Max(l), Chartdata)
                    DataGridView1.Item(8, l).Value = Format(Average(l), Chartdata)
                    ' 2011.07.01 区間データの表示を追加

                    If (ptSelect And (2 ^ l)) Then
                        ' Bit l of ptSelect decides whether series l is drawn.
                        pn = New Pen(ColorTranslator.FromWin32(Graph_Colour(l)), wide)

                        ReDim t1(iLine(j)), Y1(iLine(j)), t2(iLine(j)), Y2(iLine(j))        ' 2012.12.19 iLine-1->iLine   

                        ' Each segment joins rows k-1 and k, drawn only when both values are
                        ' numeric.
                        For k = 1 To iLine(j)               ' 2012.12.19 iLine-1->iLine
                            If IsNumeric(databf(j, Graph_choose(l) + 1, k)) And IsNumeric(databf(j, Graph_choose(l) + 1, k - 1)) Then     ' ＡＮＤ
                                ' Single-day mode maps time onto a window of ChartFulltime hours
                                ' from hour1. Example: hour1 8, ChartFulltime 4, width 800 and
                                ' time 36000 give (36000 - 28800) * 800 / 14400 = 400, the middle.
                                If ComboBox1.SelectedIndex = 0 Then
                                    ' Fulltimeを取得するため指定した最大折線時間（時間：0～24を秒へ）
                                    t1(k) = (databf(j, 0, k - 1) - hour1 * 3600) * PictureBox1.Width / (ChartFulltime * 3600)       'y方向固定計算値に会わせる 2015.0216計算直し
                                    '2016.0105 20時10分
                                    data1 = CSng(databf(j, Graph_choose(l) + 1, k - 1)) - Graph_SL(l)     ' 0:データ    1:時間1     2:時間2

                                    '   2016.0105 20時10分

                                    If Graph_SH(l) = Graph_SL(l) Then
                                        ' Equal limits would divide by zero, so the point is put
                                        ' on the top edge.
                                        Y1(k) = 0
                                    Else
                                        ' Y grows downward, so SL sits at the bottom and SH at the
                                        ' top. Example: SL 0, SH 100, height 200 and value 25 give
                                        ' 200 - 50 = 150.
                                        Y1(k) = PictureBox1.Height - data1 * PictureBox1.Height / (Graph_SH(l) - Graph_SL(l))
                                    End If

                                    t2(k) = (databf(j, 0, k) - hour1 * 3600) * PictureBox1.Width / (ChartFulltime * 3600)


                                    data2 = CSng(databf(j, Graph_choose(l) + 1, k)) - Graph_SL(l)
                                    If Graph_SH(l) = Graph_SL(l) Then
                                        Y2(k) = 0
                                    Else
                                        Y2(k) = PictureBox1.Height - data2 * PictureBox1.Height / (Graph_SH(l) - Graph_SL(l))
                                    End If
                                Else
                                    ' 2012/02/20 24時以後のデータも表示
                                    wide1 = PictureBox1.Width / (nichikan + 1) * j

                                    ' Multi-day mode gives each day an equal slice of the width
                                    ' covering 24 hours. Example: two days, width 800, day 1 and
                                    ' time 43200 give 400 + 200 = 600.
                                    t1(k) = wide1 + databf(j, 0, k - 1) * PictureBox1.Width / 86400 / (nichikan + 1)      'y方向固定計算値に会わせる 2015.0216計算直し
                                    data1 = CSng(databf(j, Graph_choose(l) + 1, k - 1)) - Graph_SL(l)     ' 0:データ    1:時間1     2:時間2
                                    If Graph_SH(l) = Graph_SL(l) Then
                                        Y1(k) = 0
                                    Else
                                        Y1(k) = PictureBox1.Height - data1 * PictureBox1.Height / (Graph_SH(l) - Graph_SL(l))
                                    End If

                                    t2(k) = wide1 + databf(j, 0, k) * PictureBox1.Width / 86400 / (nichikan + 1)

                                    data2 = CSng(databf(j, Graph_choose(l) + 1, k)) - Graph_SL(l)
                                    If Graph_SH(l) = Graph_SL(l) Then
                                        Y2(k) = 0
                                    Else
                                        Y2(k) = PictureBox1.Height - data2 * PictureBox1.Height / (Graph_SH(l) - Graph_SL(l))
                                    End If
                                End If
                                g.DrawLine(pn, t1(k), Y1(k), t2(k), Y2(k))
                            End If
                        Next
                    End If
                Next l
            Next j

            Call picBox_Refress()
        Finally
            ' bmap1 takes back the drawn image and the Graphics is released even if drawing
            ' throws.
            bmap1 = PictureBox1.Image
            g.Dispose()
        End Try
        For i = 0 To Graph_display
            ' A series with no sample in the hour range gets zero statistics and blank cells
            ' instead of the sentinel values.
            If G_count(i) = 0 Then                                          '2012/02/24
                Min(i) = 0
                Max(i) = 0
                Average(i) = 0
                DataGridView1.Item(6, i).Value = ""
                DataGridView1.Item(7, i).Value = ""
                DataGridView1.Item(8, i).Value = ""
            End If
        Next
    End Sub

End Class
