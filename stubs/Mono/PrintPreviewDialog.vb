' Stand-in for the print preview window under Mono: Mono's PrintDialog leaves its own print
' controller on the document, and Mono's preview then sends the pages to the printer instead of
' drawing them. It is compiled into TorreDor, so Graph's unqualified PrintPreviewDialog is this
' one: it gives the document its default controller back, and the preview draws the pages.
Public Class PrintPreviewDialog
    Inherits System.Windows.Forms.PrintPreviewDialog

    Public Shadows Property Document As Printing.PrintDocument
        Get
            Return MyBase.Document
        End Get
        Set(ByVal value As Printing.PrintDocument)
            value.PrintController = New Printing.StandardPrintController
            MyBase.Document = value
        End Set
    End Property
End Class
