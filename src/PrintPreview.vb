''' <summary>Print preview of a document: header, text and footer laid out in pages.</summary>
Public Class PrintPreview
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub New(ByVal rtfText As String, ByVal PreviewTitle As String, ByVal FooterText As String)
        Me.Text = PreviewTitle
    End Sub
End Class
