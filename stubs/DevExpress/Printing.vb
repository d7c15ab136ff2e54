' Stand-in for the DevExpress WinForms controls: DevExpress.XtraPrinting and DevExpress.XtraPrintingLinks.
Imports System.Drawing.Printing

Namespace DevExpress.XtraPrinting.Localization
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

    Public Class LinkBase
        Public Property PrintingSystem As PrintingSystem
        Public Overridable Sub CreateDocument()
        End Sub
    End Class

    Public Class Link
        Inherits LinkBase
        Public Event CreateDetailArea(sender As Object, e As CreateAreaEventArgs)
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
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public Sub SetCommandVisibility(command As PrintingSystemCommand, visibility As CommandVisibility)
        End Sub
        Public Sub SetCommandVisibility(commands As PrintingSystemCommand(), visibility As CommandVisibility)
        End Sub
        Public Sub InsertPageBreak(y As Single)
        End Sub
        Public Sub ExportToPdf(path As String)
            Throw New NotImplementedException()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraPrintingLinks
    Public Class RichTextBoxLink
        Inherits XtraPrinting.LinkBase
        Public Property RichTextBox As RichTextBox
    End Class

    Public Class CompositeLink
        Inherits XtraPrinting.LinkBase
        Public ReadOnly Property Links As New List(Of XtraPrinting.LinkBase)
        Public Property PaperKind As PaperKind
        Public Property Margins As New Margins
        Public Property PageHeaderFooter As XtraPrinting.PageHeaderFooter
    End Class
End Namespace
