''' <summary>
''' User control that keeps a white grid drawn on its picture box and stretches its child controls
''' in step with its own size. The constructor gives picBox a blank bitmap, sizes Graph.mImage to
''' match it and records each child's original bounds and font in m_uctF0. Only after that does it
''' set bit 0 of uctMonstat, which SizeChanged needs before it will rescale. Scale and pen setters
''' store into Graph and, unless told not to, call ZikuReCal to redraw the grid.
''' </summary>
Public Class uctPTNGuide
    Private uctMonstat, col_count As Short

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Structure ControlPositionType
        Dim Left As Single   '左座標
        Dim Top As Single    '上座標
        Dim Width As Single      '幅
        Dim Height As Single     '高さ
        Dim FontSize As Single   'フォントサイズ
        Dim FontName As String    'フォント
        Dim Fontcolor As Long    'フォントカラー
        Dim TextAlign As String  'フォントの配置 
        Dim Text As String       'キャプション
        Dim Shape As String      'シェイプタイプ
        Dim order As Single
        Dim Name As String
        Dim Font As Drawing.Font

    End Structure
    Dim m_ControlPositions() As ControlPositionType
    ''' <summary>
    ''' One slot per child control, filled and read back in Me.Controls order, with room for 17
    ''' children (indices 0 to 16).
    ''' </summary>
    Dim m_uctF0(16) As ControlPositionType
    'ユーザーコントロール作成時点でのサイズ
    Dim m_uctWid, m_uctHei As Single
    Public Structure IMAGE_PARA
        Dim Width As Single     'mImage.Width
        Dim Height As Single   'mImage.Height
        Dim WScale As Single     'Bgraph.w (0 - 10 Cell)
        Dim HScale As Single     'Bgraph.H (0 - 10 Cell)
        Dim WScl0 As Single     'Bgraph.Left   (0 - 100%)
        Dim HScl0 As Single     'Bgraph.Top    (0 - 100%)
        Dim UpScl As Single     'Bgraph.上限   (0 - 5000mmh2O)
        Dim DnScl As Single     'Bgraph.下限   (0 - 5000mmh2O)
        Dim HanGM As Single

    End Structure
    Public Structure HANI_SET
        Dim 上限 As Single
        Dim 下限 As Single
    End Structure
    Public Structure PEN_USE
        Dim Color As System.Drawing.Color
        Dim Width As Single
        Dim SmoothingMode As System.Drawing.Drawing2D.SmoothingMode  ' Antialias
    End Structure
    Public Structure GRAPH_PARA
        Dim mlblColor As System.Drawing.Color
        Dim mHani As HANI_SET  'HANI_SET
        Dim mPen As PEN_USE
        Dim mImage As IMAGE_PARA
        Dim mValue As Integer
        Dim mPMBt As Short
    End Structure
    Public Graph As GRAPH_PARA
    ''' <summary>
    ''' Setting an equal value returns without repainting; passing Repnt False stores the value but
    ''' leaves the redraw to a later call.
    ''' </summary>
    Public Property UpScale(Optional ByVal Repnt As Boolean = True) As Single
        Get
            Return Graph.mHani.上限
        End Get
        Set(value As Single)
            If Graph.mHani.上限 = value Then Exit Property

            Graph.mHani.上限 = value
            If Repnt Then ZikuReCal()
        End Set
    End Property
    Public Property DnScale(Optional ByVal Repnt As Boolean = True) As Single
        Get
            Return Graph.mHani.下限
        End Get
        Set(value As Single)
            If Graph.mHani.下限 = value Then Exit Property

            Graph.mHani.下限 = value
            If Repnt Then ZikuReCal()
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other setters, this one repaints on every set, even when the colour is unchanged.
    ''' </summary>
    Public Property pColor(ByVal Index As Integer) As Color
        Get
            Return Graph.mPen.Color
        End Get
        Set(ByVal value As Color)
            Graph.mPen.Color = value
            ZikuReCal()
        End Set
    End Property
    Public WriteOnly Property pWidth(Optional ByVal Repnt As Boolean = True) As Single
        Set(ByVal value As Single)
            If Graph.mPen.Width = value Then Exit Property
            Graph.mPen.Width = value
            If Repnt Then ZikuReCal()
        End Set
    End Property
    Public WriteOnly Property pSmooth(Optional ByVal Repnt As Boolean = True) As System.Drawing.Drawing2D.SmoothingMode
        Set(ByVal value As System.Drawing.Drawing2D.SmoothingMode)
            If Graph.mPen.SmoothingMode = value Then Exit Property
            Graph.mPen.SmoothingMode = value
            If Repnt Then ZikuReCal()
        End Set
    End Property

    Public Delegate Function AddImgCallBack() As Image
    Private Function picImg() As Image
        Return picBox.Image
    End Function
    ''' <summary>
    ''' On the UI thread it returns the image directly; from another thread it first runs itself
    ''' through picBox.Invoke, then returns picBox.Image.
    ''' </summary>
    Private Overloads Function picBox_Image() As Image
        If picBox.InvokeRequired = True Then
            Dim d As New AddImgCallBack(AddressOf picBox_Image)
            picBox.Invoke(d)
        Else
            Return picBox.Image
        End If
        Return picBox.Image
    End Function

    Public Delegate Sub PicRefressCallBack()
    Private Overloads Sub picBox_Refress()
        If picBox.InvokeRequired = True Then
            Dim d As New PicRefressCallBack(AddressOf picBox_Refress)
            picBox.Invoke(d)
        Else
            picBox.Refresh()
        End If
    End Sub

    '==================================================================================================
    Friend Sub ZikuReCal()
        ZikuPaint()
    End Sub
    Private BPen As New Pen(Color.Black, 2)
    ''' <summary>
    ''' Draws straight into the Image object that picBox already holds; the Graphics is released in
    ''' Finally even if a draw call throws.
    ''' </summary>
    Private Sub ZikuPaint()                '目盛線を引く

        Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(picBox_Image())
        g.SmoothingMode = Graph.mPen.SmoothingMode
        Try
            Dim Xs As Single

            g.Clear(System.Drawing.SystemColors.ButtonFace)
            Dim Ystep As Single

            ' Vertical lines step by (Width - 4) / 9: with Width 184 they fall at 20, 40 and so
            ' on, with i = 9 landing at 180.
            For i As Short = 1 To 10
                Xs = (Graph.mImage.Width - 4) * i / 9
                g.DrawLine(Drawing.Pens.White, Xs, 0, Xs, Graph.mImage.Height)
            Next
            ' Horizontal lines step by (Height - 4) / 5: with Height 104 they fall at 20, 40, 60,
            ' 80 and 100.
            For i As Short = 1 To 5
                Ystep = (Graph.mImage.Height - 4) * i / 5
                g.DrawLine(Drawing.Pens.White, 0, Ystep, Graph.mImage.Width, Ystep)
            Next
        Finally
            g.Dispose()
        End Try
    End Sub
    Private g As Drawing.Graphics
    Private bMap As System.Drawing.Bitmap
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しを追加した後で初期化を追加します。

        With Graph.mImage
            .Width = picBox.Width
            .Height = picBox.Height
        End With
        ' The clone becomes picBox's image and the source bitmap is disposed at once, so picBox
        ' holds the only copy.
        bMap = New Bitmap(picBox.Width, picBox.Height)
        picBox.Image = CType(bMap.Clone(), Image)
        bMap.Dispose()
        Dim i As Integer
        ' Originals are stored once, so each later rescale starts from them and rounding does not
        ' build up.
        For Each ctl As Control In Me.Controls
            With m_uctF0(i)
                .Left = ctl.Left
                .Top = ctl.Top
                .Width = ctl.Width
                .Height = ctl.Height
                .FontSize = ctl.Font.Size
                .FontName = ctl.Font.Name
                .Name = ctl.Name
            End With
            i += 1
        Next
        m_uctWid = Me.Width : m_uctHei = Me.Height
        ' Takes the shared MonStat value with bit 0 added; until this line SizeChanged exits
        ' early, so size changes made while the control is being built are not scaled.
        uctMonstat = MonStat Or 2 ^ 0

    End Sub

    Private Sub uctPTNGuide_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If (uctMonstat And 2 ^ 0) = 0 Then Exit Sub
        Dim fNO As Integer = 10
        Dim i As Integer = 0
        ' Width and height ratios against the original size: a control built 400 wide and now 600
        ' wide gives ku = 1.5.
        Dim ku As Single = Me.Width / m_uctWid
        Dim ch As Single = Me.Height / m_uctHei
        Me.SuspendLayout()
        For Each ctl As Control In Me.Controls
            With m_uctF0(i)
                ctl.Left = ku * .Left
                ctl.Top = ch * .Top
                ctl.Width = ku * .Width
                ctl.Height = ch * .Height
                ' Font size follows the width ratio only, truncated and held between 9 and 12: 9 ×
                ' 1.5 = 13.5 gives 13, which is clamped to 12.
                fNO = Fix(.FontSize * ku)
                If fNO > 12 Then fNO = 12
                If fNO < 9 Then fNO = 9
                Dim newFont As System.Drawing.Font = New System.Drawing.Font(.FontName, fNO)
                Dim oldFont As System.Drawing.Font = ctl.Font
                ctl.Font = newFont
                ' The replaced font is disposed unless it is the same object as this control's
                ' Font, which the child may be inheriting.
                If oldFont IsNot Me.Font Then oldFont.Dispose()
            End With
            i += 1
        Next ctl

        With Graph.mImage
            .Width = picBox.Width
            .Height = picBox.Height
        End With
        ' The picture box gets a fresh blank bitmap of its new size and the old image is disposed,
        ' so the grid is gone until ZikuReCal runs again.
        bMap = New Bitmap(picBox.Width, picBox.Height)
        Dim oldImg As Image = picBox.Image
        picBox.Image = CType(bMap.Clone(), Image)
        If oldImg IsNot Nothing Then oldImg.Dispose()
        bMap.Dispose()

        Me.ResumeLayout()


    End Sub
End Class
