' Stand-in for the DevExpress WinForms controls: DevExpress.Utils and DevExpress.LookAndFeel.
' Tool tips, images and appearances as plain data; skins are a renderer, accepted and ignored.
Namespace DevExpress.Utils
    ''' <summary>
    ''' The appearance and text option classes only hold what is set; nothing here reads them to
    ''' draw.
    ''' </summary>
    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum
    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum
    Public Enum FormatType
        None
        Numeric
    End Enum

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseImage As Boolean
        Public Property UseTextOptions As Boolean
    End Class
    Public Class TextOptions
        Public Property WordWrap As WordWrap
        Public Property HAlignment As HorzAlignment
    End Class
    Public Class AppearanceObject
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property Image As Image
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

    Public Class ToolTipItem
        Public Property Text As String = ""
        Public Property LeftIndent As Integer
    End Class
    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class
    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of ToolTipItem)
        ''' <summary>The title and the text lines, one a line, as a plain tool tip shows them.</summary>
        Public Overrides Function ToString() As String
            Return String.Join(vbCrLf, Items.Select(Function(i) i.Text))
        End Function
    End Class

    Public Class ImageCollectionStreamer
    End Class
    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property ImageSize As Size
        ''' <summary>
        ''' ImageStream is never read, so this collection holds no images, unlike DevExpress
        ''' ImageCollection, which loads them from the stream.
        ''' </summary>
        Public Property ImageStream As ImageCollectionStreamer
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Class UserLookAndFeel
        Public Property SkinName As String
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class
    Public Class DefaultLookAndFeel
        Inherits Component
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class
End Namespace
