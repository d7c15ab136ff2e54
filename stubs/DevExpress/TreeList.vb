' Stand-in for the DevExpress WinForms controls: DevExpress.XtraTreeList.
' A tree drawn by hand from a DataTable: one node per row, under the row whose key is its parent
' field; each row shows an expand button, the state image from GetStateImage and the visible columns.
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Nodes.Operations

Namespace DevExpress.XtraTreeList.Columns
    ''' <summary>
    ''' Assigning DataSource turns each row of the table's DefaultView into a TreeListNode and hangs
    ''' it under the node whose key equals its parent field; for a duplicate key the first row wins.
    ''' NodeChanged is called by DataSource, Tag, Expanded and EndUpdate; it asks GetStateImage for
    ''' the state images and resizes the scroll area. Painting, hit tests and the Up and Down keys
    ''' all walk VisibleRows, the nodes in depth-first order whose ancestors are all expanded.
    ''' </summary>
    Public Class TreeListColumn
        Public Property Caption As String
        Public Property FieldName As String
        Public Property Name As String
        Public Property MinWidth As Integer
        ''' <summary>
        ''' Width and MinWidth are never read: each cell here is as wide as its text plus 8 pixels,
        ''' whereas DevExpress lays columns out by their widths.
        ''' </summary>
        Public Property Width As Integer
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Nodes.Operations
    Public MustInherit Class TreeListOperation
        Public MustOverride Sub Execute(node As TreeListNode)
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Nodes
    ''' <summary>A list of nodes; adding a node here leaves its own parent and siblings as they are.</summary>
    Public Class TreeListNodes
        Inherits ObjectModel.Collection(Of TreeListNode)
        Public Sub New(treeList As TreeList)
            Me.TreeList = treeList
        End Sub
        Public ReadOnly Property TreeList As TreeList
    End Class

    Public Class TreeListNode
        Private _tag As Object
        Private _expanded As Boolean
        Friend Sub New(treeList As TreeList, id As Integer, row As DataRowView)
            Me.TreeList = treeList
            Me.Id = id
            Me.Row = row
            Nodes = New TreeListNodes(treeList)
        End Sub
        Friend ReadOnly Row As DataRowView
        Public ReadOnly Property TreeList As TreeList
        Public ReadOnly Property Id As Integer
        Public ReadOnly Property Nodes As TreeListNodes
        Public Property ParentNode As TreeListNode
            Get
                Return _parent
            End Get
            Friend Set(value As TreeListNode)
                _parent = value
            End Set
        End Property
        Private _parent As TreeListNode
        Public Property StateImageIndex As Integer = -1

        Public ReadOnly Property Level As Integer
            Get
                Return If(ParentNode Is Nothing, 0, ParentNode.Level + 1)
            End Get
        End Property

        ''' <summary>The previous sibling, or Nothing for a first child.</summary>
        Public ReadOnly Property PrevNode As TreeListNode
            Get
                Dim siblings = If(ParentNode Is Nothing, TreeList.Nodes, ParentNode.Nodes)
                Dim i = siblings.IndexOf(Me)
                Return If(i > 0, siblings(i - 1), Nothing)
            End Get
        End Property

        Public Property Tag As Object
            Get
                Return _tag
            End Get
            Set(value As Object)
                _tag = value
                TreeList.NodeChanged(Me)
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                _expanded = value
                TreeList.NodeChanged(Nothing)
            End Set
        End Property

        ''' <summary>The value of a field of the node's row.</summary>
        Default Public ReadOnly Property Item(fieldName As String) As Object
            Get
                Return Row(fieldName)
            End Get
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraTreeList
    Public Enum HitInfoType
        None
        Button
        StateImage
        Cell
    End Enum

    Public Class TreeListHitInfo
        Public Property HitInfoType As HitInfoType
        Public Property Node As TreeListNode
    End Class

    Public Class GetStateImageEventArgs
        Inherits EventArgs
        Public Sub New(node As TreeListNode)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As TreeListNode
        Public Property NodeImageIndex As Integer
    End Class

    Public Class FocusedNodeChangedEventArgs
        Inherits EventArgs
        Public Sub New(oldNode As TreeListNode, node As TreeListNode)
            Me.OldNode = oldNode
            Me.Node = node
        End Sub
        Public ReadOnly Property OldNode As TreeListNode
        Public ReadOnly Property Node As TreeListNode
    End Class

    Public Class TreeListOptionsBehavior
        ''' <summary>
        ''' Editable and ResizeNodes are never read, and the stub has no in-place editors, while
        ''' DevExpress TreeList edits cells in place when Editable is True.
        ''' </summary>
        Public Property Editable As Boolean = True
        Public Property ResizeNodes As Boolean = True
    End Class
    Public Class TreeListOptionsView
        ''' <summary>
        ''' Neither option is read: no column header row or indicator column is drawn, though
        ''' DevExpress shows them when these are True.
        ''' </summary>
        Public Property ShowColumns As Boolean = True
        Public Property ShowIndicator As Boolean = True
    End Class
    Public Class TreeListAppearanceCollection
        Public ReadOnly Property FocusedCell As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
    End Class

    Public Class TreeListNodesIterator
        ''' <summary>Runs the operation on every node of the list and its descendants, parents first.</summary>
        Public Sub DoLocalOperation(operation As TreeListOperation, nodes As TreeListNodes)
            For Each node In nodes
                operation.Execute(node)
                DoLocalOperation(operation, node.Nodes)
            Next
        End Sub
    End Class

    Public Class TreeList
        Inherits ScrollableControl
        Implements ISupportInitialize
        Private Const RowHeight As Integer = 18
        Private Const Indent As Integer = 16
        Private _dataSource As Object
        Private _focused As TreeListNode
        Private _updates As Integer

        Public Sub New()
            SetStyle(ControlStyles.Selectable Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            TabStop = True
            AutoScroll = True
            BackColor = SystemColors.Window
            Nodes = New TreeListNodes(Me)
        End Sub

        Public ReadOnly Property Nodes As TreeListNodes
        Public ReadOnly Property NodesIterator As New TreeListNodesIterator
        Public ReadOnly Property Columns As New List(Of TreeListColumn)
        ''' <summary>
        ''' RepositoryItems, LookAndFeel and HorzScrollStep are stored and never read here;
        ''' DevExpress uses them for cell editors, skins and horizontal scrolling.
        ''' </summary>
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public ReadOnly Property Appearance As New TreeListAppearanceCollection
        Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
        Public ReadOnly Property OptionsView As New TreeListOptionsView
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public Property HorzScrollStep As Integer
        Public Property StateImageList As ImageList
        Public Property KeyFieldName As String
        Public Property ParentFieldName As String

        Public Event GetStateImage(sender As Object, e As GetStateImageEventArgs)
        Public Event FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>A DataTable: every assignment builds the nodes anew, with empty tags, and focuses the first.</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                Nodes.Clear()
                _focused = Nothing
                ' Only a DataTable builds nodes, and any other source leaves the tree empty,
                ' though DevExpress TreeList also binds lists such as an IList or a BindingSource.
                ' The nodes are built once from DefaultView and do not follow later changes to the
                ' table.
                Dim table = TryCast(value, DataTable)
                If table IsNot Nothing Then
                    Dim made As New List(Of TreeListNode)
                    Dim byKey As New Dictionary(Of String, TreeListNode)
                    For i = 0 To table.DefaultView.Count - 1
                        Dim node As New TreeListNode(Me, i, table.DefaultView(i))
                        made.Add(node)
                        If Not byKey.ContainsKey(node(KeyFieldName).ToString()) Then byKey.Add(node(KeyFieldName).ToString(), node)
                    Next
                    For Each node In made
                        Dim parent As TreeListNode = Nothing
                        byKey.TryGetValue(node(ParentFieldName).ToString(), parent)
                        node.ParentNode = If(parent Is node, Nothing, parent)
                        Dim siblings = If(node.ParentNode Is Nothing, Nodes, node.ParentNode.Nodes)
                        siblings.Add(node)
                    Next
                End If
                NodeChanged(Nothing)
                If Nodes.Count > 0 Then FocusedNode = Nodes(0)
            End Set
        End Property

        Public Property FocusedNode As TreeListNode
            Get
                Return _focused
            End Get
            Set(value As TreeListNode)
                If value Is _focused Then Return
                Dim old = _focused
                _focused = value
                Dim parent = value?.ParentNode
                While parent IsNot Nothing
                    parent.Expanded = True
                    parent = parent.ParentNode
                End While
                Invalidate()
                If value IsNot Nothing Then RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(old, value))
            End Set
        End Property

        Public Sub BeginUpdate()
            _updates += 1
        End Sub
        Public Sub EndUpdate()
            If _updates = 0 Then Return
            _updates -= 1
            NodeChanged(Nothing)
        End Sub

        ''' <summary>Asks GetStateImage again, for one node or (Nothing) for all, and repaints; not while updating.</summary>
        Friend Sub NodeChanged(node As TreeListNode)
            If _updates > 0 Then Return
            Dim targets As IEnumerable(Of TreeListNode) = If(node Is Nothing, AllNodes(), {node})
            For Each n In targets
                Dim e As New GetStateImageEventArgs(n) With {.NodeImageIndex = n.StateImageIndex}
                RaiseEvent GetStateImage(Me, e)
                n.StateImageIndex = e.NodeImageIndex
            Next
            AutoScrollMinSize = New Size(AutoScrollMinSize.Width, VisibleRows().Count * RowHeight)
            Invalidate()
        End Sub

        Private Iterator Function AllNodes(Optional list As TreeListNodes = Nothing) As IEnumerable(Of TreeListNode)
            For Each node In If(list, Nodes)
                Yield node
                For Each inner In AllNodes(node.Nodes)
                    Yield inner
                Next
            Next
        End Function

        ''' <summary>The nodes shown: every node whose parents are all expanded, in order.</summary>
        Private Function VisibleRows() As List(Of TreeListNode)
            Return AllNodes().Where(Function(n)
                                        Dim p = n.ParentNode
                                        While p IsNot Nothing
                                            If Not p.Expanded Then Return False
                                            p = p.ParentNode
                                        End While
                                        Return True
                                    End Function).ToList()
        End Function

        Public Function FindNodeByFieldValue(fieldName As String, value As Object) As TreeListNode
            Return AllNodes().FirstOrDefault(Function(n) Equals(n(fieldName), value))
        End Function

        Public Function CalcHitInfo(pt As Point) As TreeListHitInfo
            Dim info As New TreeListHitInfo
            Dim rows = VisibleRows()
            Dim y = pt.Y - AutoScrollPosition.Y
            If y < 0 OrElse y \ RowHeight >= rows.Count Then Return info
            info.Node = rows(y \ RowHeight)
            Dim x = pt.X - AutoScrollPosition.X - info.Node.Level * Indent
            If x >= 0 AndAlso x < Indent AndAlso info.Node.Nodes.Count > 0 Then
                info.HitInfoType = HitInfoType.Button
            ElseIf x >= Indent AndAlso x < Indent + StateImageWidth() Then
                info.HitInfoType = HitInfoType.StateImage
            Else
                info.HitInfoType = HitInfoType.Cell
            End If
            Return info
        End Function

        Private Function StateImageWidth() As Integer
            Return If(StateImageList Is Nothing, 0, StateImageList.ImageSize.Width + 2)
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            Dim hit = CalcHitInfo(e.Location)
            If hit.Node IsNot Nothing Then
                If hit.HitInfoType = HitInfoType.Button Then hit.Node.Expanded = Not hit.Node.Expanded
                FocusedNode = hit.Node
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            Dim hit = CalcHitInfo(e.Location)
            If hit.HitInfoType = HitInfoType.Cell Then hit.Node.Expanded = Not hit.Node.Expanded
            MyBase.OnMouseDoubleClick(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return {Keys.Up, Keys.Down, Keys.Left, Keys.Right}.Contains(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>
        ''' Only the four arrow keys move or expand here; DevExpress also handles Home, End, Page Up
        ''' and Page Down.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            Dim rows = VisibleRows()
            Dim i = rows.IndexOf(_focused)
            If _focused IsNot Nothing Then
                Select Case e.KeyCode
                    Case Keys.Up : If i > 0 Then FocusedNode = rows(i - 1)
                    Case Keys.Down : If i < rows.Count - 1 Then FocusedNode = rows(i + 1)
                    Case Keys.Right : _focused.Expanded = True
                    Case Keys.Left
                        If _focused.Expanded Then
                            _focused.Expanded = False
                        ElseIf _focused.ParentNode IsNot Nothing Then
                            FocusedNode = _focused.ParentNode
                        End If
                End Select
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim columns = Me.Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
            Dim y = AutoScrollPosition.Y
            Dim right = 0
            For Each node In VisibleRows()
                If y + RowHeight > 0 AndAlso y < ClientSize.Height Then
                    If node Is _focused Then
                        Dim back = If(Appearance.SelectedRow.BackColor.IsEmpty, SystemColors.Highlight, Appearance.SelectedRow.BackColor)
                        Using brush As New SolidBrush(back)
                            e.Graphics.FillRectangle(brush, 0, y, ClientSize.Width, RowHeight)
                        End Using
                    End If
                    Dim x = AutoScrollPosition.X + node.Level * Indent
                    If node.Nodes.Count > 0 Then
                        e.Graphics.DrawRectangle(SystemPens.ControlDark, x + 3, y + 4, 8, 8)
                        e.Graphics.DrawLine(SystemPens.ControlText, x + 5, y + 8, x + 9, y + 8)
                        If Not node.Expanded Then e.Graphics.DrawLine(SystemPens.ControlText, x + 7, y + 6, x + 7, y + 10)
                    End If
                    x += Indent
                    If StateImageList IsNot Nothing AndAlso node.StateImageIndex >= 0 AndAlso node.StateImageIndex < StateImageList.Images.Count Then
                        StateImageList.Draw(e.Graphics, x, y + 1, node.StateImageIndex)
                    End If
                    x += StateImageWidth()
                    For Each column In columns
                        Dim text = node(column.FieldName).ToString()
                        TextRenderer.DrawText(e.Graphics, text, Font, New Point(x, y + 2), ForeColor)
                        x += TextRenderer.MeasureText(text, Font).Width + 8
                    Next
                    right = Math.Max(right, x - AutoScrollPosition.X)
                End If
                y += RowHeight
            Next
            If right > AutoScrollMinSize.Width Then AutoScrollMinSize = New Size(right, AutoScrollMinSize.Height)
        End Sub
    End Class
End Namespace
