' Previews the RTF sections of the focused tree node and assembles two printable documents, a
' technical one and a safety one, from a list of selected nodes. Everything is keyed on each
' node's columns. The GaltedorBC3 code picks the document (D goes to both, R to technical, S to
' safety), and the Ap* columns name .rtf files under rutaDatos. The five section checkboxes decide
' which of those files are included, both in the preview built by uifItemActivo and in the
' documents built by uifGenerarPliegos. Changing a checkbox refreshes the preview and flags the
' project as unsaved through _CambioElArbol and _PliegoGuardado. Saving writes the checkbox states
' and selected codes, as produced by uifGeneradpc, to the file held in _nombreProyecto.
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes.Operations
Imports DevExpress.XtraTreeList.Nodes

Partial Public Class Principal
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Declaraciones"

#End Region

#Region "Propiedades"

#End Region

#Region "Funciones generales"

    ''' <summary>
    ''' Rebuilds the preview for one node: a bold heading with its description, then the section
    ''' files its code and the checkboxes allow, each pasted after the previous one through
    ''' SelectedRtf.
    ''' </summary>
    Private Sub uifItemActivo(ByVal Node As TreeListNode)
        ' Hidden scratch RichTextBox used only to turn plain text or a loaded file into RTF for
        ' pasting; it is disposed together with its font at the end.
        Dim descripcion As New RichTextBox
        ' Emptying the viewer leaves the selection at the start, so each later SelectedRtf
        ' assignment adds the next piece behind the one before.
        uicVisorRichTextBox.Text = ""
        descripcion.Font = New System.Drawing.Font("Arial", 12.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' The line breaks on both sides keep the heading on its own paragraph, apart from the file
        ' contents pasted after it.
        descripcion.Text = vbCrLf & Node("Descripcion").ToString & vbCrLf
        descripcion.SelectAll()
        uicVisorRichTextBox.SelectedRtf = descripcion.Rtf
        ' The codes D00, RP and RNT show only the description file and SS shows only the safety
        ' file, both without looking at any checkbox; every other code goes through the
        ' checkbox-driven list below.
        Select Case Node("GaltedorBC3")
            Case Is = "D00", "RP", "RNT"
                ' The path is rutaDatos followed directly by the column value and ".rtf", so
                ' rutaDatos must already end in a separator; unlike the Case Else branch there is
                ' no empty-name test here.
                If File.Exists(rutaDatos & Node("ApDescripcion").ToString & ".rtf") Then
                    ' LoadFile replaces the scratch box's content; the heading is already in the
                    ' viewer, so nothing is lost.
                    descripcion.LoadFile(rutaDatos & Node("ApDescripcion").ToString & ".rtf")
                    descripcion.SelectAll()
                    uicVisorRichTextBox.SelectedRtf = descripcion.Rtf
                End If
            Case Is = "SS"
                If File.Exists(rutaDatos & Node("ApSeguridad").ToString & ".rtf") Then
                    descripcion.LoadFile(rutaDatos & Node("ApSeguridad").ToString & ".rtf")
                    descripcion.SelectAll()
                    uicVisorRichTextBox.SelectedRtf = descripcion.Rtf
                End If
            Case Else
                ' AndAlso stops at the first false test, so an unchecked box or an empty file name
                ' never reaches File.Exists.
                If uicDescripcionCheck.CheckState = CheckState.Checked AndAlso _
                Node("ApDescripcion").ToString.Length > 0 AndAlso _
                File.Exists(rutaDatos & Node("ApDescripcion").ToString & ".rtf") Then
                    descripcion.LoadFile(rutaDatos & Node("ApDescripcion").ToString & ".rtf")
                    descripcion.SelectAll()
                    uicVisorRichTextBox.SelectedRtf = descripcion.Rtf
                End If
                ' Sections are pasted in a fixed order: description, products, execution,
                ' verification, safety, whatever order the boxes were ticked in.
                If uicProductosCheck.CheckState = CheckState.Checked AndAlso _
                Node("ApProductos").ToString.Length > 0 AndAlso _
                File.Exists(rutaDatos & Node("ApProductos").ToString & ".rtf") Then
                    descripcion.LoadFile(rutaDatos & Node("ApProductos").ToString & ".rtf")
                    descripcion.SelectAll()
                    uicVisorRichTextBox.SelectedRtf = descripcion.Rtf
                End If
                If uicEjecucionCheck.CheckState = CheckState.Checked AndAlso _
                Node("ApEjecucion").ToString.Length > 0 AndAlso _
                File.Exists(rutaDatos & Node("ApEjecucion").ToString & ".rtf") Then
                    descripcion.LoadFile(rutaDatos & Node("ApEjecucion").ToString & ".rtf")
                    descripcion.SelectAll()
                    uicVisorRichTextBox.SelectedRtf = descripcion.Rtf
                End If
                If uicVerificacionCheck.CheckState = CheckState.Checked AndAlso _
                Node("ApVerificacion").ToString.Length > 0 AndAlso _
                File.Exists(rutaDatos & Node("ApVerificacion").ToString & ".rtf") Then
                    descripcion.LoadFile(rutaDatos & Node("ApVerificacion").ToString & ".rtf")
                    descripcion.SelectAll()
                    uicVisorRichTextBox.SelectedRtf = descripcion.Rtf
                End If
                If uicSeguridadCheck.CheckState = CheckState.Checked AndAlso _
                Node("ApSeguridad").ToString.Length > 0 AndAlso _
                File.Exists(rutaDatos & Node("ApSeguridad").ToString & ".rtf") Then
                    descripcion.LoadFile(rutaDatos & Node("ApSeguridad").ToString & ".rtf")
                    descripcion.SelectAll()
                    uicVisorRichTextBox.SelectedRtf = descripcion.Rtf
                End If
        End Select
        ' The font was created with New in this method, so it is disposed explicitly before the
        ' box that holds it.
        descripcion.Font.Dispose()
        descripcion.Dispose()
    End Sub

#End Region

#Region "Acciones del usuario"

    ''' <summary>
    ''' Only four checkboxes are wired here; toggling uicSeguridadCheck neither refreshes the
    ''' preview nor marks the project as changed.
    ''' </summary>
    Private Sub uicDescripcionCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uicVerificacionCheck.CheckedChanged, uicProductosCheck.CheckedChanged, uicEjecucionCheck.CheckedChanged, uicDescripcionCheck.CheckedChanged
        uifItemActivo(TreeList1.FocusedNode)
        ' Any change of section selection counts as a change to the project, so _PliegoGuardado is
        ' set to False until the next save.
        _CambioElArbol = True
        _PliegoGuardado = Not _CambioElArbol
    End Sub

    ''' <summary>
    ''' Sets every CheckEdit in the selection panel to Checked; each change raises CheckedChanged,
    ''' so the preview may be rebuilt once per box.
    ''' </summary>
    Private Sub uicMarcarApartados_Click(sender As System.Object, e As System.EventArgs) Handles uicMarcarApartados.Click
        For Each cuadroverificacion As Control In uicSeleccionPanel.ControlContainer.Controls
            If TypeOf (cuadroverificacion) Is CheckEdit Then
                CType(cuadroverificacion, CheckEdit).CheckState = CheckState.Checked
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirror of the mark-all handler: every CheckEdit in the panel becomes Unchecked, with the
    ''' same per-box refresh.
    ''' </summary>
    Private Sub uicDesmarcarApartados_Click(sender As System.Object, e As System.EventArgs) Handles uicDesmarcarApartados.Click
        For Each cuadroverificacion As Control In uicSeleccionPanel.ControlContainer.Controls
            If TypeOf (cuadroverificacion) Is CheckEdit Then
                CType(cuadroverificacion, CheckEdit).CheckState = CheckState.Unchecked
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes two passes over the same node list. The first writes an indented table of contents
    ''' into two buffers and then pastes each after its "ÍNDICE" heading. The second clears the
    ''' counters and writes numbered headings followed by the section files. A node whose code
    ''' starts with D feeds both documents, R only the technical one, S only the safety one, and any
    ''' other first letter adds nothing.
    ''' </summary>
    Private Sub uifGenerarPliegos(ByVal NodosSeleccionados As TreeListNodes)
        Dim PliegoCT As New RichTextBox
        Dim PliegoSeguridad As New RichTextBox
        Dim ApartadoCT As New RichTextBox
        Dim numeracion As String
        Dim TituloApartado As New RichTextBox
        Dim pos As Integer
        ' Font for the section subtitles pasted before each file in the body pass.
        TituloApartado.Font = New Font("Arial", 14.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Dim indiceToc As New RichTextBox
        indiceToc.Font = New Font("Arial", 14.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.Cursor = Cursors.WaitCursor
        numeracion = ""
        PliegoCT.Rtf = ""
        PliegoSeguridad.Rtf = ""
        uicPliegoTecnicoRichTextBox.Text = ""
        uicPliegoSeguridadRichTextBox.Text = ""
        ' Ten counters, indices 0 to 9, one per tree level; a node deeper than level 9 would index
        ' past the array.
        Dim vrNumeracion(9) As Integer
        'Numeración de apartados
        'Preparo el indice del pliego
        indiceToc.Text = "ÍNDICE" & vbCrLf
        ' The heading is pasted straight into both visible boxes; the index lines are gathered in
        ' PliegoCT and PliegoSeguridad and pasted after it in one step.
        uicPliegoTecnicoRichTextBox.SelectedRtf = indiceToc.Rtf
        uicPliegoSeguridadRichTextBox.SelectedRtf = indiceToc.Rtf

        'Genero el Indice
        For Each NodoSeleccionado As TreeListNode In NodosSeleccionados
            ' The node with Id 0 gets no number, and numeracion is emptied so its index line keeps
            ' the bold 14.25 style.
            If NodoSeleccionado.Id <> 0 Then
                ' A node's counter goes up by one when it has a previous sibling and restarts at 1
                ' for a first child. The counters of deeper levels are cleared, so the first
                ' selected child of each chapter counts from 1 even when earlier siblings are left
                ' out.
                If Not NodoSeleccionado.PrevNode Is Nothing Then
                    If NodoSeleccionado.PrevNode.Level = NodoSeleccionado.Level Then
                        vrNumeracion(NodoSeleccionado.Level) += 1
                    Else
                        vrNumeracion(NodoSeleccionado.Level) = 1
                    End If
                Else
                    vrNumeracion(NodoSeleccionado.Level) = 1
                End If
                ' Count 9 - Level clears every slot from Level + 1 up to 9, so deeper counters
                ' restart under each new parent; for Level 9 the count is 0.
                Array.Clear(vrNumeracion, NodoSeleccionado.Level + 1, 9 - NodoSeleccionado.Level)
                numeracion = ""
                ' For counters 3, 2, 1 at level 2: i=0 gives "3", i=1 gives "3.2" and prefixes
                ' eight spaces, i=2 appends ".1" and prefixes eight more, so the index line reads
                ' "3.2.1" indented by sixteen spaces.
                For i As Integer = 0 To NodoSeleccionado.Level
                    If i = 0 Then
                        numeracion = vrNumeracion(i)
                    Else
                        numeracion += "." & vrNumeracion(i)
                        numeracion = "        " & numeracion
                    End If
                Next
                ' A D node shows "number - description"; a top-level number has no dot, so IndexOf
                ' returns -1 and three spaces are added instead of the level padding.
                If NodoSeleccionado("GaltedorBC3").ToString.StartsWith("D") Then
                    indiceToc.Text = IIf(numeracion.IndexOf(".") > 0, numeracion, "   " & numeracion) & " - " & NodoSeleccionado("Descripcion").ToString()
                Else
                    ' Nodes whose code does not start with D still advance the counters but appear
                    ' in the index as an indented description on a new line, with no number.
                    indiceToc.Text = vbCrLf & "   " & NodoSeleccionado("Descripcion").ToString
                End If
            Else
                numeracion = ""
                indiceToc.Text = "   " & NodoSeleccionado("Descripcion").ToString
            End If
            ' The style is reset for every node: 14.25 bold by default, 12.25 regular once the
            ' number contains a dot, so chapters stand out from their subsections.
            indiceToc.Font = New Font("Arial", 14.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            If numeracion.IndexOf(".") > 0 Then
                indiceToc.Font = New Font("Arial", 12.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            End If
            indiceToc.SelectAll()
            ' Or evaluates both tests; a D node is added to both index buffers, an R node only to
            ' the technical one and an S node only to the safety one.
            If NodoSeleccionado("GaltedorBC3").ToString.StartsWith("D") Or _
                NodoSeleccionado("GaltedorBC3").ToString.StartsWith("R") Then
                PliegoCT.SelectedRtf = indiceToc.Rtf
            End If
            If NodoSeleccionado("GaltedorBC3").ToString.StartsWith("D") Or _
                NodoSeleccionado("GaltedorBC3").ToString.StartsWith("S") Then
                PliegoSeguridad.SelectedRtf = indiceToc.Rtf
            End If
        Next
        uicPliegoTecnicoRichTextBox.SelectedRtf = PliegoCT.Rtf
        uicPliegoSeguridadRichTextBox.SelectedRtf = PliegoSeguridad.Rtf
        'Desde V6.0 el documento se dejara con un solo estilo, variando el aspecto por los tipos de letras
        indiceToc.Font = New Font("Arial", 14.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        'Reinicio la numeración de apartados
        Array.Clear(vrNumeracion, 0, vrNumeracion.Length)
        'Limpio el titulo de apartado
        indiceToc.Clear()
        'para cada nodo del arbol seleccionado en el checklist
        For Each NodoSeleccionado As TreeListNode In NodosSeleccionados
            'Numeración de apartados
            If NodoSeleccionado.Id <> 0 Then
                ' Same counting as the index pass, so each heading gets the same number as its
                ' index line, but without the indentation padding.
                If Not NodoSeleccionado.PrevNode Is Nothing Then
                    If NodoSeleccionado.PrevNode.Level = NodoSeleccionado.Level Then
                        vrNumeracion(NodoSeleccionado.Level) += 1
                    Else
                        vrNumeracion(NodoSeleccionado.Level) = 1
                    End If
                Else
                    vrNumeracion(NodoSeleccionado.Level) = 1
                End If
                Array.Clear(vrNumeracion, NodoSeleccionado.Level + 1, 9 - NodoSeleccionado.Level)
                numeracion = ""
                For i As Integer = 0 To NodoSeleccionado.Level
                    If i = 0 Then
                        numeracion = vrNumeracion(i)
                    Else
                        numeracion += "." & vrNumeracion(i)
                    End If
                Next
                ' Both branches build the same heading text.
                If NodoSeleccionado("GaltedorBC3").ToString.StartsWith("D") Then
                    indiceToc.Text = numeracion & " - " & NodoSeleccionado("Descripcion").ToString.Trim
                Else
                    indiceToc.Text = numeracion & " - " & NodoSeleccionado("Descripcion").ToString.Trim
                End If
                ' Top-level numbers of one or two digits such as "7" or "12" are shorter than 3
                ' characters and get a page break; "7.3" has length 3 and instead gets two blank
                ' lines before it.
                If numeracion.Length < 3 Then
                    ' The page break is spliced into the RTF source just before the heading text.
                    ' Substring(0, pos - 1) leaves out the one character just before the match, so
                    ' the " \page " control word takes its place.
                    pos = indiceToc.Rtf.IndexOf(numeracion & " - ")
                    If pos > 0 Then
                        indiceToc.Rtf = indiceToc.Rtf.Substring(0, pos - 1) & " \page " & indiceToc.Rtf.Substring(pos)
                    Else
                        ' If the heading text is not found as such in the RTF, the break goes
                        ' before the final "}}" instead, dropping the character just before it in
                        ' the same way.
                        pos = indiceToc.Rtf.LastIndexOf("}}")
                        If pos > 0 Then
                            indiceToc.Rtf = indiceToc.Rtf.Substring(0, pos - 1) & " \page " & indiceToc.Rtf.Substring(pos)
                        End If
                    End If
                Else
                    indiceToc.Text = vbCrLf & vbCrLf & indiceToc.Text
                End If
            Else
                ' The Id 0 node becomes a plain title with the page break placed after it, so the
                ' following content starts on a new page.
                indiceToc.Text = NodoSeleccionado("Descripcion").ToString.Trim
                pos = indiceToc.Rtf.LastIndexOf("}}")
                If pos > 0 Then
                    indiceToc.Rtf = indiceToc.Rtf.Substring(0, pos - 1) & " \page " & indiceToc.Rtf.Substring(pos)
                End If
            End If
            indiceToc.SelectAll()
            If NodoSeleccionado("GaltedorBC3").ToString.StartsWith("D") Or _
                NodoSeleccionado("GaltedorBC3").ToString.StartsWith("R") Then
                uicPliegoTecnicoRichTextBox.SelectedRtf = indiceToc.Rtf
            End If
            If NodoSeleccionado("GaltedorBC3").ToString.StartsWith("D") Or _
                NodoSeleccionado("GaltedorBC3").ToString.StartsWith("S") Then
                uicPliegoSeguridadRichTextBox.SelectedRtf = indiceToc.Rtf
            End If
            ' Only D and R nodes add sections to the technical document; the safety file is
            ' handled separately further down.
            If NodoSeleccionado("GaltedorBC3").ToString.StartsWith("D") Or _
                NodoSeleccionado("GaltedorBC3").ToString.StartsWith("R") Then
                ' The ApDescripcion values D00-1, Parte_II and Normativa are inserted even when
                ' the description checkbox is unchecked; any other value needs
                ' uicDescripcionCheck.
                If NodoSeleccionado("ApDescripcion").ToString.Trim.Length > 0 And _
                (NodoSeleccionado("ApDescripcion").ToString = "D00-1" Or _
                 NodoSeleccionado("ApDescripcion").ToString = "Parte_II" Or _
                 NodoSeleccionado("ApDescripcion").ToString = "Normativa") Then
                    ' A missing file produces a warning box for that file and generation carries
                    ' on with the next section.
                    If My.Computer.FileSystem.FileExists(rutaDatos & NodoSeleccionado("ApDescripcion").ToString & ".rtf") Then
                        ApartadoCT.LoadFile(rutaDatos & NodoSeleccionado("ApDescripcion").ToString & ".rtf")
                        ' Removes every "\li-96" control word from the loaded RTF; in RTF, \li
                        ' sets a paragraph's left indent in twips.
                        ApartadoCT.Rtf = ApartadoCT.Rtf.Replace("\li-96", "")
                        ApartadoCT.SelectAll()
                        ' The Id 0 node gets its file without the "Descripción" subtitle.
                        If Not NodoSeleccionado.Id = 0 Then
                            TituloApartado.Text = vbCrLf & "Descripción"
                        Else
                            TituloApartado.Text = ""
                        End If
                        TituloApartado.SelectAll()
                        uicPliegoTecnicoRichTextBox.SelectedRtf = TituloApartado.Rtf
                        uicPliegoTecnicoRichTextBox.SelectedRtf = ApartadoCT.Rtf
                    Else
                        XtraMessageBox.Show("No se encuentra el archivo " & NodoSeleccionado("ApDescripcion").ToString & ".rtf", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                    ' The subtitle box is emptied after each section so the next section starts
                    ' with no leftover text.
                    TituloApartado.Text = ""
                Else
                    If NodoSeleccionado("ApDescripcion").ToString.Trim.Length > 0 And uicDescripcionCheck.Checked Then
                        If My.Computer.FileSystem.FileExists(rutaDatos & NodoSeleccionado("ApDescripcion").ToString & ".rtf") Then
                            ApartadoCT.LoadFile(rutaDatos & NodoSeleccionado("ApDescripcion").ToString & ".rtf")
                            ApartadoCT.Rtf = ApartadoCT.Rtf.Replace("\li-96", "")
                            ApartadoCT.SelectAll()
                            If Not NodoSeleccionado.Id = 0 Then
                                TituloApartado.Text = vbCrLf & "Descripción"
                            Else
                                TituloApartado.Text = ""
                            End If
                            TituloApartado.SelectAll()
                            uicPliegoTecnicoRichTextBox.SelectedRtf = TituloApartado.Rtf
                            uicPliegoTecnicoRichTextBox.SelectedRtf = ApartadoCT.Rtf
                        Else
                            XtraMessageBox.Show("No se encuentra el archivo " & NodoSeleccionado("ApDescripcion").ToString & ".rtf", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End If
                        TituloApartado.Text = ""
                    End If
                End If
                ' Products, execution and verification each need a non-empty file name and their
                ' checkbox; each one gets its own subtitle before the file.
                If NodoSeleccionado("ApProductos").ToString.Trim.Length > 0 And uicProductosCheck.Checked Then
                    If My.Computer.FileSystem.FileExists(rutaDatos & NodoSeleccionado("ApProductos").ToString & ".rtf") Then
                        ApartadoCT.LoadFile(rutaDatos & NodoSeleccionado("ApProductos").ToString & ".rtf")
                        ApartadoCT.Rtf = ApartadoCT.Rtf.Replace("\li-96", "")
                        ApartadoCT.SelectAll()
                        TituloApartado.Text = vbCrLf & "Prescripciones sobre los productos"
                        TituloApartado.SelectAll()
                        uicPliegoTecnicoRichTextBox.SelectedRtf = TituloApartado.Rtf
                        uicPliegoTecnicoRichTextBox.SelectedRtf = ApartadoCT.Rtf
                    Else
                        XtraMessageBox.Show("No se encuentra el archivo " & NodoSeleccionado("ApProductos").ToString & ".rtf", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                    TituloApartado.Text = ""
                End If
                If NodoSeleccionado("ApEjecucion").ToString.Trim.Length > 0 And uicEjecucionCheck.Checked Then
                    If My.Computer.FileSystem.FileExists(rutaDatos & NodoSeleccionado("ApEjecucion").ToString & ".rtf") Then
                        ApartadoCT.LoadFile(rutaDatos & NodoSeleccionado("ApEjecucion").ToString & ".rtf")
                        ApartadoCT.Rtf = ApartadoCT.Rtf.Replace("\li-96", "")
                        ApartadoCT.SelectAll()
                        TituloApartado.Text = vbCrLf & "Prescripciones en cuanto a la ejecución por unidades de obra"
                        TituloApartado.SelectAll()
                        uicPliegoTecnicoRichTextBox.SelectedRtf = TituloApartado.Rtf
                        uicPliegoTecnicoRichTextBox.SelectedRtf = ApartadoCT.Rtf
                    Else
                        XtraMessageBox.Show("No se encuentra el archivo " & NodoSeleccionado("ApEjecucion").ToString & ".rtf", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                    TituloApartado.Text = ""
                End If
                If NodoSeleccionado("ApVerificacion").ToString.Trim.Length > 0 And uicVerificacionCheck.Checked Then
                    If My.Computer.FileSystem.FileExists(rutaDatos & NodoSeleccionado("ApVerificacion").ToString & ".rtf") Then
                        ApartadoCT.LoadFile(rutaDatos & NodoSeleccionado("ApVerificacion").ToString & ".rtf")
                        ApartadoCT.Rtf = ApartadoCT.Rtf.Replace("\li-96", "")
                        ApartadoCT.SelectAll()
                        TituloApartado.Text = vbCrLf & "Prescripciones sobre verificaciones en el edificio terminado"
                        TituloApartado.SelectAll()
                        uicPliegoTecnicoRichTextBox.SelectedRtf = TituloApartado.Rtf
                        uicPliegoTecnicoRichTextBox.SelectedRtf = ApartadoCT.Rtf
                    Else
                        XtraMessageBox.Show("No se encuentra el archivo " & NodoSeleccionado("ApVerificacion").ToString & ".rtf", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                    TituloApartado.Text = ""
                End If
            End If
            If NodoSeleccionado("GaltedorBC3").ToString.StartsWith("D") Or _
                NodoSeleccionado("GaltedorBC3").ToString.StartsWith("S") Then
                ' Safety sections go only to the safety document and are inserted whether or not
                ' the node's code is D or S as long as the checkbox is on and the name is set.
                If NodoSeleccionado("ApSeguridad").ToString.Trim.Length > 0 And uicSeguridadCheck.Checked Then
                    If My.Computer.FileSystem.FileExists(rutaDatos & NodoSeleccionado("ApSeguridad").ToString & ".rtf") Then
                        ' Clearing the scratch box before LoadFile keeps nothing from the
                        ' technical sections.
                        ApartadoCT.Clear()
                        ApartadoCT.LoadFile(rutaDatos & NodoSeleccionado("ApSeguridad").ToString & ".rtf")
                        ApartadoCT.Rtf = ApartadoCT.Rtf.Replace("\li-96", "")
                        ApartadoCT.SelectAll()
                        ' Every earlier block leaves TituloApartado empty, so no subtitle text is
                        ' written before safety sections.
                        TituloApartado.SelectAll()
                        uicPliegoSeguridadRichTextBox.SelectedRtf = TituloApartado.Rtf
                        uicPliegoSeguridadRichTextBox.SelectedRtf = ApartadoCT.Rtf
                    Else
                        XtraMessageBox.Show("No se encuentra el archivo " & NodoSeleccionado("ApSeguridad").ToString & ".rtf", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                    TituloApartado.Text = ""
                End If
            End If
        Next
        ' The wait cursor set at the start is cleared only here, after both documents are
        ' complete.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Saves the current section selection and selected tree nodes as a project line; the first
    ''' save asks for a file name and later saves overwrite that file without asking.
    ''' </summary>
    Private Sub uicGuardarButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicGuardarButton.ItemClick
        Dim ElementosSeleccionados As New ProcesarNodo
        Dim archivo As StreamWriter = Nothing
        Dim contenidoDpc As String
        Me.Cursor = Cursors.WaitCursor
        ' Runs the ProcesarNodo operation over the top-level node collection and then reads its
        ' NodosSeleccionados list.
        TreeList1.NodesIterator.DoLocalOperation(ElementosSeleccionados, TreeList1.Nodes)
        ' With nothing selected the user is told so and no file is written or created.
        If ElementosSeleccionados.NodosSeleccionados.Count = 0 Then
            Me.Cursor = Cursors.Default
            XtraMessageBox.Show("No ha seleccionado ningún elemento del árbol de capítulos.", "Guardar documento de pliego galtedor", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            contenidoDpc = uifGeneradpc(ElementosSeleccionados.NodosSeleccionados)

            ' An empty _nombreProyecto means the project has never been saved, so the dialog is
            ' shown; after a successful choice the name is kept for later saves.
            If _nombreProyecto.Length = 0 Then
                uicSaveFileDialog.Title = "Guardar documento de pliego Galtedor"
                uicSaveFileDialog.Filter = "Documento de pliego Galtedor (*.dpc)|*.dpc"
                uicSaveFileDialog.RestoreDirectory = True
                uicSaveFileDialog.AddExtension = True
                uicSaveFileDialog.OverwritePrompt = True
                uicSaveFileDialog.DefaultExt = "dpc"
                uicSaveFileDialog.FileName = "documento sin nombre"
                If uicSaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    _nombreProyecto = uicSaveFileDialog.FileName
                    uicNombreProyecto.Caption = "Proyecto actual: " & _nombreProyecto

                    ' Append False overwrites any existing file; Encoding.Default is the system's
                    ' default encoding.
                    archivo = New StreamWriter(uicSaveFileDialog.FileName, False, System.Text.Encoding.Default)
                Else
                    'El usuario no ha querido guardar el archivo
                    Me.Cursor = Cursors.Default
                    ' Cancelling leaves _nombreProyecto empty and _PliegoGuardado as it was.
                    Exit Sub
                End If
            Else
                archivo = New StreamWriter(_nombreProyecto, False, System.Text.Encoding.Default)
            End If
            archivo.Write(contenidoDpc)
            ' Closing the writer flushes the text to disk before the project is marked as saved.
            archivo.Close()
            _PliegoGuardado = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Project line format: the five check states as numbers (0 unchecked, 1 checked, 2
    ''' indeterminate) in the order description, products, execution, verification, safety. Then
    ''' comes one GaltedorBC3 code per selected node, all separated by ";". With description and
    ''' safety checked the line starts "1;0;0;0;1", followed by ";" and each code. A code containing
    ''' ";" would be indistinguishable from two entries.
    ''' </summary>
    Private Function uifGeneradpc(ByVal NodosSeleccionados As TreeListNodes) As String
        Dim Salida As String = ""
        ' CheckState values turn into their numeric form when concatenated, which gives the 0, 1
        ' and 2 of the project line.
        Salida = uicDescripcionCheck.CheckState & ";" & uicProductosCheck.CheckState & ";" & uicEjecucionCheck.CheckState & ";" & _
                 uicVerificacionCheck.CheckState & ";" & uicSeguridadCheck.CheckState
        For Each nodoseleccionado As TreeListNode In NodosSeleccionados
            ' Codes are written in the order of the list, so the file keeps the same node order
            ' the caller collected.
            Salida = Salida & ";" & nodoseleccionado("GaltedorBC3").ToString
        Next
        Return Salida
    End Function


#End Region

#Region "Area de menu"
    ''' <summary>
    ''' The three bar buttons behave as one radio group: each click lifts the other two and shows
    ''' tab page 0, 1 or 2.
    ''' </summary>
    Private Sub uicApartadoActivoBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicApartadoActivoBarButtonItem.ItemClick
        uicPliegoCTBarButtonItem.Down = False
        uicPliegoSSBarButtonItem.Down = False
        uicXtraTabControl.SelectedTabPageIndex = 0
        ' Focus goes to the form itself, since the preview page has no editor to focus.
        Me.Focus()
    End Sub

    Private Sub uicPliegoCTBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicPliegoCTBarButtonItem.ItemClick
        uicApartadoActivoBarButtonItem.Down = False
        uicPliegoSSBarButtonItem.Down = False
        uicXtraTabControl.SelectedTabPageIndex = 1
        ' The technical document box gets focus so the user can scroll or edit it straight away.
        uicPliegoTecnicoRichTextBox.Focus()
    End Sub

    Private Sub uicPliegoSSBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicPliegoSSBarButtonItem.ItemClick
        uicApartadoActivoBarButtonItem.Down = False
        uicPliegoCTBarButtonItem.Down = False
        uicXtraTabControl.SelectedTabPageIndex = 2
        uicPliegoSeguridadRichTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Entering the tree always brings back the preview page and its button, so the preview being
    ''' rebuilt there is what the user sees.
    ''' </summary>
    Private Sub TreeList1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeList1.Enter
        uicApartadoActivoBarButtonItem.Down = True
        uicPliegoCTBarButtonItem.Down = False
        uicPliegoSSBarButtonItem.Down = False
        uicXtraTabControl.SelectedTabPageIndex = 0
    End Sub

#End Region

End Class
