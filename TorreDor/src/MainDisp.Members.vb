<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raw value limits of the pattern graph, as uctParaSet sets them; nothing reads them yet.
    ''' </summary>
    Private lbmax, lbmin As Single

    ''' <summary>
    ''' Full-scale top of the pattern graph: uctParaSet gives it the rated top DataRD(72), as it
    ''' gives uct.DnScale the rated bottom DataRD(73).
    ''' </summary>
    Private Property lbfscl As Single
        Get
            Return uct.UpScale
        End Get
        Set(ByVal value As Single)
            uct.UpScale = value
        End Set
    End Property

    ''' <summary>
    ''' Gives a button the look its style names. No images exist for the styles, so the state
    ''' shows as a flat fill: "Button_BCx1" active (white), "Button_BCx_gray1" inactive (grey),
    ''' "Button_BCx_green_large" lamp on (green), "Button_BCx_gray_s" lamp off (grey). Properties
    ''' are written only when they change, as the monitor loop calls this on every pass.
    ''' </summary>
    Public Shared Sub rectanglebut(ByVal btn As Button, ByVal style As String)
        Dim back As Color
        Select Case style
            Case "Button_BCx1"
                back = Color.White
            Case "Button_BCx_gray1", "Button_BCx_gray_s"
                back = ButtonColor
            Case "Button_BCx_green_large"
                back = ONColor
            Case Else
                Exit Sub
        End Select
        If btn.FlatStyle <> FlatStyle.Flat Then btn.FlatStyle = FlatStyle.Flat
        If btn.FlatAppearance.BorderColor <> Color.Gray Then btn.FlatAppearance.BorderColor = Color.Gray
        If btn.BackColor <> back Then btn.BackColor = back
    End Sub

    '*****************************************
    'Sub_Name:   StatusShow_offline()
    'Story:      オフライン時のモニターデータ表示クリア
    '*****************************************
    ''' <summary>
    ''' What StatusShow shows, cleared: no values, all lamps off, the state buttons grey and the
    ''' logging slots empty.
    ''' </summary>
    Sub StatusShow_offline()
        For Each box As Label In New Label() {pvtxb, svtxb, mv1txb, mv2txb, ct1txb, ct2txb, steptxb, repeatnotxb, timetxb, runtxb, uplbl}
            box.Text = ""
        Next
        For Each lamp As Label In New Label() {uplbl, runtxb, out1lbl, out2lbl, evt1lbl, evt2lbl, hblbl, lplbl, waitlbl, ptendlbl, Iholdlbl}
            lamp.BackColor = Color.White
        Next
        rectanglebut(atbut, "Button_BCx_gray_s")
        rectanglebut(holdbut, "Button_BCx_gray_s")
        rectanglebut(autobut, "Button_BCx_gray_s")
        rectanglebut(runbut, "Button_BCx_gray1")
        rectanglebut(outoffbut, "Button_BCx_gray1")
        For n As Integer = 0 To 5
            Logging_data(n) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Records the startup layout that MainDisp_Resize scales from: the form's size in Main_Wid/Main_Hei and
    ''' each control's bounds and font, the form's children in MainFrm, their children in
    ''' MainFrm_HasChi1 and so on down to MainFrm_HasChi5, in Controls order.
    ''' </summary>
    Public Sub SaveSizes(ByVal ctl As Control)
        Main_Wid = ctl.Width : Main_Hei = ctl.Height
        Main_WidSave = Main_Wid : Main_HeiSave = Main_Hei
        SizeLevel(ctl, 0, New Integer(5) {}, True)
    End Sub

    ''' <summary>
    ''' Resize handler: scales every recorded control, the tab items and the status bar labels
    ''' from their startup sizes by the form's new size (x_scale, y_scale); fonts follow the
    ''' smaller of the two. A minimized or unchanged size is skipped.
    ''' </summary>
    Private Sub MainDisp_Resize(ByVal sender As Object, ByVal e As EventArgs)
        If WindowState = FormWindowState.Minimized OrElse Main_Wid = 0 Then Exit Sub
        If Width = Main_WidSave AndAlso Height = Main_HeiSave Then Exit Sub
        Main_WidSave = Width : Main_HeiSave = Height
        x_scale = Width / Main_Wid
        y_scale = Height / Main_Hei
        SuspendLayout()
        SizeLevel(Me, 0, New Integer(5) {}, False)
        TabControl1.ItemSize = New Size(CInt(Tab_Main_Wid * x_scale), CInt(Tab_Main_Hei * y_scale))
        ToolStripStateCom.Width = CInt(ToolStip_Wei(0) * x_scale)
        ToolStripStatusLabel2.Width = CInt(ToolStip_Wei(1) * x_scale)
        ToolStripStateMsg.Width = CInt(ToolStip_Wei(2) * x_scale)
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Walks the children of parent at the given depth, saving or applying their layout; count
    ''' holds the next slot of each depth. uctPTNGuide lays out its own children.
    ''' </summary>
    Private Sub SizeLevel(ByVal parent As Control, ByVal level As Integer, ByVal count() As Integer, ByVal save As Boolean)
        Dim levels()() As ControlPositionType = {MainFrm, MainFrm_HasChi1, MainFrm_HasChi2, MainFrm_HasChi3, MainFrm_HasChi4, MainFrm_HasChi5}
        Dim pos() As ControlPositionType = levels(level)
        For Each c As Control In parent.Controls
            If count(level) > UBound(pos) Then Exit For
            With pos(count(level))
                If save Then
                    .Name = c.Name
                    .Left = c.Left : .Top = c.Top : .Width = c.Width : .Height = c.Height
                    .Font = c.Font : .FontName = c.Font.Name : .FontSize = c.Font.Size : .FontStyle = c.Font.Style
                Else
                    c.SetBounds(CInt(.Left * x_scale), CInt(.Top * y_scale), CInt(.Width * x_scale), CInt(.Height * y_scale))
                    Dim size As Single = CSng(Math.Round(.FontSize * Math.Min(x_scale, y_scale), 2))
                    If c.Font.Size <> size Then c.Font = New Font(.Font.FontFamily, size, .FontStyle, .Font.Unit, .Font.GdiCharSet)
                End If
            End With
            count(level) += 1
            If level < 5 AndAlso Not TypeOf c Is uctPTNGuide Then SizeLevel(c, level + 1, count, save)
        Next
    End Sub
    ''' <summary>
    ''' What the window needs once it is shown: the communication-state banner and the communication
    ''' information panel start hidden; DOC5CHK and cominfo_but show them when they are wanted. The
    ''' SV, control-mode and MV boxes open their setters (SVset, progset, MVset) when clicked.
    ''' </summary>
    Private Sub MainDisp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GrBox_ComState.Visible = False
        comgrb.Visible = False
        AddHandler svtxb.Click, AddressOf SVset
        AddHandler proglbl.Click, AddressOf progset
        AddHandler mv1txb.Click, AddressOf MVset
    End Sub

    ''' <summary>
    ''' The tab control is drawn by the program (OwnerDrawFixed): each tab shows its page's caption,
    ''' the selected one on the active button colour.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles TabControl1.DrawItem
        Dim back As Color = If(e.Index = TabControl1.SelectedIndex, Color.White, ButtonColor)
        Using brush As New SolidBrush(back)
            e.Graphics.FillRectangle(brush, e.Bounds)
        End Using
        TextRenderer.DrawText(e.Graphics, TabControl1.TabPages(e.Index).Text, TabControl1.Font, e.Bounds, Color.Black,
                              TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub

End Class
