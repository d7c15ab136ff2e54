' A form that loads a hierarchy from a semicolon-separated file into a DevExpress tree list, lets
' the user tick nodes with tri-state checks, and asks about unsaved work before closing. Load runs
' InitData, which fills the bound table and a side table and restores the docking layout that
' FormClosing saves. Each node's check state lives in its Tag as a CheckState value. Space or a
' click on the state image toggles a node and spreads the change down to descendants and up
' through ancestors, and GetStateImage turns the stored state into an icon index. Every edit sets
' _CambioElArbol and clears _PliegoGuardado, which FormClosing checks before prompting.
Imports System.Text
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Customization
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Localization
Imports System.Xml

Partial Public Class Principal
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub Principal_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The layout is saved only from a maximized window, so closing a smaller window never
        ' overwrites the stored layout.
        If Me.WindowState = FormWindowState.Maximized Then
            DockManager1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\LayoutPliegos.xml")
        End If
        ' A Cancel result from uifGuardarTrabajo keeps the form open.
        If Not _PliegoGuardado Then
            If uifGuardarTrabajo() = System.Windows.Forms.DialogResult.Cancel Then e.Cancel = True
        End If
    End Sub
    Private Sub Principal_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        PreviewLocalizer.Active = New LocalizacionXtraPrinting
        Call InitData()
    End Sub
    Sub InitData()
        rutaConfig = My.Application.Info.DirectoryPath
        rutaDatos = My.Application.Info.DirectoryPath & "\Datos\"
        ' table feeds the tree, while tableAux keeps only key, parent and the Asociar a value for
        ' rows that have one.
        table.Columns.Add("GaltedorBC3")
        table.Columns.Add("Descripcion")
        table.Columns.Add("PadreCiecBC3")
        table.Columns.Add("Asociar a")
        table.Columns.Add("ApDescripcion")
        table.Columns.Add("ApProductos")
        table.Columns.Add("ApEjecucion")
        table.Columns.Add("ApVerificacion")
        table.Columns.Add("ApNormativa")
        table.Columns.Add("ApSeguridad")

        tableAux.Columns.Add("GaltedorBC3")
        tableAux.Columns.Add("PadreCiecBC3")
        tableAux.Columns.Add("Asociar a")
        Dim linea$
        Dim lectorArbol As New System.IO.StreamReader(rutaConfig & "\Arbol.csv", System.Text.Encoding.Default)
        ' The first line is read and discarded as a header.
        linea = lectorArbol.ReadLine
        ' Peek returns -1 at end of stream, which ends the loop.
        Do While Not lectorArbol.Peek = -1
            linea = lectorArbol.ReadLine
            Dim partes() = linea.Split(";"c)
            ' Length is tested before Trim, so a field of only spaces sends the row to tableAux. A
            ' row for table needs at least ten fields and any row at least four, or indexing
            ' throws.
            If partes(3).Length = 0 Then
                table.Rows.Add(partes(0).Trim, partes(1), partes(2).Trim, partes(3).Trim, partes(4).Trim, partes(5).Trim, partes(6).Trim, partes(7).Trim, partes(8).Trim, partes(9).Trim)
            Else
                tableAux.Rows.Add(partes(0).Trim, partes(2).Trim, partes(3).Trim)
            End If
        Loop
        lectorArbol.Close()
        ' Tree nodes are linked by matching PadreCiecBC3 to another row's GaltedorBC3.
        TreeList1.KeyFieldName = "GaltedorBC3"
        TreeList1.ParentFieldName = "PadreCiecBC3"
        TreeList1.DataSource = table

        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\LayoutPliegos.xml") Then
            DockManager1.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\LayoutPliegos.xml")
        Else
            ' Default height when no layout is saved: for a 1040-pixel working area, 1040 \ 3 =
            ' 346, times 1.75 = 605.5, which CInt rounds to 606.
            uicArbolPanel.Height = CInt((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height \ 3) * 1.75)
        End If
        uicXtraTabControl.SelectedTabPageIndex = 0
    End Sub

    Private Sub SetCheckedNode(node As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim check As CheckState = GetCheckState(node.Tag)
        ' Toggle rule: Unchecked or Indeterminate becomes Checked, and Checked becomes Unchecked.
        Select Case check
            Case CheckState.Unchecked, CheckState.Indeterminate
                check = CheckState.Checked
            Case Else
                check = CheckState.Unchecked
        End Select
        ' Batching the update means the tree repaints once, after descendants and ancestors have
        ' all changed.
        Me.TreeList1.BeginUpdate()
        node.Tag = check
        SetCheckedChildNodes(node, check)
        SetCheckedParentNodes(node, check)
        Me.TreeList1.EndUpdate()
        ' Marking the work unsaved makes FormClosing prompt.
        _CambioElArbol = True
        _PliegoGuardado = Not _CambioElArbol
    End Sub
    Private Sub SetCheckedSingleNode(node As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim check As CheckState = GetCheckState(node.Tag)
        ' Always forces Checked whatever the current state, and leaves children and parents
        ' untouched.
        check = CheckState.Checked
        Me.TreeList1.BeginUpdate()
        node.Tag = check
        Me.TreeList1.EndUpdate()
        _CambioElArbol = True
        _PliegoGuardado = Not _CambioElArbol
    End Sub
    Private Function GetCheckState(obj As Object) As CheckState
        ' A node that was never toggled has Nothing in Tag, which counts as Unchecked.
        If obj IsNot Nothing Then Return CType(obj, CheckState)
        Return CheckState.Unchecked
    End Function
    ''' <summary>
    ''' Copies the state to every descendant, depth first.
    ''' </summary>
    Private Sub SetCheckedChildNodes(node As DevExpress.XtraTreeList.Nodes.TreeListNode, check As CheckState)
        For i As Integer = 0 To node.Nodes.Count - 1
            node.Nodes(i).Tag = check
            SetCheckedChildNodes(node.Nodes(i), check)
        Next i
    End Sub
    ''' <summary>
    ''' A parent becomes Indeterminate if any child differs from check, otherwise it takes check.
    ''' Recursion upward passes the same check, so an Indeterminate parent also makes each higher
    ''' ancestor Indeterminate. Example: checking one of two unchecked children makes the parent
    ''' Indeterminate.
    ''' </summary>
    Private Sub SetCheckedParentNodes(node As DevExpress.XtraTreeList.Nodes.TreeListNode, check As CheckState)
        If node.ParentNode IsNot Nothing Then
            Dim differs As Boolean = False
            Dim siblingState As CheckState
            For i As Integer = 0 To node.ParentNode.Nodes.Count - 1
                If node.ParentNode.Nodes(i).Tag Is Nothing Then
                    siblingState = CheckState.Unchecked
                Else
                    siblingState = CType(node.ParentNode.Nodes(i).Tag, CheckState)
                End If
                If Not check.Equals(siblingState) Then
                    ' differs can only change from False to True here, because the loop exits
                    ' right after.
                    differs = Not differs
                    Exit For
                End If
            Next i
            If differs Then node.ParentNode.Tag = CheckState.Indeterminate Else node.ParentNode.Tag = check
            SetCheckedParentNodes(node.ParentNode, check)
        End If
    End Sub

    Private Sub treeList1_GetStateImage(sender As Object, e As DevExpress.XtraTreeList.GetStateImageEventArgs) Handles TreeList1.GetStateImage
        Dim check As CheckState = GetCheckState(e.Node.Tag)
        ' Indices 0, 1 and 2 select the unchecked, checked and indeterminate images.
        If check = CheckState.Unchecked Then
            e.NodeImageIndex = 0
        ElseIf check = CheckState.Checked Then
            e.NodeImageIndex = 1
        Else
            e.NodeImageIndex = 2
        End If
    End Sub

    Private Sub treeList1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TreeList1.KeyDown
        If e.KeyData = Keys.Space Then
            SetCheckedNode(TreeList1.FocusedNode)
        End If
    End Sub
    Private Sub treeList1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeList1.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Dim hitInfo As DevExpress.XtraTreeList.TreeListHitInfo = TreeList1.CalcHitInfo(New Point(e.X, e.Y))
            ' Only a hit on the state image toggles the node, and other left clicks leave check
            ' states alone.
            If hitInfo.HitInfoType = DevExpress.XtraTreeList.HitInfoType.StateImage Then
                SetCheckedNode(hitInfo.Node)
            End If
        End If
    End Sub

    Private Sub TreeList1_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeList1.FocusedNodeChanged
        uifItemActivo(e.Node)
    End Sub

    Private Sub uicSeguridadCheck_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uicSeguridadCheck.CheckedChanged
        ' Re-runs uifItemActivo on the focused node and marks the work unsaved, as a tree edit
        ' does.
        uifItemActivo(TreeList1.FocusedNode)
        _CambioElArbol = True
        _PliegoGuardado = Not _CambioElArbol
    End Sub
End Class
