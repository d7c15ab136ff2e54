' Implements the main form's file commands: opening a saved chapter selection (.dpc), starting a
' new one, importing a BC3 exchange file, and printing or exporting the generated conditions
' documents. Open and import both rebind the chapter tree to table and check nodes by their
' GaltedorBC3 code. They then call the tab-change handler, which regenerates the technical and
' safety texts when the tree has changed. _PliegoGuardado gates open, new and import: when it is
' False, uifGuardarTrabajo asks to save first, and Cancel stops the command. Each node's check
' state is read from its Tag.
Imports System
Imports System.IO
Imports System.Text
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraTab
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraBars
Imports System.Data.OleDb
Imports System.Data
Imports System.ComponentModel
Partial Public Class Principal
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' table feeds the chapter tree. tableAux maps GaltedorBC3 codes that have no node of their own
    ''' to another code in the "Asociar a" column.
    ''' </summary>
    Private table As New DataTable("Arbol")
    Private tableAux As New DataTable("ArbolAux")
    ''' <summary>
    ''' True while there is nothing unsaved. Open and New set it back to True once their work is
    ''' done. When it is False, open, new and import offer to save first.
    ''' </summary>
    Private _PliegoGuardado As Boolean = True
    ''' <summary>
    ''' Full path of the .dpc file last opened, or "" after New. The caption shown to the user is
    ''' built from it.
    ''' </summary>
    Private _nombreProyecto As String = ""

    ' Responder a la pulsación en la pestaña o árbol de capítulo para generar los pliegos si se han modificado los capítulos.
    Private Sub uicXtraTabControl_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles uicXtraTabControl.SelectedPageChanged
        ' Fills NodosSeleccionados only when it is passed to DoLocalOperation, which walks every
        ' node of TreeList1. A fresh instance per call means earlier selections never carry over.
        Dim procesarNodo As New ProcesarNodo
        ' Only SelectedTabPageIndex is read, so open and import can call this handler with Nothing
        ' for sender and e. Each case presses the bar button for the shown page and releases the
        ' other two.
        Select Case uicXtraTabControl.SelectedTabPageIndex
            Case 0
                uicPliegoSSBarButtonItem.Down = False
                uicApartadoActivoBarButtonItem.Down = True
                uicPliegoCTBarButtonItem.Down = False
            Case 1
                uicPliegoSSBarButtonItem.Down = False
                uicApartadoActivoBarButtonItem.Down = False
                uicPliegoCTBarButtonItem.Down = True
                ' Both documents are rebuilt together from one pass over the tree, so clearing the
                ' flag here also covers the other page. Switching between pages 1 and 2 afterwards
                ' does not regenerate again.
                If (_CambioElArbol) Then
                    TreeList1.NodesIterator.DoLocalOperation(procesarNodo, TreeList1.Nodes)
                    uifGenerarPliegos(procesarNodo.NodosSeleccionados)
                    _CambioElArbol = False
                End If
            Case 2
                uicPliegoSSBarButtonItem.Down = True
                uicApartadoActivoBarButtonItem.Down = False
                uicPliegoCTBarButtonItem.Down = False
                If (_CambioElArbol) Then
                    TreeList1.NodesIterator.DoLocalOperation(procesarNodo, TreeList1.Nodes)
                    uifGenerarPliegos(procesarNodo.NodosSeleccionados)
                    _CambioElArbol = False
                End If
            ' Other page indexes change neither the buttons nor the texts.
            Case Else
        End Select
    End Sub

    Private Sub uicAbrirButton_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicAbrirButton.ItemClick
        Dim indice As Integer
        Dim linea As String
        Dim row As TreeListNode
        Dim myStream As StreamReader
        Dim partes As String()

        Try
            TreeList1.BeginUpdate()
            ' Exit Sub inside the Try still runs Finally, so this BeginUpdate is always matched by
            ' the EndUpdate there.
            If Not _PliegoGuardado Then
                If uifGuardarTrabajo() = _
                        Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            uicOpenFileDialog.Title = "Abrir un documento de pliego Galtedor"
            uicOpenFileDialog.Filter = "Documento de pliego Galtedor (*.dpc)|*.dpc"
            uicOpenFileDialog.RestoreDirectory = True
            uicOpenFileDialog.AddExtension = True
            uicOpenFileDialog.DefaultExt = "dpc"
            uicOpenFileDialog.FileName = ""
            If (uicOpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                _nombreProyecto = uicOpenFileDialog.FileName
                uicNombreProyecto.Caption = "Proyecto actual: " + _nombreProyecto
                ' Encoding.Default reads the file with the system's ANSI code page. That is the
                ' same kind of text the BC3 import reads.
                myStream = New StreamReader(uicOpenFileDialog.FileName, System.Text.Encoding.Default)
                linea = myStream.ReadToEnd()
                ' The .dpc file is one ";"-separated line. The first five fields are the
                ' states of the five section checkboxes, and every later field is a GaltedorBC3
                ' code to check. A non-numeric state makes CInt throw, and the Catch reports it.
                partes = linea.Split(";"c)
                myStream.Close()
                ' CInt of "0", "1" or "2" maps to CheckState Unchecked, Checked or Indeterminate.
                ' For example, "1;0;0;1;0;D03;D35" checks the first and fourth sections and then
                ' the nodes D03 and D35.
                uicDescripcionCheck.CheckState = CInt(partes(0))
                uicProductosCheck.CheckState = CInt(partes(1))
                uicEjecucionCheck.CheckState = CInt(partes(2))
                uicVerificacionCheck.CheckState = CInt(partes(3))
                uicSeguridadCheck.CheckState = CInt(partes(4))
                ' Setting DataSource to Nothing and then back to table forces the tree to be
                ' rebuilt from the table. The selection then starts from fresh nodes before the
                ' file's codes are applied.
                TreeList1.DataSource = Nothing
                TreeList1.DataSource = table
                ' This inner BeginUpdate is paired with the EndUpdate after the loop. The outer
                ' one is paired with the Finally.
                TreeList1.BeginUpdate()

                ' Index 5 onward holds the codes. A file with exactly five fields runs no
                ' iterations and leaves no node checked.
                For indice = 5 To partes.GetUpperBound(0)
                    row = TreeList1.FindNodeByFieldValue("GaltedorBC3", partes(indice))
                    SetCheckedSingleNode(row)
                Next indice
                TreeList1.EndUpdate()
                ' Regenerates the documents if the shown page is 1 or 2 and the tree has been
                ' flagged as changed.
                uicXtraTabControl_SelectedPageChanged(Nothing, Nothing)
                _PliegoGuardado = True

            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, "Error cargando archivo dpc", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        Finally
            TreeList1.EndUpdate()
        End Try

    End Sub



    Private Sub uicNuevoButton_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicNuevoButton.ItemClick
        If Not _PliegoGuardado Then
            If uifGuardarTrabajo() = _
                    Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        ' Rebinding clears the tree's checks. The two document boxes are emptied directly, because
        ' with _CambioElArbol False they are not regenerated until the tree changes.
        TreeList1.DataSource = Nothing
        TreeList1.DataSource = table
        _PliegoGuardado = True
        _CambioElArbol = False
        uicPliegoTecnicoRichTextBox.Clear()
        uicPliegoSeguridadRichTextBox.Clear()
        _nombreProyecto = ""
        uicNombreProyecto.Caption = "Proyecto actual: <nuevo>"
    End Sub


    Private Sub uicImportarButton_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicImportarButton.ItemClick

        Dim row As TreeListNode, rowori As TreeListNode
        Dim myStream As StreamReader
        Dim partes As String()
        Dim linea As String = ""
        Dim recorreUltimoDigito As Integer
        Dim custWhere As String
        Dim dRows() As DataRow
        Dim listaGaltedorBC3 As New List(Of String)
        Dim buclePulsEnArbol As IEnumerator(Of String)
        ' The BC3 import reads codes in two passes. The first pass collects the code of every
        ' matching concept record into listaGaltedorBC3. The second pass checks tree nodes for
        ' each code, trying ever shorter prefixes.
        Try
            TreeList1.BeginUpdate()
            ' Same save prompt as Open. Exit Sub still reaches the Finally's EndUpdate.
            If Not _PliegoGuardado Then
                If uifGuardarTrabajo() = _
                        Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            uicOpenFileDialog.Title = "Importar un documento en formato BC3"
            uicOpenFileDialog.Filter = "Documento de intercambio BC3 (*.bc3)|*.bc3"
            uicOpenFileDialog.RestoreDirectory = True
            uicOpenFileDialog.AddExtension = True
            uicOpenFileDialog.DefaultExt = "bc3"
            uicOpenFileDialog.FileName = ""
            If (uicOpenFileDialog.ShowDialog() = DialogResult.OK) Then



                TreeList1.DataSource = Nothing
                TreeList1.DataSource = table

                myStream = New StreamReader(uicOpenFileDialog.FileName, System.Text.Encoding.Default)
                While Not myStream.EndOfStream
                    linea = myStream.ReadLine()
                    ' Only BC3 concept records whose code starts with D are used. Fields are split
                    ' on "|", and partes(1) is the concept code.
                    If linea.StartsWith("~C|D") Then
                        partes = linea.Split("|"c)

                        ' The whole code is replaced, not just its prefix. For example, "D13A020"
                        ' becomes "D07K" and "D09I105" becomes "DDDD", so the prefix search below
                        ' works on the new code.
                        If (partes(1).StartsWith("D13A")) Then
                            partes(1) = "D07K"
                        End If

                        If (partes(1).StartsWith("D09I")) Then
                            partes(1) = "DDDD"
                        End If

                        listaGaltedorBC3.Add(partes(1))

                    End If
                End While
                myStream.Close()
                buclePulsEnArbol = listaGaltedorBC3.GetEnumerator()

                While buclePulsEnArbol.MoveNext()

                    linea = buclePulsEnArbol.Current()

                    ' Codes shorter than three characters are skipped. Longer ones are tried from
                    ' full length down to three characters. For example, "D03H12" tries "D03H12",
                    ' "D03H1", "D03H" and then "D03".
                    If linea.Length >= 3 Then
                        For recorreUltimoDigito = linea.Length To 3 Step -1 ' (Subpartidas)
                            row = TreeList1.FindNodeByFieldValue("GaltedorBC3", linea.Substring(0, recorreUltimoDigito))
                            ' This test and the D03H and D03I tests below depend only on the code,
                            ' not on the prefix length. They run again on each pass, and the Tag
                            ' checks keep them from re-checking a node that is already Checked.
                            If (linea.Substring(0, 3) = "D22" Or linea.Substring(0, 3) = "D23" Or linea.Substring(0, 3) = "D24" Or linea.Substring(0, 3) = "D25") Then
                                rowori = TreeList1.FindNodeByFieldValue("GaltedorBC3", "D35")
                                ' The Tag of the D35 node is read directly, so a node with that
                                ' code must be in the tree for this line to run without error.
                                If (rowori.Tag <> CheckState.Checked) Then
                                    SetCheckedNode(rowori)
                                End If
                            End If
                            If linea.Length >= 4 Then
                                ' A D03H code also checks D03C, D03E, D03F, D03G and D03J. The
                                ' D03I case below checks only D03C, D03E and D03F.
                                If linea.Substring(0, 4) = "D03H" Then
                                    rowori = TreeList1.FindNodeByFieldValue("GaltedorBC3", "D03C")
                                    If (rowori.Tag <> CheckState.Checked) Then
                                        SetCheckedNode(rowori)
                                    End If
                                    rowori = TreeList1.FindNodeByFieldValue("GaltedorBC3", "D03E")
                                    If (rowori.Tag <> CheckState.Checked) Then
                                        SetCheckedNode(rowori)
                                    End If
                                    rowori = TreeList1.FindNodeByFieldValue("GaltedorBC3", "D03F")
                                    If (rowori.Tag <> CheckState.Checked) Then
                                        SetCheckedNode(rowori)
                                    End If
                                    rowori = TreeList1.FindNodeByFieldValue("GaltedorBC3", "D03G")
                                    If (rowori.Tag <> CheckState.Checked) Then
                                        SetCheckedNode(rowori)
                                    End If
                                    rowori = TreeList1.FindNodeByFieldValue("GaltedorBC3", "D03J")
                                    If (rowori.Tag <> CheckState.Checked) Then
                                        SetCheckedNode(rowori)
                                    End If
                                End If
                                If linea.Substring(0, 4) = "D03I" Then
                                    rowori = TreeList1.FindNodeByFieldValue("GaltedorBC3", "D03C")
                                    If (rowori.Tag <> CheckState.Checked) Then
                                        SetCheckedNode(rowori)
                                    End If
                                    rowori = TreeList1.FindNodeByFieldValue("GaltedorBC3", "D03E")
                                    If (rowori.Tag <> CheckState.Checked) Then
                                        SetCheckedNode(rowori)
                                    End If
                                    rowori = TreeList1.FindNodeByFieldValue("GaltedorBC3", "D03F")
                                    If (rowori.Tag <> CheckState.Checked) Then
                                        SetCheckedNode(rowori)
                                    End If
                                End If


                            End If
                            ' The loop does not stop when a node is found. Every prefix that has
                            ' its own node is checked, so "D03H12" can check both "D03H" and
                            ' "D03".
                            If row IsNot Nothing Then
                                SetCheckedSingleNode(row)
                            Else
                                ' Doubling single quotes keeps a quote inside a code from ending
                                ' the string literal in the DataTable.Select filter expression.
                                custWhere = "GaltedorBC3 = '" & linea.Substring(0, recorreUltimoDigito).Replace("'", "''") & "'"
                                dRows = tableAux.Select(custWhere)

                                ' The first mapping row found decides the target node. Exit For
                                ' then stops trying shorter prefixes for this code. When there is
                                ' no mapping, the next shorter prefix is tried.
                                If (dRows.Length > 0) Then
                                    row = TreeList1.FindNodeByFieldValue("GaltedorBC3", dRows(0).Item("Asociar a"))
                                    ' A node with a parent is only checked if its Tag is not
                                    ' already Checked. A root node always goes through
                                    ' SetCheckedSingleNode.
                                    If (row.ParentNode IsNot Nothing) Then
                                        If (row.Tag <> CheckState.Checked) Then
                                            SetCheckedNode(row)
                                        End If
                                    Else
                                        SetCheckedSingleNode(row)
                                    End If
                                    Exit For
                                End If

                            End If

                        Next recorreUltimoDigito
                    End If
                End While
            End If
            ' Runs even when the file dialog was cancelled. It regenerates only if the tree was
            ' flagged as changed.
            uicXtraTabControl_SelectedPageChanged(Nothing, Nothing)
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, "Error cargando archivo dpc", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        Finally
            TreeList1.EndUpdate()
        End Try

    End Sub


    Private Sub uicImprimirCondicionesTecnicas_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicImprimirCondicionesTecnicas.ItemClick
        Dim impresion As PrintPreview

        ' Setting the index raises SelectedPageChanged when the page actually changes. That call
        ' regenerates the text from the tree before its RTF is passed to the preview.
        uicXtraTabControl.SelectedTabPageIndex = 1
        uicPliegoTecnicoRichTextBox.Focus()
        Me.Refresh() 'Necesario forzar el repintado para que se actualice la pestaña activa.

        ' The selected tab's caption is passed for both of the preview's two text arguments.
        impresion = New PrintPreview(uicPliegoTecnicoRichTextBox.Rtf, uicXtraTabControl.SelectedTabPage.Text, uicXtraTabControl.SelectedTabPage.Text)
        impresion.ShowDialog()
    End Sub
    Private Sub uicImprimirSeguridad_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicImprimirSeguridad.ItemClick
        Dim impresion As PrintPreview

        uicXtraTabControl.SelectedTabPageIndex = 2
        uicPliegoTecnicoRichTextBox.Focus()
        Me.Refresh() 'Necesario forzar el repintado para que se actualice la pestaña activa.

        ' The safety document's RTF is previewed, with the caption of tab 2 selected above.
        impresion = New PrintPreview(uicPliegoSeguridadRichTextBox.Rtf, uicXtraTabControl.SelectedTabPage.Text, uicXtraTabControl.SelectedTabPage.Text)
        impresion.ShowDialog()

    End Sub

    Private Sub uicSalirButton_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicSalirButton.ItemClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by all five section checkboxes. Focusing any of them shows page 0 and sets the bar
    ''' buttons as Case 0 does.
    ''' </summary>
    Private Sub uicDescripcionCheck_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uicDescripcionCheck.Enter, uicSeguridadCheck.Enter, uicVerificacionCheck.Enter, uicProductosCheck.Enter, uicEjecucionCheck.Enter
        uicApartadoActivoBarButtonItem.Down = True
        uicPliegoCTBarButtonItem.Down = False
        uicPliegoSSBarButtonItem.Down = False
        uicXtraTabControl.SelectedTabPageIndex = 0
    End Sub

    Private Sub uicPreferenciasButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicPreferenciasButton.ItemClick
        Dim _preferencias As Preferencias
        _preferencias = New Preferencias
        ' The dialog is modal, and nothing is read back from it here.
        _preferencias.ShowDialog()
    End Sub


    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicio después de la llamada a InitializeComponent().
        ' Establecer cambio de idioma del formulario (textos de botones aceptar y cancelar)
        DevExpress.XtraEditors.Controls.Localizer.Active = New LocalizacionXtraEditors
    End Sub

    ''' <summary>
    ''' Hides the page setup, stop, customize, print-to-file, open and save commands of a printing
    ''' system's preview. Printing itself is left available.
    ''' </summary>
    Private Sub uifPrintPreviewVisibilidad(ByVal ps As DevExpress.XtraPrinting.PrintingSystem)
        ' Desactivar el botón para llamar a Page Setup.
        ps.SetCommandVisibility(PrintingSystemCommand.PageSetup, CommandVisibility.None)

        ' Desactivar el botón para cancelar la impresión.
        ps.SetCommandVisibility(PrintingSystemCommand.StopPageBuilding, CommandVisibility.None)

        ' Desactivar botones en la barra de herramientas del previsualizador.
        ps.SetCommandVisibility(New PrintingSystemCommand() {PrintingSystemCommand.Customize, PrintingSystemCommand.PrintFile, PrintingSystemCommand.StopPageBuilding, PrintingSystemCommand.Open, PrintingSystemCommand.PageSetup, PrintingSystemCommand.Save}, CommandVisibility.None)
    End Sub
    Private Sub BarButtonItem5_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    End Sub

    Private Sub uicPct_Rtf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicPct_Rtf.ItemClick
        Dim pliegoTecnicoS As String
        Dim procesarNodo As New ProcesarNodo
        Dim fin As Integer
        Dim posPalabrapage As Integer
        Dim cabeceraRtf As String = ""
        Dim pieRtf As String = ""
        Dim cabeceraImpresion As String = ""
        Dim piePaginaImpresion As String = ""
        ' Only these ten accented vowels are turned into RTF \'hh escapes, which hold their
        ' Windows-1252 code. For example, "Ingeniería" becomes "Ingenier\'eda". Other text from
        ' the setting goes into the RTF unchanged.
        cabeceraImpresion = My.MySettings.Default.CabeceraImpresion
            cabeceraImpresion = cabeceraImpresion.Replace("á", "\'e1")
            cabeceraImpresion = cabeceraImpresion.Replace("é", "\'e9")
            cabeceraImpresion = cabeceraImpresion.Replace("í", "\'ed")
            cabeceraImpresion = cabeceraImpresion.Replace("ó", "\'f3")
            cabeceraImpresion = cabeceraImpresion.Replace("ú", "\'fa")
            cabeceraImpresion = cabeceraImpresion.Replace("Á", "\'c1")
            cabeceraImpresion = cabeceraImpresion.Replace("É", "\'c9")
            cabeceraImpresion = cabeceraImpresion.Replace("Í", "\'cd")
            cabeceraImpresion = cabeceraImpresion.Replace("Ó", "\'d3")
            cabeceraImpresion = cabeceraImpresion.Replace("Ú", "\'da")
        ' The footer text gets the same ten escapes as the header.
        piePaginaImpresion = My.MySettings.Default.PieDePagina
            piePaginaImpresion = piePaginaImpresion.Replace("á", "\'e1")
            piePaginaImpresion = piePaginaImpresion.Replace("é", "\'e9")
            piePaginaImpresion = piePaginaImpresion.Replace("í", "\'ed")
            piePaginaImpresion = piePaginaImpresion.Replace("ó", "\'f3")
            piePaginaImpresion = piePaginaImpresion.Replace("ú", "\'fa")
            piePaginaImpresion = piePaginaImpresion.Replace("Á", "\'c1")
            piePaginaImpresion = piePaginaImpresion.Replace("É", "\'c9")
            piePaginaImpresion = piePaginaImpresion.Replace("Í", "\'cd")
            piePaginaImpresion = piePaginaImpresion.Replace("Ó", "\'d3")
            piePaginaImpresion = piePaginaImpresion.Replace("Ú", "\'da")
        uicXtraTabControl.SelectedTabPageIndex = 1
        uicPliegoTecnicoRichTextBox.Focus()
        Me.Refresh() 'Necesario forzar el repintado para que se actualice la pestaña activa.

        ' Uses the same selection walk as the tab handler. An empty selection stops the export
        ' before any dialog is shown.
        TreeList1.NodesIterator.DoLocalOperation(procesarNodo, TreeList1.Nodes)
        If (procesarNodo.NodosSeleccionados.Count = 0) Then
            XtraMessageBox.Show("No ha seleccionado ningún elemento del árbol de capítulos.", "Exportar documento", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        Else
            ' This value is written to the file only when the rich-text box's RTF holds no "}}"
            ' after index 0. Otherwise it is replaced by that RTF plus margins.
            pliegoTecnicoS = uifGeneradpc(procesarNodo.NodosSeleccionados)
            uicSaveFileDialog.Title = "Exportar el pliego de condiciones técnicas"
            uicSaveFileDialog.Filter = "Documento en formato RTF|*.rtf"
            uicSaveFileDialog.RestoreDirectory = True
            uicSaveFileDialog.AddExtension = True
            uicSaveFileDialog.OverwritePrompt = True
            uicSaveFileDialog.DefaultExt = "rtf"
            uicSaveFileDialog.FileName = "documento sin nombre"
            ' The wait cursor covers the save dialog and the write. The Finally restores it
            ' whatever happens.
            Me.Cursor = Cursors.WaitCursor
            Try
                If (uicSaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                    ' The margin controls go in right after the first "}}" of the RTF. A match at
                    ' index 0 is ignored as well as no match.
                    fin = uicPliegoTecnicoRichTextBox.Rtf.IndexOf("}}")
                    If fin > 0 Then
                        Dim cadMargenes As String = ""
                        ' RTF margins are in twips, and one centimetre is 567 twips. For example,
                        ' a setting of 2.5 gives 1417.5, which Convert.ToInt32 rounds to the even
                        ' 1418, producing \margl1418.
                        cadMargenes = "\margl" & Convert.ToInt32(My.Settings.MargenIzquierdo * 567) _
                                        & "\margr" & Convert.ToInt32(My.Settings.MargenDerecho * 567) _
                                        & "\margb" & Convert.ToInt32(My.Settings.MargenInferior * 567) _
                                        & "\margt" & Convert.ToInt32(My.Settings.MargenSuperior * 567)
                        pliegoTecnicoS = uicPliegoTecnicoRichTextBox.Rtf.Substring(0, fin + 2) + cadMargenes + uicPliegoTecnicoRichTextBox.Rtf.Substring(fin + 2)
                    End If
                    ' The header and footer are added only when their setting is not empty. The
                    ' test uses the raw setting, but the escaped text is what gets inserted.
                    If My.MySettings.Default.CabeceraImpresion.Length > 0 Then
                        cabeceraRtf = "{\header\pard\tqr\tx9972\tqr\fs18" _
                        + cabeceraImpresion + " \tab PLIEGO DE CONDICIONES TECNICAS\par\par\par}"
                        ' The header group goes one character before the last "}",
                        ' which is inside the document group. The footer uses the same anchor
                        ' afterwards, so it lands after the header.
                        pliegoTecnicoS = pliegoTecnicoS.Insert(pliegoTecnicoS.LastIndexOf("}"c) - 1, cabeceraRtf)
                    End If
                    If My.MySettings.Default.PieDePagina.Length > 0 Then
                        pieRtf = "{\footer \pard\tx9972\tqr \par\fs18 " _
                        + piePaginaImpresion + " \tab\chpgn \par}"
                        pliegoTecnicoS = pliegoTecnicoS.Insert(pliegoTecnicoS.LastIndexOf("}"c) - 1, pieRtf)
                    End If
                    ' Every \page becomes \par, and then the first one is put back. For example,
                    ' with the first \page at position 900, the \par now at 900 is removed (4
                    ' characters) and \page is inserted there. Only the first page break survives.
                    posPalabrapage = pliegoTecnicoS.IndexOf("\page")
                    pliegoTecnicoS = pliegoTecnicoS.Replace("\page", "\par")
                    If posPalabrapage > -1 Then
                        pliegoTecnicoS = pliegoTecnicoS.Remove(posPalabrapage, 4)
                        pliegoTecnicoS = pliegoTecnicoS.Insert(posPalabrapage, "\page")
                    End If
                    Dim errorEscritura As String = ""
                    ' SaveTextToFile reports failure by returning False and filling
                    ' errorEscritura. Turning that into an IOException sends it to the same
                    ' message box as any other error.
                    If Not SaveTextToFile(pliegoTecnicoS, uicSaveFileDialog.FileName, errorEscritura) Then Throw New IOException(errorEscritura)
                    If XtraMessageBox.Show("¿Desea abrir el documento en un editor de textos?", "Abrir documento", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                        ' Process.Start with a file path opens the file in the program associated
                        ' with .rtf files.
                        System.Diagnostics.Process.Start(uicSaveFileDialog.FileName)
                    End If
                End If
            Catch ex As Exception
                ' Every failure in the save dialog, the RTF editing or the write ends up here with
                ' the same hint about an open document.
                XtraMessageBox.Show(ex.Message + ControlChars.CrLf + "Posiblemente tenga ya un documento de pliego abierto en word, ciérrelo y vuelva a intentar exportar.", "Error al abrir en Word", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.Cursor = Cursors.Default
            End Try

        End If
    End Sub


End Class
