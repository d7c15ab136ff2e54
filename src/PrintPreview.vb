Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Localization
Imports DevExpress.XtraPrintingLinks

''' <summary>
''' Print preview of a document: the same A4 pages as the PDF export, with the header (CabeceraImpresion
''' and the title), the footer (PieDePagina and the page number) and the margins of the preferences.
''' </summary>
Public Class PrintPreview

    Public Sub New(ByVal rtfText As String, ByVal PreviewTitle As String, ByVal FooterText As String)
        InitializeComponent()
        Me.Text = PreviewLocalizer.Active.GetLocalizedString(PreviewStringId.PreviewForm_Caption) & " - " & PreviewTitle

        Dim documento As New RichTextBox
        documento.Rtf = rtfText
        Dim composite As New CompositeLink()
        composite.PrintingSystem = New DevExpress.XtraPrinting.PrintingSystem()
        composite.PaperKind = Printing.PaperKind.A4
        composite.Links.Add(New RichTextBoxLink() With {.RichTextBox = documento})

        Dim headerArea As New PageHeaderArea()
        headerArea.Content.AddRange({My.Settings.CabeceraImpresion, "", PreviewTitle.ToUpper})
        Dim footerArea As New PageFooterArea()
        footerArea.Content.AddRange({My.Settings.PieDePagina, "", "[Page #]"})
        composite.PageHeaderFooter = New PageHeaderFooter(headerArea, footerArea)

        ' Margins are in hundredths of an inch, the preferences in centimetres.
        composite.Margins.Left = Convert.ToInt32(My.Settings.MargenIzquierdo * 100 / 2.54)
        composite.Margins.Right = Convert.ToInt32(My.Settings.MargenDerecho * 100 / 2.54)
        composite.Margins.Top = Convert.ToInt32(My.Settings.MargenSuperior * 100 / 2.54)
        composite.Margins.Bottom = Convert.ToInt32(My.Settings.MargenInferior * 100 / 2.54)
        composite.CreateDocument()
        uicVisor.PrintingSystem = composite.PrintingSystem
    End Sub
End Class
