' Stand-in for the DevExpress WinForms controls: DevExpress.XtraTab.
' A tab control whose pages keep their index when hidden: a header strip with one button a page,
' above the selected page.
Imports DevExpress.Utils

Namespace DevExpress.XtraTab
    ''' <summary>
    ''' XtraTabControl keeps one ToolStrip button for each page, tagged with that page. UpdatePages
    ''' runs after each add, selection, text or PageVisible change, syncs the buttons and shows only
    ''' the selected page.
    ''' </summary>
    Public Class PageAppearance
        Public ReadOnly Property Header As New AppearanceObject
        Public ReadOnly Property HeaderActive As New AppearanceObject
    End Class

    Public Class TabPageChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            Me.PrevPage = prevPage
            Me.Page = page
        End Sub
        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage
    End Class

    Public Class XtraTabPage
        Inherits Panel
        Private _pageVisible As Boolean = True
        Public Sub New()
            Dock = DockStyle.Fill
        End Sub
        Public ReadOnly Property Appearance As New PageAppearance
        Public Property PageVisible As Boolean
            Get
                Return _pageVisible
            End Get
            Set(value As Boolean)
                _pageVisible = value
                TryCast(Parent, XtraTabControl)?.UpdatePages()
            End Set
        End Property
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            TryCast(Parent, XtraTabControl)?.UpdatePages()
        End Sub
    End Class

    Public Class XtraTabPageCollection
        Inherits ObjectModel.Collection(Of XtraTabPage)
        Private ReadOnly _owner As XtraTabControl
        Friend Sub New(owner As XtraTabControl)
            _owner = owner
        End Sub
        Public Sub AddRange(pages As XtraTabPage())
            For Each page In pages
                Add(page)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As XtraTabPage)
            MyBase.InsertItem(index, item)
            _owner.AddPage(item)
        End Sub
    End Class

    Public Class XtraTabControl
        Inherits Panel
        Implements ISupportInitialize
        Private ReadOnly _headers As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        Private _selected As XtraTabPage

        Public Sub New()
            TabPages = New XtraTabPageCollection(Me)
            Controls.Add(_headers)
        End Sub
        Public ReadOnly Property TabPages As XtraTabPageCollection
        ''' <summary>
        ''' AppearancePage and each page's Appearance are never read here, unlike DevExpress, which
        ''' paints the headers with them.
        ''' </summary>
        Public ReadOnly Property AppearancePage As New PageAppearance
        ''' <summary>
        ''' This property is never read, so headers show text only, while DevExpress draws page
        ''' images from Images in them.
        ''' </summary>
        Public Property Images As ImageCollection
        Public Event SelectedPageChanged(sender As Object, e As TabPageChangedEventArgs)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return _selected
            End Get
            Set(value As XtraTabPage)
                If value Is _selected Then Return
                Dim previous = _selected
                _selected = value
                UpdatePages()
                RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(previous, value))
            End Set
        End Property

        ''' <summary>The index in TabPages, hidden pages counted.</summary>
        Public Property SelectedTabPageIndex As Integer
            Get
                Return TabPages.IndexOf(_selected)
            End Get
            Set(value As Integer)
                SelectedTabPage = TabPages(value)
            End Set
        End Property

        Friend Sub AddPage(page As XtraTabPage)
            Controls.Add(page)
            page.BringToFront()
            Dim header As New ToolStripButton With {.Tag = page}
            AddHandler header.Click, Sub() SelectedTabPage = page
            _headers.Items.Add(header)
            UpdatePages()
        End Sub

        ''' <summary>Shows the selected page, and a header for each visible page; a hidden selected page gives way to the first visible one.</summary>
        Friend Sub UpdatePages()
            If _selected IsNot Nothing AndAlso Not _selected.PageVisible AndAlso TabPages.Contains(_selected) Then
                SelectedTabPage = TabPages.FirstOrDefault(Function(p) p.PageVisible)
                Return
            End If
            For Each header As ToolStripButton In _headers.Items
                Dim page = DirectCast(header.Tag, XtraTabPage)
                header.Text = page.Text
                header.Available = page.PageVisible
                header.Checked = page Is _selected
                page.Visible = page Is _selected
            Next
        End Sub
    End Class
End Namespace
