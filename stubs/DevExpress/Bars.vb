' Stand-in for the DevExpress WinForms controls: DevExpress.XtraBars.
' BarManager builds its main menu bar as a MenuStrip, its status bar as a StatusStrip and the other
' bars as ToolStrips, inside the BarDockControl on their side; each link is a view of its BarItem.
Imports DevExpress.Utils

Namespace DevExpress.XtraBars
    Public Enum BarDockStyle
        None
        Left
        Top
        Right
        Bottom
    End Enum
    <Flags> Public Enum BarCanDockStyle
        Floating = 1
        Left = 2
        Top = 4
        Right = 8
        Bottom = 16
        All = 31
    End Enum
    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionInMenu
        CaptionGlyph
    End Enum
    Public Enum BarItemLinkAlignment
        [Default]
        Left
        Right
    End Enum
    Public Enum BarButtonStyle
        [Default]
        Check
        DropDown
    End Enum
    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As BarItem
    End Class

    Public Class LinkPersistInfo
        Public Sub New(item As BarItem, Optional beginGroup As Boolean = False)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub
        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean
    End Class

    Public Class BarItem
        Inherits Component
        ''' <summary>The menu and tool bar items that show this item.</summary>
        Protected ReadOnly Views As New List(Of ToolStripItem)
        Private _caption As String = ""
        Private _visibility As BarItemVisibility
        Private _superTip As SuperToolTip
        Public Property Id As Integer
        Public Property ImageIndex As Integer = -1
        Public Property Name As String
        Public Property PaintStyle As BarItemPaintStyle
        Public Property Alignment As BarItemLinkAlignment
        Public Event ItemClick(sender As Object, e As ItemClickEventArgs)

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                UpdateViews()
            End Set
        End Property
        Public Property Visibility As BarItemVisibility
            Get
                Return _visibility
            End Get
            Set(value As BarItemVisibility)
                _visibility = value
                UpdateViews()
            End Set
        End Property
        Public Property SuperTip As SuperToolTip
            Get
                Return _superTip
            End Get
            Set(value As SuperToolTip)
                _superTip = value
                UpdateViews()
            End Set
        End Property

        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub

        Protected Overridable Sub UpdateView(view As ToolStripItem)
            view.Text = _caption
            view.Available = _visibility = BarItemVisibility.Always OrElse _visibility = BarItemVisibility.OnlyInRuntime
            view.ToolTipText = _superTip?.ToString()
            view.Alignment = If(Alignment = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
        End Sub
        Protected Sub UpdateViews()
            For Each view In Views
                UpdateView(view)
            Next
        End Sub

        Friend Overridable Function CreateView(inMenu As Boolean, inStatusBar As Boolean) As ToolStripItem
            ' ImageIndex, PaintStyle and the manager's Images are never read, so every view shows
            ' its caption with no glyph, unlike DevExpress.
            Dim view As ToolStripItem = If(inMenu, New ToolStripMenuItem(), New ToolStripButton())
            AddHandler view.Click, Sub() PerformClick()
            Views.Add(view)
            UpdateView(view)
            Return view
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem
        Private _down As Boolean
        ''' <summary>
        ''' ButtonStyle is only stored here. In DevExpress, a Check button switches Down on each
        ''' click; in this stub, Down changes only when code sets it.
        ''' </summary>
        Public Property ButtonStyle As BarButtonStyle
        Public Property Down As Boolean
            Get
                Return _down
            End Get
            Set(value As Boolean)
                _down = value
                UpdateViews()
            End Set
        End Property
        Protected Overrides Sub UpdateView(view As ToolStripItem)
            MyBase.UpdateView(view)
            If TypeOf view Is ToolStripButton Then DirectCast(view, ToolStripButton).Checked = _down
            If TypeOf view Is ToolStripMenuItem Then DirectCast(view, ToolStripMenuItem).Checked = _down
        End Sub
    End Class

    ''' <summary>
    ''' Unlike DevExpress, where BarCheckItem has a Checked state that toggles on click, this stub
    ''' adds nothing to BarItem, so it never shows or keeps a check mark.
    ''' </summary>
    Public Class BarCheckItem
        Inherits BarItem
    End Class

    Public Class BarStaticItem
        Inherits BarItem
        Public Property TextAlignment As StringAlignment
        Friend Overrides Function CreateView(inMenu As Boolean, inStatusBar As Boolean) As ToolStripItem
            Dim view As ToolStripItem = If(inStatusBar, New ToolStripStatusLabel(), New ToolStripLabel())
            Views.Add(view)
            UpdateView(view)
            Return view
        End Function
    End Class

    ''' <summary>A sub menu: its links open from it.</summary>
    Public Class BarSubItem
        Inherits BarItem
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Friend Overrides Function CreateView(inMenu As Boolean, inStatusBar As Boolean) As ToolStripItem
            Dim view As ToolStripDropDownItem = If(inMenu, New ToolStripMenuItem(), New ToolStripDropDownButton())
            For Each link In LinksPersistInfo
                If link.BeginGroup AndAlso view.DropDownItems.Count > 0 Then view.DropDownItems.Add(New ToolStripSeparator())
                view.DropDownItems.Add(link.Item.CreateView(True, False))
            Next
            Views.Add(view)
            UpdateView(view)
            Return view
        End Function
    End Class

    Public Class OptionsBar
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property MultiLine As Boolean
        ''' <summary>
        ''' These options are stored and ignored. In DevExpress, UseWholeRow stretches the bar
        ''' across its dock row, and MultiLine wraps links onto more lines.
        ''' </summary>
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Public Property BarName As String
        Public Property Text As String
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public Property CanDockStyle As BarCanDockStyle = BarCanDockStyle.All
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Public ReadOnly Property OptionsBar As New OptionsBar
    End Class

    Public Class BarDockControl
        Inherits Panel
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property AllowCustomization As Boolean
        Public Property AllowMoveBarOnToolbar As Boolean
        Public Property AllowQuickCustomization As Boolean
        Public Property AllowShowToolbarsPopup As Boolean
        Public Property DockManager As Docking.DockManager
        Public Property Form As Control
        Public Property Images As ImageCollection
        Public Property MainMenu As Bar
        Public Property StatusBar As Bar
        Public Property MaxItemId As Integer
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Builds the bars into the dock controls on their side, row by row from the outside in.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each bar In Bars.OrderBy(Function(b) b.DockRow)
                Dim strip As ToolStrip = If(bar Is MainMenu, New MenuStrip(), If(bar Is StatusBar, New StatusStrip(), New ToolStrip()))
                strip.Text = bar.Text
                strip.GripStyle = ToolStripGripStyle.Hidden
                For Each link In bar.LinksPersistInfo
                    If link.BeginGroup AndAlso strip.Items.Count > 0 Then strip.Items.Add(New ToolStripSeparator())
                    strip.Items.Add(link.Item.CreateView(bar Is MainMenu, bar Is StatusBar))
                Next
                ' Left, Right and None all fall to the top here, and DockCol is ignored, unlike
                ' DevExpress, which docks bars on the left or right side and floats undocked bars.
                Dim side = If(bar.DockStyle = BarDockStyle.Bottom, DockStyle.Bottom, DockStyle.Top)
                Dim host = DockControls.FirstOrDefault(Function(d) d.Dock = side)
                strip.Dock = side
                host.Controls.Add(strip)
                If side = DockStyle.Top Then strip.BringToFront() Else strip.SendToBack()
                host.Height = host.Controls.Cast(Of Control).Sum(Function(c) c.Height)
            Next
        End Sub
    End Class
End Namespace
