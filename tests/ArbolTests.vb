Imports DevExpress.XtraTreeList

''' <summary>
''' Each test starts the main form through Arrancar, disposes of it with Using, and drives it as a
''' user would: marking and focusing nodes, toggling the check boxes and switching tabs, then
''' reading the viewer and the two pliego RichTextBoxes. Together the tests fix the tree's check
''' rules, with state image 0 for unchecked, 1 for checked and 2 for a parent whose children differ.
''' They also fix which parts reach the viewer and each pliego, the numbering of the index and the
''' chapters, and the saving of the panel height. Tests that hide a data file rename it and put it
''' back in Finally, so later tests still find it.
''' </summary>
Public Class ArbolTests
    <Fact>
    Sub ClicEnLaImagenMarcaElCapituloYSusHijos()
        Using principal = Arrancar()
            ' Marking the chapter D03 alone is expected to carry the checked state down to D03C
            ' and D03J, while the untouched D07 keeps image 0.
            Marcar(principal, "D03")
            For Each codigo In {"D03", "D03C", "D03J"}
                Assert.Equal(CheckState.Checked, CType(Nodo(principal, codigo).Tag, CheckState))
                Assert.Equal(1, Nodo(principal, codigo).StateImageIndex)
            Next
            Assert.Equal(0, Nodo(principal, "D07").StateImageIndex)
        End Using
    End Sub

    <Fact>
    Sub ElPadreQuedaIndeterminadoMientrasUnHijoDifiere()
        Using principal = Arrancar()
            ' Marcar toggles: D03C is checked by the mark on D03 and then unchecked by its own
            ' mark, so D03 shows image 2 until D03C is marked once more and all children agree.
            Marcar(principal, "D03", "D03C")
            Assert.Equal(CheckState.Unchecked, CType(Nodo(principal, "D03C").Tag, CheckState))
            Assert.Equal(2, Nodo(principal, "D03").StateImageIndex)
            Marcar(principal, "D03C")
            Assert.Equal(1, Nodo(principal, "D03").StateImageIndex)
            ' Space on the focused node toggles it as a click does; an indeterminate parent becomes checked.
            Marcar(principal, "D07K")
            principal.TreeList1.FocusedNode = Nodo(principal, "D07K")
            Tecla(principal.TreeList1, Keys.Space)
            Assert.Equal(0, Nodo(principal, "D07").StateImageIndex)
            ' Marking D07K again, then unmarking D03C, leaves D03 indeterminate just before it is
            ' marked, so the last assert checks that the mark checks every child again.
            Marcar(principal, "D07K")
            Marcar(principal, "D03C")
            Marcar(principal, "D03")
            Assert.Equal(CheckState.Checked, CType(Nodo(principal, "D03C").Tag, CheckState))
        End Using
    End Sub

    <Fact>
    Sub ElApartadoActivoMuestraTituloYPartesMarcadas()
        Using principal = Arrancar()
            principal.TreeList1.FocusedNode = Nodo(principal, "D03C")
            Dim texto = principal.uicVisorRichTextBox.Text
            Assert.Contains("Calefaccion", texto)
            Assert.Contains("Prescripciones sobre los productos de calefaccion (D03C).", texto)
            Assert.Contains("Seguridad y salud de calefaccion (D03C).", texto)
            ' Within the viewer, the description part must come before the productos part, and the
            ' verificaciones part before the seguridad part.
            Assert.True(texto.IndexOf("Descripcion de") < texto.IndexOf("Prescripciones") AndAlso texto.IndexOf("Verificaciones") < texto.IndexOf("Seguridad"))
        End Using
    End Sub

    <Fact>
    Sub D00RNTySSMuestranSuParteAunqueSuCasillaEsteDesmarcada()
        Using principal = Arrancar()
            ' With both boxes cleared, RNT and SS still show their own parts, while D07K loses the
            ' description and seguridad parts and keeps its ejecucion part.
            principal.uicDescripcionCheck.Checked = False
            principal.uicSeguridadCheck.Checked = False
            principal.TreeList1.FocusedNode = Nodo(principal, "RNT")
            Assert.Contains("Normativa de aplicacion.", principal.uicVisorRichTextBox.Text)
            principal.TreeList1.FocusedNode = Nodo(principal, "SS")
            Assert.Contains("Estudio basico de seguridad y salud.", principal.uicVisorRichTextBox.Text)
            principal.TreeList1.FocusedNode = Nodo(principal, "D07K")
            Assert.DoesNotContain("Descripcion de", principal.uicVisorRichTextBox.Text)
            Assert.DoesNotContain("Seguridad y salud de", principal.uicVisorRichTextBox.Text)
            Assert.Contains("Ejecucion de cubiertas planas (D07K).", principal.uicVisorRichTextBox.Text)
            ' A missing part file is skipped: the title alone shows.
            Dim parte = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Datos", "Normativa.rtf")
            ' The move and the Finally below pair up, so Normativa.rtf is back in Datos even when
            ' an assert fails.
            File.Move(parte, parte & ".aparte")
            Try
                principal.TreeList1.FocusedNode = Nodo(principal, "RNT")
                ' Trim drops the whitespace around the text, so the comparison is with the title
                ' alone.
                Assert.Equal("Normativa de aplicacion", principal.uicVisorRichTextBox.Text.Trim())
            Finally
                File.Move(parte & ".aparte", parte)
            End Try
        End Using
    End Sub

    <Fact>
    Sub LasCasillasRedibujanYSeguridadOcultaSuPestanaYMenus()
        Using principal = Arrancar()
            principal.TreeList1.FocusedNode = Nodo(principal, "D03C")
            ' Unchecking a box is expected to redraw the viewer for the focused node at once, with
            ' no new focus change.
            principal.uicProductosCheck.Checked = False
            Assert.DoesNotContain("Prescripciones sobre los productos", principal.uicVisorRichTextBox.Text)
            principal.uicSeguridadCheck.Checked = False
            Assert.DoesNotContain("Seguridad y salud de", principal.uicVisorRichTextBox.Text)
            Assert.False(principal.uicPliegoSeguridadXtraTabPage.PageVisible)
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, principal.uicImprimirSeguridad.Visibility)
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, principal.uicPss_Rtf.Visibility)
            principal.uicSeguridadCheck.Checked = True
            Assert.True(principal.uicPliegoSeguridadXtraTabPage.PageVisible)
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, principal.uicPss_Rtf.Visibility)
            ' The change is unsaved work: closing asks for it.
            Dim pregunta = Responder(Of Form)(Sub(f) Pulsar(f, "No"), "Documento actual sin guardar")
            principal.Close()
            Esperar(pregunta)
        End Using
    End Sub

    ''' <summary>
    ''' Marks the given codes, then selects index 1 of TabPages, hidden pages counted, and returns
    ''' the technical text first and the seguridad text second.
    ''' </summary>
    Private Shared Function Pliegos(principal As Principal, ParamArray codigos As String()) As String()
        Marcar(principal, codigos)
        principal.uicXtraTabControl.SelectedTabPageIndex = 1
        Return {principal.uicPliegoTecnicoRichTextBox.Text, principal.uicPliegoSeguridadRichTextBox.Text}
    End Function

    <Fact>
    Sub LaPestanaGeneraLosDosPliegos()
        Using principal = Arrancar()
            Dim pliego = Pliegos(principal, "D00", "D03C", "RNT", "SS")
            Assert.StartsWith("ÍNDICE", pliego(0))
            Assert.Contains("Prescripciones sobre los productos de calefaccion (D03C).", pliego(0))
            Assert.Contains("Seguridad y salud de calefaccion (D03C).", pliego(1))
            Assert.Contains("Disposiciones generales.", pliego(0))
            ' The description heading is expected at the start of a line, right after a line feed.
            Assert.Contains(vbLf & "Descripción", pliego(0))
        End Using
    End Sub

    <Fact>
    Sub IndiceYCapitulosNumerados()
        Using principal = Arrancar()
            Dim texto = Pliegos(principal, "D03C", "D03E", "D07K")(0)
            ' The index: level 0 after three spaces, each deeper level eight spaces more.
            Dim indice = texto.Substring(0, texto.IndexOf(vbLf & vbLf))
            Assert.Contains("   1 - Instalaciones", indice)
            ' A level 1 line starts after 3 + 8 = 11 spaces; Contains with eight spaces still
            ' matches it, since those eight spaces are the tail of the eleven.
            Assert.Contains("        1.1 - Calefaccion", indice)
            Assert.Contains("        1.2 - Electricidad", indice)
            Assert.Contains("   2 - Cubiertas", indice)
            ' The chapters, each number on a line of its own.
            Dim lineas = texto.Split(CChar(vbLf))
            Assert.Contains("1 - Instalaciones", lineas)
            Assert.Contains("1.2 - Electricidad", lineas)
            Assert.Contains("2.1 - Cubiertas planas", lineas)
            ' A chapter whose first child is left out numbers its next one from 1 again.
            Marcar(principal, "D07K", "D07L")
            ' Selecting the page that is already selected raises no SelectedPageChanged in the tab
            ' control, so the test goes to page 0 first to get the pliegos built again.
            principal.uicXtraTabControl.SelectedTabPageIndex = 0
            principal.uicXtraTabControl.SelectedTabPageIndex = 1
            Assert.Contains("2.1 - Cubiertas inclinadas", principal.uicPliegoTecnicoRichTextBox.Text.Split(CChar(vbLf)))
        End Using
    End Sub

    <Fact>
    Sub DvaAAmbosRSoloAlTecnicoYSSoloAlDeSeguridad()
        Using principal = Arrancar()
            ' The expectations below are: a D chapter reaches both pliegos, RNT only the technical
            ' one and SS only the seguridad one, and each pliego gets only its own part of D07K.
            Dim pliego = Pliegos(principal, "D07K", "RNT", "SS")
            Assert.Contains("Cubiertas planas", pliego(0))
            Assert.Contains("Cubiertas planas", pliego(1))
            Assert.Contains("Normativa de aplicacion", pliego(0))
            Assert.DoesNotContain("Normativa de aplicacion", pliego(1))
            Assert.Contains("Estudio basico de seguridad y salud", pliego(1))
            Assert.DoesNotContain("Estudio basico de seguridad y salud", pliego(0))
            Assert.DoesNotContain("Seguridad y salud de cubiertas", pliego(0))
            Assert.DoesNotContain("Ejecucion de cubiertas", pliego(1))
        End Using
    End Sub

    <Fact>
    Sub UnaParteQueFaltaAvisaYElRestoEntra()
        ' The file is moved before Arrancar, so the form starts without D03C-PR.rtf in Datos.
        Dim parte = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Datos", "D03C-PR.rtf")
        File.Move(parte, parte & ".aparte")
        Try
            Using principal = Arrancar()
                Dim aviso As String = Nothing
                ' The handler is set up before Pliegos, because the "Atención" warning appears
                ' while the pliego is being built; it keeps the label text for the assert below.
                Dim respuesta = Responder(Of Form)(Sub(f)
                                                       aviso = f.Controls.OfType(Of Label)().First().Text
                                                       Pulsar(f, "Aceptar")
                                                   End Sub, "Atención")
                Dim pliego = Pliegos(principal, "D03C")
                Esperar(respuesta)
                Assert.Equal("No se encuentra el archivo D03C-PR.rtf", aviso)
                Assert.DoesNotContain("Prescripciones sobre los productos", pliego(0))
                Assert.Contains("Ejecucion de calefaccion (D03C).", pliego(0))
                Assert.Contains("Seguridad y salud de calefaccion (D03C).", pliego(1))
            End Using
        Finally
            File.Move(parte & ".aparte", parte)
        End Try
    End Sub

    <Fact>
    Sub ElTamanoDeLosPanelesSeGuardaAlCerrarYSeRecupera()
        ' The layout file lives in ApplicationData and is deleted in Finally, so the next run
        ' starts again from the default height.
        Dim disposicion = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LayoutPliegos.xml")
        Try
            Using principal = Arrancar()
                ' The default height is checked only once the form is maximized.
                Esperar(Function() principal.WindowState = FormWindowState.Maximized)
                ' The expected height is a third of the working-area height, times 1.75: for a
                ' height of 1040, 1040 \ 3 = 346, and 346 * 1.75 = 605.5, which CInt rounds to the
                ' even 606.
                Assert.Equal(CInt((Screen.PrimaryScreen.WorkingArea.Height \ 3) * 1.75), principal.uicArbolPanel.Height)
                principal.uicArbolPanel.Height = 321
                ' Close is expected to save the changed height, and the second Arrancar to read it
                ' back as 321.
                principal.Close()
            End Using
            Using principal = Arrancar()
                Assert.Equal(321, principal.uicArbolPanel.Height)
            End Using
        Finally
            File.Delete(disposicion)
        End Try
    End Sub
End Class
