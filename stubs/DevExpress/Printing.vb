' Stand-in for the DevExpress WinForms controls: DevExpress.XtraPrinting, XtraPrintingLinks and the
' preview control. A composite link lays its links out in pages (text wrapped between the margins,
' page header and footer, "[Page #]" as the page number); the pages are exported to PDF through
' PDFsharp, drawn in the preview control and printed.
Imports System.Drawing.Printing
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports DevExpress.XtraPrinting.Localization

Namespace DevExpress.XtraPrinting.Localization
    ''' <summary>
    ''' Imitates DevExpress printing with a small page builder. Documents hold only wrapped lines of
    ''' text drawn in black, with no images, tables, colours or italics. The preview shows one page
    ''' fitted to its width, with no zoom.
    ''' </summary>
    Public Enum PreviewStringId
        PreviewForm_Caption
        Button_Print
        Button_Close
        Button_PrevPage
        Button_NextPage
        Label_Page
        Label_Of
    End Enum

    ''' <summary>Texts of the print preview; Active is the one in use, a subclass translates them.</summary>
    Public Class PreviewLocalizer
        Public Shared Property Active As New PreviewLocalizer
        Public Overridable Function GetLocalizedString(id As PreviewStringId) As String
            Return {"Preview", "Print", "Close", "Previous page", "Next page", "Page", "of"}(id)
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraPrinting
    Public Enum PrintingSystemCommand
        PageSetup
        StopPageBuilding
        Customize
        PrintFile
        Open
        Save
    End Enum
    Public Enum CommandVisibility
        None
        All
    End Enum
    Public Enum BrickAlignment
        None
        Near
        Center
        Far
    End Enum

    Public Class PageArea
        ''' <summary>Left, centre and right text.</summary>
        Public ReadOnly Property Content As New List(Of String)
        Public Property LineAlignment As BrickAlignment
    End Class
    Public Class PageHeaderArea
        Inherits PageArea
    End Class
    Public Class PageFooterArea
        Inherits PageArea
    End Class
    Public Class PageHeaderFooter
        Public Sub New(header As PageHeaderArea, footer As PageFooterArea)
            Me.Header = header
            Me.Footer = footer
        End Sub
        Public ReadOnly Property Header As PageHeaderArea
        Public ReadOnly Property Footer As PageFooterArea
    End Class

    Public Class BrickGraphics
        Public Property PrintingSystem As PrintingSystem
    End Class
    Public Class CreateAreaEventArgs
        Inherits EventArgs
        Public Sub New(graph As BrickGraphics)
            Me.Graph = graph
        End Sub
        Public ReadOnly Property Graph As BrickGraphics
    End Class

    ''' <summary>A line of text placed on a page, in points from the page's top left corner.</summary>
    Friend Class PageText
        Public Text As String
        Public Font As XFont
        Public X, Y As Double
    End Class

    Friend Class Page
        Public ReadOnly Texts As New List(Of PageText)
        Public Size As XSize

        ''' <summary>Draws the page with one world unit a point.</summary>
        Public Sub Draw(g As Graphics)
            For Each t In Texts
                Using f As New Font(t.Font.FontFamily.Name, CSng(t.Font.Size), If(t.Font.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.World)
                    g.DrawString(t.Text, f, Brushes.Black, CSng(t.X), CSng(t.Y))
                End Using
            Next
        End Sub
    End Class

    ''' <summary>Fills pages top down: paragraphs wrapped to the width between the margins, header and footer on each page.</summary>
    Friend Class PageBuilder
        Private Shared ReadOnly Measure As XGraphics
        Private ReadOnly _size As XSize
        Private ReadOnly _margins As Margins
        Private ReadOnly _headerFooter As PageHeaderFooter
        Private _y As Double
        Private _breakPending As Boolean
        Public ReadOnly Pages As New List(Of Page)

        Private Shared ReadOnly AreaFont As XFont

        Shared Sub New()
            GlobalFontSettings.FontResolver = New FontFiles()
            Measure = XGraphics.CreateMeasureContext(New XSize(2000, 2000), XGraphicsUnit.Point, XPageDirection.Downwards)
            AreaFont = New XFont("Arial", 9)
        End Sub

        Public Sub New(size As XSize, margins As Margins, headerFooter As PageHeaderFooter)
            _size = size
            _margins = margins
            _headerFooter = headerFooter
            NewPage()
        End Sub

        ' Margins are in hundredths of an inch, 72 points an inch.
        Private ReadOnly Property Left As Double
            Get
                Return _margins.Left * 0.72
            End Get
        End Property
        Private ReadOnly Property Right As Double
            Get
                Return _size.Width - _margins.Right * 0.72
            End Get
        End Property
        Private ReadOnly Property Bottom As Double
            Get
                Return _size.Height - _margins.Bottom * 0.72 - If(_headerFooter Is Nothing, 0, AreaFont.GetHeight() * 2)
            End Get
        End Property

        Private Sub NewPage()
            Pages.Add(New Page With {.Size = _size})
            _y = _margins.Top * 0.72 + If(_headerFooter Is Nothing, 0, AreaFont.GetHeight() * 2)
            _breakPending = False
        End Sub

        Public Sub BreakPage()
            _breakPending = True
        End Sub

        ''' <summary>One paragraph, wrapped at spaces; an empty one leaves a blank line.</summary>
        Public Sub AddParagraph(text As String, font As Font)
            If _breakPending Then NewPage()
            ' Only bold survives from the font; italic, underline and colour are dropped, where
            ' DevExpress links keep them.
            Dim xfont As New XFont(font.FontFamily.Name, font.SizeInPoints, If(font.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular))
            Dim line = ""
            For Each word In text.Replace(vbTab, " ").Split(" "c)
                Dim candidate = If(line.Length = 0, word, line & " " & word)
                If line.Length > 0 AndAlso Measure.MeasureString(candidate, xfont).Width > Right - Left Then
                    AddLine(line, xfont)
                    line = word
                Else
                    line = candidate
                End If
            Next
            AddLine(line, xfont)
        End Sub

        Private Sub AddLine(text As String, font As XFont)
            If _y + font.GetHeight() > Bottom Then NewPage()
            Pages.Last().Texts.Add(New PageText With {.Text = text, .Font = font, .X = Left, .Y = _y})
            _y += font.GetHeight()
        End Sub

        ''' <summary>Puts the header at the top and the footer at the bottom of every page, "[Page #]" as its number.</summary>
        Public Sub Finish()
            If _headerFooter Is Nothing Then Return
            For i = 0 To Pages.Count - 1
                PlaceArea(Pages(i), _headerFooter.Header, _margins.Top * 0.72, i + 1)
                PlaceArea(Pages(i), _headerFooter.Footer, _size.Height - _margins.Bottom * 0.72 - AreaFont.GetHeight(), i + 1)
            Next
        End Sub

        Private Sub PlaceArea(page As Page, area As PageArea, y As Double, number As Integer)
            For slot = 0 To Math.Min(area.Content.Count, 3) - 1
                Dim text = area.Content(slot).Replace("[Page #]", number.ToString())
                Dim width = Measure.MeasureString(text, AreaFont).Width
                Dim x = {Left, (Left + Right - width) / 2, Right - width}(slot)
                If text.Length > 0 Then page.Texts.Add(New PageText With {.Text = text, .Font = AreaFont, .X = x, .Y = y})
            Next
        End Sub
    End Class

    ''' <summary>PDFsharp's fonts: DejaVu Sans, regular or bold, for every family.</summary>
    Friend Class FontFiles
        Implements IFontResolver
        ''' <summary>
        ''' Every family maps to DejaVu Sans and italic is ignored, so PDF output and line wrapping
        ''' use DejaVu whatever font the text asked for. The preview and printer still draw with the
        ''' named GDI+ font, and DevExpress exports with the text's own fonts.
        ''' </summary>
        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo(If(bold, "DejaVuSans-Bold.ttf", "DejaVuSans.ttf"))
        End Function
        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return System.IO.File.ReadAllBytes(System.IO.Directory.GetFiles("/usr/share/fonts", faceName, System.IO.SearchOption.AllDirectories).First())
        End Function
    End Class

    Public Class LinkBase
        Public Property PrintingSystem As PrintingSystem
        ''' <summary>The program builds documents only through a CompositeLink, which lays its links out.</summary>
        Public Overridable Sub CreateDocument()
        End Sub
        Friend Overridable Sub AddTo(builder As PageBuilder, system As PrintingSystem)
        End Sub
    End Class

    ''' <summary>A link with no content of its own: its CreateDetailArea handler draws into the document being built.</summary>
    Public Class Link
        Inherits LinkBase
        Public Event CreateDetailArea(sender As Object, e As CreateAreaEventArgs)
        Friend Overrides Sub AddTo(builder As PageBuilder, system As PrintingSystem)
            system.Builder = builder
            ' BrickGraphics here offers only its PrintingSystem, so a handler can break pages
            ' through InsertPageBreak but draws nothing. In DevExpress, handlers add bricks to the
            ' document.
            RaiseEvent CreateDetailArea(Me, New CreateAreaEventArgs(New BrickGraphics With {.PrintingSystem = system}))
            system.Builder = Nothing
        End Sub
    End Class

    Public Class PrintingSystem
        Inherits Component
        Implements ISupportInitialize
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public ReadOnly Property Links As New List(Of LinkBase)
        Friend Property Pages As New List(Of Page)
        Friend Builder As PageBuilder
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>The preview has no such commands (page setup, open, save...) to show or hide.</summary>
        Public Sub SetCommandVisibility(command As PrintingSystemCommand, visibility As CommandVisibility)
        End Sub
        Public Sub SetCommandVisibility(commands As PrintingSystemCommand(), visibility As CommandVisibility)
        End Sub

        ''' <summary>While a link is laid out: what follows starts on a new page.</summary>
        Public Sub InsertPageBreak(y As Single)
            ' The y position is ignored: the break takes effect before the next paragraph. Outside
            ' a link's layout, while Builder is null, the call does nothing, where DevExpress
            ' breaks at the given position.
            Builder?.BreakPage()
        End Sub

        Public Sub ExportToPdf(path As String)
            Dim document As New PdfDocument()
            For Each page In Pages
                Dim pdfPage = document.AddPage()
                pdfPage.Width = XUnit.FromPoint(page.Size.Width)
                pdfPage.Height = XUnit.FromPoint(page.Size.Height)
                Using g = XGraphics.FromPdfPage(pdfPage)
                    For Each t In page.Texts
                        g.DrawString(t.Text, t.Font, XBrushes.Black, t.X, t.Y, XStringFormats.TopLeft)
                    Next
                End Using
            Next
            document.Save(path)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraPrintingLinks
    ''' <summary>The text of a RichTextBox, a paragraph a line, each in the font of its first character.</summary>
    Public Class RichTextBoxLink
        Inherits XtraPrinting.LinkBase
        Public Property RichTextBox As RichTextBox
        Friend Overrides Sub AddTo(builder As XtraPrinting.PageBuilder, system As XtraPrinting.PrintingSystem)
            Dim start = 0
            For Each paragraph In RichTextBox.Text.Split(CChar(vbLf))
                Dim font = RichTextBox.Font
                If start < RichTextBox.TextLength Then
                    ' Reading fonts by selection moves the user's selection in the RichTextBox and
                    ' leaves it on the last paragraph read. DevExpress prints the rich text with
                    ' its full formatting and leaves the selection alone.
                    RichTextBox.Select(start, 1)
                    font = If(RichTextBox.SelectionFont, font)
                End If
                builder.AddParagraph(paragraph, font)
                start += paragraph.Length + 1
            Next
        End Sub
    End Class

    ''' <summary>Its links one after the other in pages of its paper size and margins, with its page header and footer.</summary>
    Public Class CompositeLink
        Inherits XtraPrinting.LinkBase
        Public ReadOnly Property Links As New List(Of XtraPrinting.LinkBase)
        Public Property PaperKind As PaperKind = PaperKind.A4
        Public Property Margins As New Margins
        Public Property PageHeaderFooter As XtraPrinting.PageHeaderFooter

        Public Overrides Sub CreateDocument()
            ' A4 is 210 x 297 mm; any other paper is taken as Letter.
            Dim size = If(PaperKind = PaperKind.A4, New XSize(595.3, 841.9), New XSize(612, 792))
            Dim builder As New XtraPrinting.PageBuilder(size, Margins, PageHeaderFooter)
            For Each link In Links
                link.AddTo(builder, PrintingSystem)
            Next
            builder.Finish()
            PrintingSystem.Pages = builder.Pages
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraPrinting.Control
    ''' <summary>Shows a printing system's pages one at a time, with print and page buttons captioned by PreviewLocalizer.Active.</summary>
    Public Class PrintControl
        Inherits UserControl
        Private ReadOnly _bar As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly _pageLabel As New ToolStripLabel
        Private ReadOnly _view As New PageView
        Private _system As PrintingSystem
        Private _page As Integer

        Public Sub New()
            Dim texts = PreviewLocalizer.Active
            _bar.Items.Add(texts.GetLocalizedString(PreviewStringId.Button_Print), Nothing, Sub() Print())
            _bar.Items.Add(texts.GetLocalizedString(PreviewStringId.Button_PrevPage), Nothing, Sub() ShowPage(_page - 1))
            _bar.Items.Add(texts.GetLocalizedString(PreviewStringId.Button_NextPage), Nothing, Sub() ShowPage(_page + 1))
            _bar.Items.Add(_pageLabel)
            _bar.Items.Add(texts.GetLocalizedString(PreviewStringId.Button_Close), Nothing, Sub() FindForm()?.Close())
            _view.Dock = DockStyle.Fill
            Controls.Add(_view)
            Controls.Add(_bar)
        End Sub

        Public Property PrintingSystem As PrintingSystem
            Get
                Return _system
            End Get
            Set(value As PrintingSystem)
                _system = value
                ShowPage(0)
            End Set
        End Property

        Private Sub ShowPage(index As Integer)
            Dim pages = If(_system?.Pages, New List(Of Page))
            _page = Math.Max(0, Math.Min(index, pages.Count - 1))
            _view.Page = If(pages.Count = 0, Nothing, pages(_page))
            Dim texts = PreviewLocalizer.Active
            _pageLabel.Text = String.Format("{0} {1} {2} {3}", texts.GetLocalizedString(PreviewStringId.Label_Page), _page + 1,
                                            texts.GetLocalizedString(PreviewStringId.Label_Of), pages.Count)
        End Sub

        ''' <summary>Asks for a printer and prints every page.</summary>
        Private Sub Print()
            Using document As New PrintDocument, dialog As New PrintDialog With {.Document = document}
                Dim index = 0
                AddHandler document.PrintPage, Sub(sender, e)
                                                   e.Graphics.PageUnit = GraphicsUnit.Point
                                                   _system.Pages(index).Draw(e.Graphics)
                                                   index += 1
                                                   e.HasMorePages = index < _system.Pages.Count
                                               End Sub
                If dialog.ShowDialog() = DialogResult.OK Then document.Print()
            End Using
        End Sub

        ''' <summary>One page, white on grey, as wide as the view.</summary>
        Private Class PageView
            Inherits Panel
            Private _current As Page
            Public Sub New()
                DoubleBuffered = True
                AutoScroll = True
                BackColor = SystemColors.AppWorkspace
            End Sub
            Public Property Page As Page
                Get
                    Return _current
                End Get
                Set(value As Page)
                    _current = value
                    Invalidate()
                End Set
            End Property
            Protected Overrides Sub OnResize(e As EventArgs)
                MyBase.OnResize(e)
                Invalidate()
            End Sub
            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                MyBase.OnPaint(e)
                If _current Is Nothing Then Return
                Dim scale = CSng(Math.Max(0.1, (ClientSize.Width - 40) / _current.Size.Width))
                AutoScrollMinSize = New Size(0, CInt(_current.Size.Height * scale) + 40)
                e.Graphics.TranslateTransform(20, 20 + AutoScrollPosition.Y)
                e.Graphics.ScaleTransform(scale, scale)
                e.Graphics.FillRectangle(Brushes.White, 0, 0, CSng(_current.Size.Width), CSng(_current.Size.Height))
                _current.Draw(e.Graphics)
            End Sub
        End Class
    End Class
End Namespace
