Imports Microsoft.VisualBasic
Imports Microsoft.Win32

Imports System.Drawing.Printing

Imports System.Exception
Imports System.Windows.Forms

Partial Public Class Graph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each PrintPage call prints one page, so this copy count, with _pageNumber, carries the
    ''' position in the job from one call to the next.
    ''' </summary>
    Private _copyNumber As Integer

    Private Sub doc_PrintPage(sender As Object, e As PrintPageEventArgs)
        ' Takes the whole prtGamen image, in pixels, as the source.
        Dim src As New RectangleF(0, 0, prtGamen.Width, prtGamen.Height)
        ' Every page draws the same image, stretched to this fixed box, so its aspect ratio is not
        ' kept.
        Dim dest As New RectangleF(80, 30, 1024, 768)
        e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBilinear
        e.Graphics.DrawImage(prtGamen, dest, src, GraphicsUnit.Pixel)

        ' Collated prints whole sets: pages 1-2 with 2 copies give 1,2,1,2.
        If e.PageSettings.PrinterSettings.Collate = True Then    '2011.04.20 óŁźÝć–¬ (1‰ńˆóŹóŤŹéłâ‚˘‚«‚Č‚č‚­‚é)
            ' With FromPage 1, ToPage 2, Copies 2 and both counters at 1, the calls go page 1→2,
            ' then 2→1 with copy 2, then 1→2, then stop: four pages.
            If _pageNumber < e.PageSettings.PrinterSettings.ToPage Then
                e.HasMorePages = True
                _pageNumber += 1
            ElseIf _copyNumber < e.PageSettings.PrinterSettings.Copies Then    '3 < 4
                e.HasMorePages = True
                ' A new set restarts at FromPage, not page 1.
                _pageNumber = e.PageSettings.PrinterSettings.FromPage
                _copyNumber += 1
            Else
                ' This handler leaves both counters at their final values when the job ends.
                e.HasMorePages = False
            End If
        Else
            ' Uncollated repeats each page before moving on: 1,1,2,2.
            If _copyNumber < e.PageSettings.PrinterSettings.Copies Then
                e.HasMorePages = True
                _copyNumber += 1
            ElseIf _pageNumber < e.PageSettings.PrinterSettings.ToPage Then
                e.HasMorePages = True
                ' Resetting to 1 rather than 0 counts the copy about to print for the next page.
                _copyNumber = 1
                _pageNumber += 1
            Else
                e.HasMorePages = False
            End If
        End If
    End Sub

    Private Sub ComboBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox3.KeyPress
        ' ChrW(8) is Backspace, so digits can still be deleted.
        If (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ChrW(8) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Uses the same digit-and-Backspace filter as ComboBox3.
    ''' </summary>
    Private Sub ComboBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox4.KeyPress
        If (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ChrW(8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Every typed character is discarded, so nothing can be entered in ComboBox1 by typing.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        e.Handled = True
    End Sub

End Class
