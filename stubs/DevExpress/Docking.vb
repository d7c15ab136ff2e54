' Stand-in for the DevExpress WinForms controls: DevExpress.XtraBars.Docking.
' Dock panels are captioned panels docked on their side; a panel holding other panels stacks them,
' the first above the rest, with splitters to resize them. The layout file keeps the panel sizes.
Imports System.Xml.Linq
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Docking.Helpers
    ''' <summary>
    ''' Imitates DevExpress dock panels with plain WinForms panels and splitters. Unlike in
    ''' DevExpress, panels here cannot be dragged, floated or auto-hidden, and the layout file holds
    ''' only each panel's ID and size.
    ''' </summary>
    Public Enum DockMode
        Standard
        VS2005
    End Enum
End Namespace

Namespace DevExpress.XtraBars.Docking
    Public Enum DockingStyle
        Float
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    Public Class DockPanelOptions
        Public Property AllowDockBottom As Boolean = True
        Public Property AllowDockRight As Boolean = True
        Public Property AllowDockTop As Boolean = True
        Public Property AllowFloating As Boolean = True
        Public Property FloatOnDblClick As Boolean = True
        Public Property ShowAutoHideButton As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowMaximizeButton As Boolean = True
    End Class

    Public Class ControlContainer
        Inherits Panel
    End Class

    Public Class DockPanel
        Inherits Panel
        Private Const CaptionHeight As Integer = 20
        Private _dock As DockingStyle
        Public Sub New()
            Padding = New Padding(2, CaptionHeight, 2, 2)
        End Sub
        Public Property ID As Guid
        Public Property OriginalSize As Size
        ''' <summary>
        ''' None of these options has any effect in this stub. The caption draws no close, maximize
        ''' or auto-hide buttons, which DevExpress shows.
        ''' </summary>
        Public ReadOnly Property Options As New DockPanelOptions
        Public ReadOnly Property Appearance As New AppearanceObject

        Public Shadows Property Dock As DockingStyle
            Get
                Return _dock
            End Get
            Set(value As DockingStyle)
                _dock = value
                ' Float maps to DockStyle.None, so a floating panel stays inside its parent at its
                ' own bounds, where DevExpress opens it in a separate window.
                MyBase.Dock = {DockStyle.None, DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right, DockStyle.Fill}(value)
            End Set
        End Property

        Public ReadOnly Property ControlContainer As ControlContainer
            Get
                Return Controls.OfType(Of ControlContainer)().FirstOrDefault()
            End Get
        End Property

        Friend ReadOnly Property Panels As IEnumerable(Of DockPanel)
            Get
                Return Controls.OfType(Of DockPanel)()
            End Get
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is ControlContainer Then e.Control.Dock = DockStyle.Fill
        End Sub

        ''' <summary>Stacks the panels inside this one: the first on top at its height, the last filling the rest.</summary>
        Friend Sub Arrange()
            Dim inner = Panels.ToList()
            If inner.Count = 0 Then Return
            Padding = Padding.Empty
            For i = 0 To inner.Count - 1
                inner(i).Arrange()
                If i < inner.Count - 1 Then
                    MyBase.Controls.Add(New Splitter With {.Dock = DockStyle.Top})
                    inner(i).SendToBack()
                    inner(i).Dock = DockingStyle.Top
                Else
                    inner(i).Dock = DockingStyle.Fill
                    inner(i).BringToFront()
                End If
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Padding.Top < CaptionHeight Then Return
            e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, 0, 0, Width, CaptionHeight - 2)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(4, 0, Width - 8, CaptionHeight - 2), SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter)
        End Sub
    End Class

    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property DockMode As Helpers.DockMode
        Public Property Form As Control
        Public Property MenuManager As Object
        Public ReadOnly Property RootPanels As New List(Of DockPanel)
        Public ReadOnly Property TopZIndexControls As New List(Of String)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Lays out the root panels, each with a splitter beside it on the form.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each panel In RootPanels
                panel.Arrange()
                Dim side = CType(panel, Control).Dock
                Dim splitter As New Splitter With {.Dock = side}
                panel.Parent.Controls.Add(splitter)
                panel.Parent.Controls.SetChildIndex(splitter, panel.Parent.Controls.GetChildIndex(panel))
            Next
        End Sub

        Private Iterator Function AllPanels(panels As IEnumerable(Of DockPanel)) As IEnumerable(Of DockPanel)
            For Each panel In panels
                Yield panel
                For Each inner In AllPanels(panel.Panels)
                    Yield inner
                Next
            Next
        End Function

        ''' <summary>Writes every panel's ID and size.</summary>
        Public Sub SaveLayoutToXml(path As String)
            Dim layout = <Layout><%= From p In AllPanels(RootPanels) Select <Panel ID=<%= p.ID %> Width=<%= p.Width %> Height=<%= p.Height %>/> %></Layout>
            layout.Save(path)
        End Sub

        ''' <summary>Gives each panel named in the file its saved size.</summary>
        Public Sub RestoreLayoutFromXml(path As String)
            Dim panels = AllPanels(RootPanels).ToList()
            For Each saved In XElement.Load(path).Elements("Panel")
                Dim panel = panels.FirstOrDefault(Function(p) p.ID.ToString() = saved.@ID)
                If panel IsNot Nothing Then panel.Size = New Size(CInt(saved.@Width), CInt(saved.@Height))
            Next
        End Sub
    End Class
End Namespace
