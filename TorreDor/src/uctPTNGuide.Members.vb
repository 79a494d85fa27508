Partial Public Class uctPTNGuide

    ''' <summary>
    ''' Draws the program pattern over the grid that ZikuReCal has just painted. pts(0) is the
    ''' start value and pts(1) to pts(9) the values at the ends of steps 1 to 9. Step stepIdx
    ''' (0-based, -1 = none) is shaded, its colour showing the state: pend, hold, wait, run in
    ''' that order, grey when none is set.
    ''' </summary>
    Public Sub PaintImage(ByVal pts() As Single, ByVal stepIdx As Integer, ByVal run As Boolean, ByVal wait As Boolean, ByVal hold As Boolean, ByVal pend As Boolean)
        Dim xy() As PointF = StepPoints(pts, Graph.mImage.Width, Graph.mImage.Height, Graph.mHani)
        Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(picBox_Image())
        g.SmoothingMode = Graph.mPen.SmoothingMode
        Try
            If stepIdx >= 0 And stepIdx < xy.Length - 1 Then
                Dim band As Color = Color.Silver
                If pend Then
                    band = Color.LightPink
                ElseIf hold Then
                    band = Color.Khaki
                ElseIf wait Then
                    band = Color.LightSkyBlue
                ElseIf run Then
                    band = Color.LightGreen
                End If
                Using br As New SolidBrush(Color.FromArgb(160, band))
                    g.FillRectangle(br, xy(stepIdx).X, 0, xy(stepIdx + 1).X - xy(stepIdx).X, Graph.mImage.Height)
                End Using
            End If
            ' The pen set through pColor and pWidth; BPen stands in for what was never set.
            Dim pc As Color = Graph.mPen.Color
            If pc.IsEmpty Then pc = BPen.Color
            Dim pw As Single = Graph.mPen.Width
            If pw <= 0 Then pw = BPen.Width
            Using pn As New Pen(pc, pw)
                g.DrawLines(pn, xy)
            End Using
        Finally
            g.Dispose()
        End Try
        picBox_Refress()
    End Sub

    ''' <summary>
    ''' Places point i on the grid's vertical line i, (wid - 4) * i / 9 for ten points. The value
    ''' axis spans the points, widened to the range in hani, over the grid height hei - 4.
    ''' </summary>
    Public Shared Function StepPoints(ByVal pts() As Single, ByVal wid As Single, ByVal hei As Single, ByVal hani As HANI_SET) As PointF()
        Dim hi As Single = hani.上限
        Dim lo As Single = hani.下限
        For Each v As Single In pts
            hi = Math.Max(hi, v)
            lo = Math.Min(lo, v)
        Next
        If hi = lo Then hi = lo + 1
        Dim xy(pts.Length - 1) As PointF
        For i As Integer = 0 To pts.Length - 1
            xy(i).X = (wid - 4) * i / (pts.Length - 1)
            xy(i).Y = (hei - 4) * (hi - pts(i)) / (hi - lo)
        Next
        Return xy
    End Function
End Class
