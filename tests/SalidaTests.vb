Imports UI.My

Public Class SalidaTests
    ''' <summary>
    ''' After each successful export the program asks, under this title, whether to open the
    ''' document. Answering "No" and waiting for that answer marks the export as finished.
    ''' </summary>
    Private Const AbrirDocumento = "Abrir documento"

    ''' <summary>Runs with these print preferences saved, then puts the defaults back.</summary>
    Private Shared Sub ConPreferencias(cabecera As String, pie As String, prueba As Action)
        ' The preferences are written to the settings before the window starts. Reset in Finally
        ' restores the defaults even when an assertion fails, so later tests start clean.
        MySettings.Default.CabeceraImpresion = cabecera
        MySettings.Default.PieDePagina = pie
        Try
            prueba()
        Finally
            MySettings.Default.Reset()
        End Try
    End Sub

    ''' <summary>
    ''' Registers the answers to the save dialog and the open question, clicks the export item, and
    ''' returns the fresh path once the open question has been answered.
    ''' </summary>
    Private Shared Function Exportar(principal As Principal, boton As DevExpress.XtraBars.BarItem, titulo As String, nombre As String) As String
        Dim ruta = Temporal(nombre)
        Dim dialogo = ElegirArchivo(titulo, ruta)
        Dim abrir = Contestar(AbrirDocumento, "No")
        boton.PerformClick()
        Esperar(abrir)
        Return ruta
    End Function

    Private Shared Function TextoPdf(ruta As String) As String
        ' With "-" as output, pdftotext writes the text to standard output. This needs pdftotext
        ' on the PATH; the whole output is read before the process is disposed.
        Dim info As New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & ruta & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using proceso = Diagnostics.Process.Start(info)
            Return proceso.StandardOutput.ReadToEnd()
        End Using
    End Function

    <Fact>
    Sub ExportarRtfCondicionesTecnicas()
        ConPreferencias("Edificación", "Pie", Sub()
            Using principal = Arrancar()
                Marcar(principal, "D03C")
                Dim rtf = File.ReadAllText(Exportar(principal, principal.uicPct_Rtf, "Exportar el pliego de condiciones técnicas", "ct.rtf"))
                ' Margins in twips, 567 a centimetre, after the font table; accents as \'xx escapes.
                Assert.Contains("}}\margl1134\margr1134\margb1134\margt1134", rtf)
                Assert.Contains("{\header\pard\tqr\tx9972\tqr\fs18Edificaci\'f3n \tab PLIEGO DE CONDICIONES TECNICAS\par\par\par}", rtf)
                ' The footer puts the preference text, then a tab and the \chpgn page-number
                ' field.
                Assert.Contains("{\footer \pard\tx9972\tqr \par\fs18 Pie \tab\chpgn \par}", rtf)
                Assert.Contains("Prescripciones sobre los productos de calefaccion (D03C).", rtf)
            End Using
        End Sub)
    End Sub

    <Fact>
    Sub SinCabeceraNiPieNoSeAnadenYSinCapitulosSoloAvisa()
        Using principal = Arrancar()
            ' With no chapter checked, export only shows this warning and no save dialog opens.
            Dim aviso = Contestar("Exportar documento", "Aceptar")
            principal.uicPct_Rtf.PerformClick()
            Esperar(aviso)
            Marcar(principal, "D22")
            Dim rtf = File.ReadAllText(Exportar(principal, principal.uicPct_Rtf, "Exportar el pliego de condiciones técnicas", "ct.rtf"))
            Assert.Contains("\margl1134", rtf)
            ' Default preferences have an empty header and footer, and then neither group is
            ' written; the margins still are.
            Assert.DoesNotContain("\header", rtf)
            Assert.DoesNotContain("\footer", rtf)
            ' A file held open elsewhere can't be written: the error shows, not the offer to open it.
            Dim ruta = Temporal("abierto.rtf")
            Dim abrir = Contestar(AbrirDocumento, "No")
            ' FileShare.None keeps the file locked for the rest of this block, so the export
            ' cannot write it.
            Using abierto = File.Open(ruta, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
                ElegirArchivo("Exportar el pliego de condiciones técnicas", ruta)
                ' The path already exists, so the replace prompt titled "Save" is confirmed.
                Contestar("Save", "OK")
                Dim fallo = Contestar("Error al abrir en Word", "Aceptar")
                principal.uicPct_Rtf.PerformClick()
                Esperar(fallo)
            End Using
            ' Once it is free, the same export writes it and offers to open it.
            ElegirArchivo("Exportar el pliego de condiciones técnicas", ruta)
            Contestar("Save", "OK")
            principal.uicPct_Rtf.PerformClick()
            ' abrir was registered before the locked attempt and is only satisfied now, after the
            ' free file was written.
            Esperar(abrir)
            Assert.Contains("\margl1134", File.ReadAllText(ruta))
        End Using
    End Sub

    <Fact>
    Sub ExportarRtfSeguridadYSalud()
        ConPreferencias("Obra", "", Sub()
            Using principal = Arrancar()
                Marcar(principal, "D03C", "SS")
                Dim rtf = File.ReadAllText(Exportar(principal, principal.uicPss_Rtf, "Exportar el pliego de seguridad y salud", "ss.rtf"))
                Assert.Contains("\margl1134\margr1134\margb1134\margt1134", rtf)
                Assert.Contains("{\header\pard\tqr\tx9972\tqr\fs18Obra \tab PLIEGO DE SEGURIDAD Y SALUD\par\par\par}", rtf)
                ' An empty footer preference leaves out the footer group while the header is still
                ' written.
                Assert.DoesNotContain("\footer", rtf)
                Assert.Contains("Seguridad y salud de calefaccion (D03C).", rtf)
                ' The safety document carries the D03C safety text but none of the technical
                ' prescriptions.
                Assert.DoesNotContain("Prescripciones sobre los productos de", rtf)
            End Using
        End Sub)
    End Sub

    <Fact>
    Sub ExportarPdfCondicionesTecnicas()
        ConPreferencias("Obra nueva", "Estudio", Sub()
            Using principal = Arrancar()
                Marcar(principal, "D03", "D07")
                Dim texto = TextoPdf(Exportar(principal, principal.uicPct_Pdf, "Exportar el pliego de condiciones técnicas, puede tardar varios segundos...", "ct.pdf"))
                ' -layout spreads sentences over columns and lines, so whitespace runs are
                ' collapsed before searching.
                Dim seguido = Text.RegularExpressions.Regex.Replace(texto, "\s+", " ")
                Assert.Contains("Prescripciones sobre los productos de calefaccion (D03C).", seguido)
                Assert.Contains("Verificaciones de cubiertas planas (D07K).", seguido)
                ' pdftotext separates pages with a form feed, ChrW(12); chunks that are only
                ' whitespace are dropped.
                Dim paginas = texto.Split(ChrW(12)).Where(Function(p) p.Trim().Length > 0).ToList()
                Assert.True(paginas.Count >= 2)
                For i = 0 To paginas.Count - 1
                    Assert.Matches("Obra nueva\s+PLIEGO DE CONDICIONES TÉCNICAS", paginas(i))
                    ' Each page ends with the footer text and its page number, so page index i
                    ' shows i + 1.
                    Assert.Matches("Estudio\s+" & (i + 1) & "\s*$", paginas(i))
                Next
                Assert.Equal("PLIEGO DE CONDICIONES TÉCNICAS", principal.Text.ToUpper())
            End Using
        End Sub)
    End Sub

    <Fact>
    Sub ExportarPdfSeguridadYSalud()
        Using principal = Arrancar()
            Marcar(principal, "D07K", "SS")
            Dim texto = TextoPdf(Exportar(principal, principal.uicPcs_Pdf, "Exportar el pliego de seguridad y salud, puede tardar varios segundos...", "ss.pdf"))
            Assert.Contains("Seguridad y salud de cubiertas planas (D07K).", Text.RegularExpressions.Regex.Replace(texto, "\s+", " "))
            Assert.Contains("PLIEGO DE SEGURIDAD Y SALUD", texto)
            Assert.DoesNotContain("Ejecucion de cubiertas", texto)
        End Using
    End Sub

    Private Shared Function Vista(principal As Principal, boton As DevExpress.XtraBars.BarItem) As String()
        Dim textos As String() = Nothing
        Dim vistaPrevia = Responder(Of PrintPreview)(Sub(f)
                                                         ' The preview form has a single ToolStrip. Its item
                                                         ' texts are kept, then the form title; the last
                                                         ' item, "Cerrar", closes the preview.
                                                         Dim barra = f.uicVisor.Controls.OfType(Of ToolStrip)().Single()
                                                         textos = barra.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).Concat({f.Text}).ToArray()
                                                         barra.Items.Cast(Of ToolStripItem)().Last().PerformClick()
                                                     End Sub)
        boton.PerformClick()
        Esperar(vistaPrevia)
        Return textos
    End Function

    <Fact>
    Sub ImprimirCondicionesTecnicasAbreLaVistaPrevia()
        Using principal = Arrancar()
            Marcar(principal, "D03", "D07")
            Dim textos = Vista(principal, principal.uicImprimirCondicionesTecnicas)
            ' Checking D03 and D07 fills two pages of technical conditions.
            Assert.Equal({"Imprimir", "Página anterior", "Página siguiente", "Página 1 de 2", "Cerrar", "Vista previa - Pliego de condiciones técnicas"}, textos)
        End Using
    End Sub

    <Fact>
    Sub ImprimirSeguridadAbreLaVistaPrevia()
        Using principal = Arrancar()
            Marcar(principal, "SS")
            Dim textos = Vista(principal, principal.uicImprimirSeguridad)
            ' Index 3 is the page counter and index 5 is the form title; a single page here.
            Assert.Equal("Página 1 de 1", textos(3))
            Assert.Equal("Vista previa - Pliego de seguridad y salud", textos(5))
        End Using
    End Sub

    <Fact>
    Sub PreferenciasAceptarGuardaYCancelarNo()
        Using principal = Arrancar()
            Dim leidos As String() = Nothing
            Dim preferencias = Responder(Of Preferencias)(Sub(f)
                                                              ' These values are read before any edit, so they
                                                              ' show the defaults: an empty header and a left
                                                              ' margin of "2.00".
                                                              leidos = {f.uidCabeceraImpresion.Text, f.uicMargenIzquierdo.Text}
                                                              f.uidCabeceraImpresion.Text = "Colegio"
                                                              f.uicPiePagina.Text = "Hoja"
                                                              f.uicMargenIzquierdo.Text = "3.5"
                                                              f.uicMargenSuperior.Text = "25"
                                                              Pulsar(f, "Aceptar")
                                                          End Sub)
            principal.uicPreferenciasButton.PerformClick()
            Esperar(preferencias)
            Assert.Equal({"", "2.00"}, leidos)
            Try
                ' A new start reads them back from the saved settings.
                MySettings.Default.Reload()
                Assert.Equal("Colegio", MySettings.Default.CabeceraImpresion)
                Assert.Equal("Hoja", MySettings.Default.PieDePagina)
                Assert.Equal(3.5, MySettings.Default.MargenIzquierdo)
                Assert.Equal(10, MySettings.Default.MargenSuperior)
                preferencias = Responder(Of Preferencias)(Sub(f)
                                                              f.uidCabeceraImpresion.Text = "Otra"
                                                              ' "Cancelar" discards the edit, so the saved header
                                                              ' is still "Colegio".
                                                              Pulsar(f, "Cancelar")
                                                          End Sub)
                principal.uicPreferenciasButton.PerformClick()
                Esperar(preferencias)
                MySettings.Default.Reload()
                Assert.Equal("Colegio", MySettings.Default.CabeceraImpresion)
                ' The next export uses them.
                Marcar(principal, "D22")
                Dim rtf = File.ReadAllText(Exportar(principal, principal.uicPct_Rtf, "Exportar el pliego de condiciones técnicas", "ct.rtf"))
                ' In twips, the 3.5 cm left margin is 3.5 × 567 = 1984.5, written 1984, and the 10
                ' cm top margin is 10 × 567 = 5670.
                Assert.Contains("\margl1984\margr1134\margb1134\margt5670", rtf)
                Assert.Contains("\fs18Colegio \tab", rtf)
            Finally
                MySettings.Default.Reset()
            End Try
        End Using
    End Sub

    <Fact>
    Sub DigitoControlDeUnaCuenta()
        Using principal As New Principal
            ' Only DigitoControl is called, so the window is never shown and no dialog needs
            ' answering.
            Assert.Equal("45", principal.DigitoControl("21000418450200051332"))
            ' A remainder of 1 gives 10, written 1; a remainder of 0 gives 11, written 0.
            Assert.Equal("10", principal.DigitoControl("00000040000000000000"))
            ' One nonzero digit among the first eight gives the first digit ("10"); one nonzero
            ' digit after the tenth place gives the second digit ("01").
            Assert.Equal("01", principal.DigitoControl("00000000000500000000"))
        End Using
    End Sub
End Class
