' Exports the document built from the chapter tree's selected nodes in three forms: RTF with
' margins, header and footer spliced into the raw RTF text, a .dpc file, or PDF, made by cutting
' the rich text at page breaks and rebuilding it through a DevExpress composite print link. Each
' export handler first selects, focuses and refreshes the matching tab so its rich text box holds
' current content. It then resets the shared save dialog's properties and asks for a path.
' Margins, header and footer text come from application settings in every format. Also here are a
' two-digit check routine used while reading fixed-width record files, and small UI handlers.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes.Operations
Imports System.IO
Imports System.Text
Imports DevExpress.XtraPrintingLinks

Imports System.Drawing.Printing

Imports DevExpress.XtraPrinting


Partial Public Class Principal
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Builds the RTF export in a fixed order. Margins go after the first "}}", and header and
    ''' footer groups go just before the final brace. Then every page break except the first becomes
    ''' a paragraph break. Any failure inside the Try, including the write, ends in the error box
    ''' and the cursor reset.
    ''' </summary>
    Private Sub uicPss_Rtf_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicPss_Rtf.ItemClick
        Dim pliegoSeguridadS As String
        Dim Cabecera As String
        Dim PieDePagina As String
        Dim pNodo As New ProcesarNodo
        Dim miCab As String = ""
        Dim miPie As String = ""


        Cabecera = ""
        PieDePagina = ""

        ' Accented vowels in the header and footer settings become RTF \'hh escapes, so the text
        ' survives inside the RTF groups. Other non-ASCII characters are left as they are, and the
        ' length tests below still read the raw settings.
        miCab = My.Settings.CabeceraImpresion
        miCab = miCab.Replace("á", "\'e1")
        miCab = miCab.Replace("é", "\'e9")
        miCab = miCab.Replace("í", "\'ed")
        miCab = miCab.Replace("ó", "\'f3")
        miCab = miCab.Replace("ú", "\'fa")
        miCab = miCab.Replace("Á", "\'c1")
        miCab = miCab.Replace("É", "\'c9")
        miCab = miCab.Replace("Í", "\'cd")
        miCab = miCab.Replace("Ó", "\'d3")
        miCab = miCab.Replace("Ú", "\'da")
        miPie = My.Settings.PieDePagina
        miPie = miPie.Replace("á", "\'e1")
        miPie = miPie.Replace("é", "\'e9")
        miPie = miPie.Replace("í", "\'ed")
        miPie = miPie.Replace("ó", "\'f3")
        miPie = miPie.Replace("ú", "\'fa")
        miPie = miPie.Replace("Á", "\'c1")
        miPie = miPie.Replace("É", "\'c9")
        miPie = miPie.Replace("Í", "\'cd")
        miPie = miPie.Replace("Ó", "\'d3")
        miPie = miPie.Replace("Ú", "\'da")

        'Obtenemos el documento rtf
        uicXtraTabControl.SelectedTabPageIndex = 2
        ' Showing and focusing the security tab before Refresh makes its rich text box hold
        ' content, because its Rtf is read after the save dialog.
        uicPliegoSeguridadRichTextBox.Focus()
        Refresh()
        ' The traversal fills pNodo.NodosSeleccionados; an empty list stops the export before any
        ' dialog opens.
        TreeList1.NodesIterator.DoLocalOperation(pNodo, TreeList1.Nodes)

        'Control de que hay datos en el documento de pliego
        If pNodo.NodosSeleccionados.Count = 0 Then
            XtraMessageBox.Show("No ha seleccionado ningún elemento del árbol de capítulos.", "Exportar documento", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
            Return
        End If

        'Obtenemos el string rtf del documento de pliego
        pliegoSeguridadS = uifGeneradpc(pNodo.NodosSeleccionados)

        'Definimos el cuadro de diálogo para guardar el documento
        uicSaveFileDialog.Title = "Exportar el pliego de seguridad y salud"
        uicSaveFileDialog.Filter = "Documento en formato RTF|*.rtf"
        uicSaveFileDialog.RestoreDirectory = True
        uicSaveFileDialog.AddExtension = True
        uicSaveFileDialog.OverwritePrompt = True
        uicSaveFileDialog.DefaultExt = "rtf"
        uicSaveFileDialog.FileName = "documento sin nombre"

        Cursor = Cursors.WaitCursor
        Try


            'Procesamos el diálogo
            If uicSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Buscamos si el string encuentra }}, que lo buscamos porque 
                Dim fin As Integer = uicPliegoSeguridadRichTextBox.Rtf.IndexOf("}}")
                ' When "}}" is absent, or found only at index 0, the string from uifGeneradpc is
                ' kept without margins. Otherwise it is replaced by the control's own Rtf.
                If (fin > 0) Then
                    Dim cadMargenes As String = ""
                    ' RTF margin control words take twips, and 567 twips make a centimetre. A
                    ' setting of 2.5 gives 1417.5, which Convert.ToInt32 rounds to even as 1418,
                    ' so the output is \margl1418.
                    cadMargenes = "\margl" _
                                & Convert.ToInt32(My.Settings.MargenIzquierdo * 567) _
                                & "\margr" & Convert.ToInt32(My.Settings.MargenDerecho * 567) _
                                & "\margb" & Convert.ToInt32(My.Settings.MargenInferior * 567) _
                                & "\margt" & Convert.ToInt32(My.Settings.MargenSuperior * 567)
                    ' In RichTextBox output, the first "}}" closes the font table, so the margin
                    ' words land in the document prolog.
                    pliegoSeguridadS = uicPliegoSeguridadRichTextBox.Rtf.Substring(0, fin + 2) & cadMargenes & uicPliegoSeguridadRichTextBox.Rtf.Substring(fin + 2)
                End If

                'Si existe alguna cabecera
                If (My.Settings.CabeceraImpresion.Length > 0) Then
                    ' The header text sits at the left and the fixed title after a right-aligned
                    ' tab, followed by blank paragraphs that separate it from the body.
                    Cabecera = "{\header\pard\tqr\tx9972\tqr\fs18" & miCab & " \tab PLIEGO DE SEGURIDAD Y SALUD\par\par\par}"

                    'Insertamos antes de la última llave
                    pliegoSeguridadS = pliegoSeguridadS.Insert(pliegoSeguridadS.LastIndexOf("}"c) - 1, Cabecera)
                End If

                'Si tenemos un pie definido
                If (My.Settings.PieDePagina.Length > 0) Then

                    ' The footer puts the escaped footer text on the left and the current page
                    ' number (\chpgn) at the right tab.
                    PieDePagina = "{\footer " & "\pard\tx9972\tqr \par\fs18 " & miPie & "" & " \tab\chpgn " & "\par}"


                    'Insertamos antes de la última llave
                    pliegoSeguridadS = pliegoSeguridadS.Insert(pliegoSeguridadS.LastIndexOf("}"c) - 1, PieDePagina)
                End If

                'Localizamos si hay saltos de página
                Dim pos = pliegoSeguridadS.IndexOf("\page")

                'Buscamos las ocurrencias de saltos de página para reemplazarlas con salto de párrafo, evitando así saltos big en word
                'y no hay manera de cambiarlo
                pliegoSeguridadS = pliegoSeguridadS.Replace("\page", "\par")

                'Si hay saltos de página
                If (pos > -1) Then
                    'Borramos los 4 caracteres de \par
                    pliegoSeguridadS = pliegoSeguridadS.Remove(pos, 4)
                    'Insertamos en esa posición
                    pliegoSeguridadS = pliegoSeguridadS.Insert(pos, "\page")
                End If

                Dim errorEscritura As String = ""
                ' Turning the False result into an IOException sends write failures to the same
                ' error box as every other failure.
                If Not SaveTextToFile(pliegoSeguridadS, uicSaveFileDialog.FileName, errorEscritura) Then Throw New IOException(errorEscritura)


                'Procesamos el diálogo
                If XtraMessageBox.Show("¿Desea abrir el documento en un editor de textos?", "Abrir documento", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    'arrancamos con el que corresponda
                    System.Diagnostics.Process.Start(uicSaveFileDialog.FileName)
                End If
            End If
        Catch a As Exception
            XtraMessageBox.Show(a.Message & vbNewLine & "Posiblemente tenga ya un documento de pliego abierto en word, ciérrelo y vuelva a intentar exportar.", "Error al abrir en Word", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Replaces only the first occurrence, and returns the text unchanged when there is no match.
    ''' Example: ("a-b-c", "-", "+") gives "a+b-c". An empty search matches at index 0, so replace
    ''' is put in front.
    ''' </summary>
    Function ReplaceFirst(ByVal text As String, ByVal search As String, _
    ByVal replace As String) As String
        Dim pos As Integer = text.IndexOf(search)

        If pos < 0 Then
            Return text
        End If

        Return text.Substring(0, pos) & replace & _
            text.Substring(pos + search.Length)
    End Function


    Private Sub uicAcercaDe_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicAcercaDe.ItemClick
        Dim acercaDe As New Splash
        acercaDe.ShowDialog()
    End Sub

    Private Sub uicSeguridadCheck_CheckStateChanged(sender As Object, e As System.EventArgs) Handles uicSeguridadCheck.CheckStateChanged
        ' One check box drives the security tab and both its print and RTF buttons, so hiding the
        ' tab also removes the actions that read its rich text box.
        uicPliegoSeguridadXtraTabPage.PageVisible = uicSeguridadCheck.Checked

        If uicSeguridadCheck.Checked Then
            uicImprimirSeguridad.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            uicPss_Rtf.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Else
            uicImprimirSeguridad.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            uicPss_Rtf.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
    End Sub

    Private Sub uicVisorRichTextBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles uicPliegoSeguridadRichTextBox.KeyDown, uicPliegoTecnicoRichTextBox.KeyDown, uicVisorRichTextBox.KeyDown
        ' Suppressing every key makes the three viewers read-only to typing, so their content
        ' changes only from code.
        e.SuppressKeyPress = True
    End Sub

    Private Function uifGuardarTrabajo() As DialogResult
        ' Returns the user's answer unchanged. On Yes it also runs the save handler with Nothing
        ' arguments, so callers learn the answer, not whether the save succeeded.
        uifGuardarTrabajo = XtraMessageBox.Show("No ha guardado el trabajo actual, ¿desea guardarlo ahora?", "Documento actual sin guardar", _
                                                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button3)
        If uifGuardarTrabajo = DialogResult.Yes Then
            uicGuardarButton_ItemClick(Nothing, Nothing)
        End If
    End Function

    ''' <summary>
    ''' Only lines starting with "5680" are processed. Each of them must be at least 98 characters
    ''' long, or Substring throws and the exception leaves the method.
    ''' </summary>
    Private Sub LeerRemesa(ByVal Path As String, ByVal t As Encoding)


        Dim uRegistro As String = ""
        Dim classECfa As Double
        Dim Lineas As Integer
        Dim cFa As Double
        Dim sumCFa As Double = 0.0
        Dim DigitosControlEntidad As String
        Dim lista As String = ""

        ' This reads the file at Path in the encoding t, and closes it also when a record throws.
        Using myfile As IO.StreamReader = New IO.StreamReader(Path, t)


            While Not myfile.EndOfStream() = True

                uRegistro = myfile.ReadLine()

                If uRegistro.StartsWith("5680") Then
                    ' Implicit string-to-Double conversions read positions 88-95 as a number and
                    ' positions 96-97 as hundredths, so "12" adds 0.12. Non-numeric text throws
                    ' InvalidCastException.
                    cFa = uRegistro.Substring(88, 8)
                    classECfa = uRegistro.Substring(96, 2) / 100   'Clase_Ficha
                    sumCFa += cFa + classECfa
                    Lineas += 1

                    ' The 20-character field starts at 68, so its characters 8 and 9 (record
                    ' positions 76-77) are the stored digits. DigitoControl skips those and
                    ' rebuilds them from the rest. A mismatch appends the whole field to lista
                    ' after a comma.
                    DigitosControlEntidad = DigitoControl(uRegistro.Substring(68, 20))

                    If DigitosControlEntidad <> uRegistro.Substring(76, 2) Then
                        lista += ", " + uRegistro.Substring(68, 20)
                    End If

                End If

            End While
        End Using

    End Sub

    ''' <summary>
    ''' Computes two check digits from a string, ignoring its characters 8 and 9. Each digit is 11
    ''' minus a weighted sum mod 11, with 10 mapped to 1 and 11 to 0. Input shorter than 10
    ''' characters makes Substring throw.
    ''' </summary>
    Public Function DigitoControl(ByVal Cuenta As String) As String
        Dim DC As String
        Dim i As Integer
        Dim sSumador As String
        Dim pesos(11) As Integer
        Dim Suma As Long

        ' Only indexes 1 to 10 are used.
        pesos(1) = 6
        pesos(2) = 3
        pesos(3) = 7
        pesos(4) = 9
        pesos(5) = 10
        pesos(6) = 5
        pesos(7) = 8
        pesos(8) = 4
        pesos(9) = 2
        pesos(10) = 1

        sSumador = Cuenta.Substring(0, 8)

        ' pesos(9 - i) walks the weights backwards, giving characters 1-8 the weights 4, 8, 5, 10,
        ' 9, 7, 3, 6. Example: "00000001" sums to 6, and 11 - 6 gives the digit 5. Non-digits
        ' count as 0 through Val.
        For i = 1 To 8
            Suma += Val(Mid(sSumador, i, 1)) * pesos(9 - i)
        Next
        Suma = 11 - (Suma Mod 11)
        If Suma = 10 Then
            Suma = 1
        End If
        If Suma = 11 Then
            Suma = 0
        End If

        ' Str puts a leading space before a non-negative number; the final Trim removes it.
        DC = Str(Suma)

        Suma = 0

        ' Substring(10) takes everything from character 10 on. Its first ten characters get
        ' weights 1, 2, 4, 8, 5, 10, 9, 7, 3, 6, and positions past the end read as 0 through Mid
        ' and Val.
        sSumador = Cuenta.Substring(10)


        For i = 1 To 10
            Suma += Val(Mid(sSumador, i, 1)) * pesos(11 - i)
        Next

        Suma = 11 - (Suma Mod 11)
        If Suma = 10 Then
            Suma = 1
        End If
        If Suma = 11 Then
            Suma = 0
        End If

        ' Appending the Long adds no space, so Str(5) followed by 3 gives " 53", which is trimmed
        ' to "53".
        DC &= Suma

        Return Trim(DC)

    End Function

    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem14.ItemClick
        Dim Visor As PrintPreview
        Dim p As New System.Windows.Forms.RichTextBox
        ' rutaDatos is concatenated without a separator, so it has to end with one for the file to
        ' be found.
        p.LoadFile(rutaDatos & "prueba2.rtf")

        ' The tab caption is passed both as the preview title and as the footer text.
        Visor = New PrintPreview(p.Rtf, uicXtraTabControl.SelectedTabPage.Text, uicXtraTabControl.SelectedTabPage.Text)
        Visor.ShowDialog()

    End Sub

    ''' <summary>
    ''' Saves the generated document as .dpc. The chosen path becomes _nombreProyecto and the status
    ''' caption, and _PliegoGuardado is set only after the write and close.
    ''' </summary>
    Private Sub uicGuardarComo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicGuardarComo.ItemClick
        Dim pliegoS As String

        Dim pNodo As New ProcesarNodo
        Dim tw As IO.StreamWriter = Nothing
        Cursor = Cursors.WaitCursor

        'Obtenemos el documento rtf
        TreeList1.NodesIterator.DoLocalOperation(pNodo, TreeList1.Nodes)

        'Control de que hay datos en el documento de pliego
        If pNodo.NodosSeleccionados.Count = 0 Then
            XtraMessageBox.Show("No ha seleccionado ningún elemento del árbol de capítulos.", "Guardar documento de pliego galtedor", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
            Cursor = Cursors.Default
            Return
        End If

        'Obtenemos el string rtf del documento de pliego
        pliegoS = uifGeneradpc(pNodo.NodosSeleccionados)

        'Definimos el cuadro de diálogo para guardar el documento
        uicSaveFileDialog.Title = "Guardar documento de pliego Galtedor"
        uicSaveFileDialog.Filter = "Documento de pliego Galtedor (*.dpc)|*.dpc"
        uicSaveFileDialog.RestoreDirectory = True
        uicSaveFileDialog.AddExtension = True
        uicSaveFileDialog.OverwritePrompt = True
        uicSaveFileDialog.DefaultExt = "dpc"
        uicSaveFileDialog.FileName = "documento sin nombre"

        'Procesamos el diálogo
        If uicSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Necesito actualizar _nombreProyecto para que no salgan raras las cabeceras y los pies. los pies coge el nombre compelto y 
            _nombreProyecto = uicSaveFileDialog.FileName
            'Cambio el nombre en la barra de estado
            uicNombreProyecto.Caption = "Proyecto actual: " & _nombreProyecto

            ' The writer opens only after OK, uses the system's ANSI code page, and overwrites any
            ' existing file because append is False.
            tw = New StreamWriter(uicSaveFileDialog.FileName, False, Encoding.Default)

        Else
            Cursor = Cursors.Default
            Return
        End If


        tw.Write(pliegoS)

        tw.Close()
        _PliegoGuardado = True
        Cursor = Cursors.Default
    End Sub

    Private Sub Principal_MouseLeave(sender As Object, e As System.EventArgs) Handles Me.MouseLeave
    End Sub

    Private Sub Principal_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Dim Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim Resp As Claves
        Try
            ' On any machine but the one named here, an empty ClaveC setting opens the Claves
            ' dialog seeded with a random number. Masking with Integer.MaxValue clears the sign
            ' bit, so the string never starts with "-". Any exception is swallowed and the form
            ' continues.
            If (System.Environment.MachineName <> "LEGION5") Then
                If (My.Settings.ClaveC = "") Then
                    Dim Ran As New System.Security.Cryptography.RNGCryptoServiceProvider
                    Dim Bytes(3) As Byte
                    Ran.GetBytes(Bytes)
                    Resp = New Claves((BitConverter.ToInt32(Bytes, 0) And Integer.MaxValue).ToString, "")
                    Resp.ShowDialog()
                End If
            End If
        Catch ex As Exception

        Finally

        End Try

    End Sub


    ''' <summary>
    ''' Returns False instead of throwing when the write fails, and gives the error's message back
    ''' in ErrInfo.
    ''' </summary>
    Function SaveTextToFile( _
      ByVal strData As String, _
      ByVal FullPath As String, _
      Optional ByRef ErrInfo As String = "" _
       ) As Boolean
        Dim bAns As Boolean = False
        Dim objWriter As StreamWriter
        Try

            ' A StreamWriter built from just a path overwrites the file and writes UTF-8 without a
            ' byte order mark.
            objWriter = New StreamWriter(FullPath)
            objWriter.Write(strData)
            objWriter.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try
        Return bAns
    End Function

    Private Sub BarButtonItem18_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        ' Sends the technical document's rich text to a fixed destination path, using the tab
        ' caption as both title and footer text.
        Mandapdf(uicPliegoTecnicoRichTextBox.Rtf, uicXtraTabControl.SelectedTabPage.Text, uicXtraTabControl.SelectedTabPage.Text, "C:\Hola.pdf")

    End Sub

    ''funcion que ensambla las partes de un archivo rtf para llevar al pdf
    Sub Mandapdf(rtfText As String, PreviewTitle As String, FooterText As String, Destino As String)
        ' Cuts rtfText at every "\page", matched without regard to case, and gives each piece a
        ' fixed prolog. Each piece becomes its own RichTextBoxLink in a composite A4 link, with a
        ' page-break link only between the first and second pieces. Header, footer and margins are
        ' set on the composite before it is exported to Destino.
        Dim cab As String


        Dim PrintingSystem As New DevExpress.XtraPrinting.PrintingSystem()

        Dim composite As New DevExpress.XtraPrintingLinks.CompositeLink()
        composite.PaperKind = Printing.PaperKind.A4
        Dim i As Integer
        Dim NewpageLink As New DevExpress.XtraPrinting.Link()
        AddHandler NewpageLink.CreateDetailArea, AddressOf NewpageLink_CreateDetailArea

        ' Get a page separator.
        Const page_separator As String = "\page"


        ' Split the string.
        Dim pageTexts() As String = Split(rtfText, page_separator, -1, CompareMethod.Text)


        'inserto la negrita al comienzo de cada página
        For i = 1 To pageTexts.GetUpperBound(0)
            ' Every piece after the first opens with \b, so text after each break starts in bold.
            pageTexts(i) = "\b" & pageTexts(i)
        Next

        cab = rtfText.Substring(0, rtfText.IndexOf("}}") + 2)
        ' This fixed prolog carries the font table and a bold 14.5-point start (\fs29 counts
        ' half-points), which the later pieces lack on their own.
        cab = "{\rtf1\ansi\ansicpg1252\deff0\deflang3082{\fonttbl{\f0\fnil\fcharset0 Arial;}{\f3\fnil\fcharset0 Microsoft Sans Serif;}} \lang3082" _
                                & "\b\fs29\par "

        composite.PrintingSystem = PrintingSystem1
        composite.PrintingSystem = PrintingSystem


        Dim Link1 As New RichTextBoxLink()

        Link1.RichTextBox = New RichTextBox
        Link1.RichTextBox.SelectedRtf = cab & pageTexts(0)
        composite.Links.Add(Link1)
        ' NewpageLink's CreateDetailArea handler inserts a page break, and it is added once, after
        ' the first piece only.
        composite.Links.Add(NewpageLink)
        For i = 1 To pageTexts.GetUpperBound(0)

            Link1 = New RichTextBoxLink()
            Link1.RichTextBox = New RichTextBox
            Link1.RichTextBox.SelectedRtf = cab & pageTexts(i)
            composite.Links.Add(Link1)
        Next


        'Creamos el pie de página
        Dim footerArea As New DevExpress.XtraPrinting.PageFooterArea()
        ' Three footer cells: the footer setting on the left, an empty middle, and the page number
        ' on the right through the [Page #] field.
        footerArea.Content.Add(My.Settings.PieDePagina)
        footerArea.Content.Add("")
        footerArea.Content.Add("[Page #]")
        footerArea.LineAlignment = DevExpress.XtraPrinting.BrickAlignment.Center


        'Creamos la cabecera de página
        Dim headerArea As New DevExpress.XtraPrinting.PageHeaderArea()
        ' The header mirrors the footer: the header setting on the left, an empty middle, and the
        ' uppercased title on the right.
        headerArea.Content.Add(My.Settings.CabeceraImpresion)
        headerArea.Content.Add("")
        headerArea.Content.Add(PreviewTitle.ToUpper)
        headerArea.LineAlignment = DevExpress.XtraPrinting.BrickAlignment.Center

        Dim pageHeaderFooter As New DevExpress.XtraPrinting.PageHeaderFooter(headerArea, footerArea)
        'Asociamos la cabecera y pie al link
        composite.PageHeaderFooter = pageHeaderFooter


        'Vinculamos al PrintingSystem y puede tardar
        PrintingSystem.Links.Add(composite)
        ' The form's caption changes to the title and is not restored here.
        Me.Text = PreviewTitle

        ' Dividing by 2.54 and multiplying by 100 turns centimetres into the hundredths of an inch
        ' the margins use. For example, 2.5 gives 98.43, stored as 98.
        composite.Margins.Bottom = My.Settings.MargenInferior * 100 / 2.54
        composite.Margins.Left = My.Settings.MargenIzquierdo * 100 / 2.54
        composite.Margins.Right = My.Settings.MargenDerecho * 100 / 2.54
        composite.Margins.Top = My.Settings.MargenSuperior * 100 / 2.54
        'Comenzamos a generar
        PrintingSystem.Links(0).CreateDocument()

        'Exportamos el documento a pdf
        PrintingSystem.ExportToPdf(Destino)
        For Each enlace In composite.Links
            If TypeOf enlace Is RichTextBoxLink Then CType(enlace, RichTextBoxLink).RichTextBox.Dispose()
        Next
        PrintingSystem.Dispose()

    End Sub

    Public Sub NewpageLink_CreateDetailArea(sender As Object, e As DevExpress.XtraPrinting.CreateAreaEventArgs)
        ' The break goes at offset 0 of the area being built, so the next link starts on a new
        ' page.
        e.Graph.PrintingSystem.InsertPageBreak(0)
    End Sub

    ''' <summary>
    ''' Selecting tab 1 before reading uicPliegoTecnicoRichTextBox.Rtf ensures the box has content.
    ''' The tab caption then serves Mandapdf as both title and footer text.
    ''' </summary>
    Private Sub uicPct_Pdf_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicPct_Pdf.ItemClick
        'Forzamos la inicialización de los dos documentos
        uicXtraTabControl.SelectedTabPageIndex = 1
        uicPliegoTecnicoRichTextBox.Focus()
        Refresh()

        'Definimos el cuadro de diálogo para guardar el documento
        uicSaveFileDialog.Title = "Exportar el pliego de condiciones técnicas, puede tardar varios segundos..."
        uicSaveFileDialog.Filter = "Documento en formato PDF|*.pdf"
        uicSaveFileDialog.RestoreDirectory = True
        uicSaveFileDialog.AddExtension = True
        uicSaveFileDialog.OverwritePrompt = True
        uicSaveFileDialog.DefaultExt = "pdf"
        uicSaveFileDialog.FileName = "documento sin nombre"

        Cursor = Cursors.WaitCursor

        Try

            'Procesamos el diálogo
            If uicSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Generamos el pdf
                Cursor = Cursors.WaitCursor
                ' Mandapdf runs on the UI thread, so the form is unresponsive until the PDF is
                ' written.
                Mandapdf(uicPliegoTecnicoRichTextBox.Rtf, uicXtraTabControl.SelectedTabPage.Text, uicXtraTabControl.SelectedTabPage.Text, uicSaveFileDialog.FileName)
                Cursor = Cursors.Default

                'Procesamos el diálogo
                If XtraMessageBox.Show("¿Desea abrir el documento?", "Abrir documento", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    'arrancamos con el que corresponda
                    System.Diagnostics.Process.Start(uicSaveFileDialog.FileName)
                End If

            End If
        Catch a As Exception
            XtraMessageBox.Show(a.Message & vbNewLine & "Posiblemente tenga ya un documento de pliego abierto en Acrobat, ciérrelo y vuelva a intentar exportar.", "Error al abrir en Acrobat", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the technical export, but on tab 2 and the security rich text box, whose
    ''' visibility the security check box controls.
    ''' </summary>
    Private Sub uicPcs_Pdf_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uicPcs_Pdf.ItemClick
        'Forzamos la inicialización de los dos documentos
        uicXtraTabControl.SelectedTabPageIndex = 2
        uicPliegoSeguridadRichTextBox.Focus()
        Refresh()

        'Definimos el cuadro de diálogo para guardar el documento
        uicSaveFileDialog.Title = "Exportar el pliego de seguridad y salud, puede tardar varios segundos..."
        uicSaveFileDialog.Filter = "Documento en formato PDF|*.pdf"
        uicSaveFileDialog.RestoreDirectory = True
        uicSaveFileDialog.AddExtension = True
        uicSaveFileDialog.OverwritePrompt = True
        uicSaveFileDialog.DefaultExt = "pdf"
        uicSaveFileDialog.FileName = "documento sin nombre"

        Cursor = Cursors.WaitCursor

        Try

            'Procesamos el diálogo
            If uicSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Generamos el pdf
                Cursor = Cursors.WaitCursor
                Mandapdf(uicPliegoSeguridadRichTextBox.Rtf, uicXtraTabControl.SelectedTabPage.Text, uicXtraTabControl.SelectedTabPage.Text, uicSaveFileDialog.FileName)
                Cursor = Cursors.Default

                'Procesamos el diálogo
                If XtraMessageBox.Show("¿Desea abrir el documento?", "Abrir documento", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    'arrancamos con el que corresponda
                    System.Diagnostics.Process.Start(uicSaveFileDialog.FileName)
                End If

            End If
        Catch a As Exception
            XtraMessageBox.Show(a.Message & vbNewLine & "Posiblemente tenga ya un documento de pliego abierto en Acrobat, ciérrelo y vuelva a intentar exportar.", "Error al abrir en Acrobat", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
