' Gathers the nodes a tree-list traversal visits whose Tag holds any state other than unchecked,
' so callers run the operation over the tree and then read NodosSeleccionados.
Imports DevExpress.XtraTreeList.Nodes.Operations
Imports DevExpress.XtraTreeList.Nodes

Public Class ProcesarNodo
    Inherits TreeListOperation
    Dim _cNodes As TreeListNodes
    Dim tl As New DevExpress.XtraTreeList.TreeList

    Public Sub New()
        _cNodes = New TreeListNodes(tl)
        _cNodes.Clear()
    End Sub


    Public Overrides Sub Execute(ByVal node As TreeListNode)
        Select Case Me.GetCheckState(node.Tag)
            Case CheckState.Unchecked
            Case Else
                _cNodes.Add(node)
        End Select
    End Sub

    Public ReadOnly Property NodosSeleccionados As TreeListNodes
        Get
            Return _cNodes
        End Get
    End Property
    Private Function GetCheckState(ByVal obj As Object) As CheckState
        If obj Is Nothing Then
            Return CheckState.Unchecked
        Else
            ' A missing Tag counts as unchecked; any other Tag must convert to an integer state.
            Return CInt(obj)
        End If
    End Function

End Class
