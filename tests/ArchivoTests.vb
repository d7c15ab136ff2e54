''' <summary>
''' Exercises the main window's file commands (new, save, save as, open, BC3 import and the
''' unsaved-work question) and checks three things: the text written to .dpc files, the check state
''' of the chapter tree, and the project caption. Each test starts a window with Arrancar. It
''' registers the answer to every dialog before the click that opens it, because the click does not
''' return while a modal dialog is up; the timer in Responder answers it from inside that dialog's
''' message loop. Esperar then pumps events until the answer has run.
''' </summary>
Public Class ArchivoTests
    Private Const Guardar = "Guardar documento de pliego Galtedor"
    Private Const Abrir = "Abrir un documento de pliego Galtedor"
    Private Const SinGuardar = "Documento actual sin guardar"

    <Fact>
    Sub NuevoDejaElArbolYLosPliegosVacios()
        Using principal = Arrancar()
            ' Marcar clicks the state image as a user would, expanding D03 first because D03C is
            ' its child and is hidden while D03 is collapsed.
            Marcar(principal, "D03C")
            principal.uicXtraTabControl.SelectedTabPageIndex = 1
            ' Answering "No" discards the unsaved work, so no save dialog follows and the window
            ' is reset at once.
            Dim pregunta = Contestar(SinGuardar, "No")
            principal.uicNuevoButton.PerformClick()
            Esperar(pregunta)
            Assert.Equal(CheckState.Unchecked, Estado(principal, "D03C"))
            Assert.Equal("", principal.uicPliegoTecnicoRichTextBox.Text)
            Assert.Equal("", principal.uicPliegoSeguridadRichTextBox.Text)
            Assert.Equal("Proyecto actual: <nuevo>", principal.uicNombreProyecto.Caption)
        End Using
    End Sub

    <Fact>
    Sub GuardarPideRutaLaPrimeraVezYLuegoSobrescribe()
        ' Each Temporal call makes a new folder, so this path does not exist before the first
        ' save.
        Dim ruta = Temporal("obra.dpc")
        Using principal = Arrancar()
            Marcar(principal, "D03C", "RNT")
            Dim dialogo = ElegirArchivo(Guardar, ruta)
            ' No path is known yet, so Guardar opens the save dialog, answered by the
            ' ElegirArchivo registered above.
            principal.uicGuardarButton.PerformClick()
            Esperar(dialogo)
            ' The file holds five 0/1 flags and then the checked codes. Checking D03C also stored
            ' its parent D03. The open test below shows the flag order: second is
            ' uicProductosCheck, third uicEjecucionCheck, fourth uicVerificacionCheck.
            Assert.Equal("1;1;1;1;1;D03;D03C;RNT", File.ReadAllText(ruta))
            Assert.Equal("Proyecto actual: " & ruta, principal.uicNombreProyecto.Caption)
            principal.uicProductosCheck.Checked = False
            Marcar(principal, "RNT")
            ' The path is now remembered, so no dialog is registered and the file is overwritten.
            ' The second flag turns to 0, and RNT, unchecked by the second click, is gone.
            principal.uicGuardarButton.PerformClick()
            Assert.Equal("1;0;1;1;1;D03;D03C", File.ReadAllText(ruta))
        End Using
    End Sub

    <Fact>
    Sub SinNadaMarcadoSoloAvisa()
        Using principal = Arrancar()
            Dim textos As New List(Of String)
            ' This title differs from Guardar only in the case of "galtedor". Only this warning
            ' appears; nothing is written and the caption stays "<nuevo>".
            Dim aviso = Contestar("Guardar documento de pliego galtedor", "Aceptar", textos)
            principal.uicGuardarButton.PerformClick()
            Esperar(aviso)
            Assert.Equal("No ha seleccionado ningún elemento del árbol de capítulos.", textos(0))
            Assert.Equal("Proyecto actual: <nuevo>", principal.uicNombreProyecto.Caption)
        End Using
    End Sub

    <Fact>
    Sub GuardarComoPideSiempreLaRuta()
        Dim primera = Temporal("a.dpc"), segunda = Temporal("b.dpc")
        Using principal = Arrancar()
            Marcar(principal, "D07")
            Dim dialogo = ElegirArchivo(Guardar, primera)
            principal.uicGuardarComo.PerformClick()
            Esperar(dialogo)
            dialogo = ElegirArchivo(Guardar, segunda)
            ' Even with a path already known, GuardarComo asks again, and the caption follows the
            ' second file.
            principal.uicGuardarComo.PerformClick()
            Esperar(dialogo)
            ' Checking the parent D07 also stored its children D07K and D07L.
            Assert.Equal("1;1;1;1;1;D07;D07K;D07L", File.ReadAllText(segunda))
            Assert.Equal("Proyecto actual: " & segunda, principal.uicNombreProyecto.Caption)
        End Using
    End Sub

    <Fact>
    Sub AbrirRestauraCasillasYCapitulos()
        Dim ruta = Temporal("obra.dpc")
        ' Flags two and four are 0, so the product and verification boxes must come back
        ' unchecked.
        File.WriteAllText(ruta, "1;0;1;0;1;D03C;RNT")
        Using principal = Arrancar()
            principal.uicXtraTabControl.SelectedTabPageIndex = 1
            Dim dialogo = ElegirArchivo(Abrir, ruta)
            principal.uicAbrirButton.PerformClick()
            Esperar(dialogo)
            Assert.False(principal.uicProductosCheck.Checked)
            Assert.False(principal.uicVerificacionCheck.Checked)
            Assert.True(principal.uicEjecucionCheck.Checked)
            Assert.Equal(CheckState.Checked, Estado(principal, "D03C"))
            Assert.Equal(CheckState.Checked, Estado(principal, "RNT"))
            ' D03 is not listed in the file, so it stays unchecked even though its child D03C is
            ' checked.
            Assert.Equal(CheckState.Unchecked, Estado(principal, "D03"))
            Assert.Contains("Ejecucion de calefaccion (D03C).", principal.uicPliegoTecnicoRichTextBox.Text)
            ' With the products flag off, the D03C execution text appears but the product
            ' prescriptions text does not.
            Assert.DoesNotContain("Prescripciones sobre los productos de", principal.uicPliegoTecnicoRichTextBox.Text)
        End Using
    End Sub

    <Fact>
    Sub UnArchivoQueNoEsDpcDaError()
        Dim ruta = Temporal("otro.dpc")
        File.WriteAllText(ruta, "esto no es un proyecto")
        Using principal = Arrancar()
            Dim dialogo = ElegirArchivo(Abrir, ruta)
            ' The open dialog is answered by dialogo. Only the error box is waited for, since it
            ' can appear only after the dialog has closed.
            Dim errores = Contestar("Error cargando archivo dpc", "Aceptar")
            principal.uicAbrirButton.PerformClick()
            Esperar(errores)
        End Using
    End Sub

    ''' <summary>Imports a BC3 file of these records through Importar and its open dialog.</summary>
    Private Shared Sub Importar(principal As Principal, ParamArray registros As String())
        Dim ruta = Temporal("obra.bc3")
        ' WriteAllLines puts one BC3 record on each line.
        File.WriteAllLines(ruta, registros)
        Dim dialogo = ElegirArchivo("Importar un documento en formato BC3", ruta)
        principal.uicImportarButton.PerformClick()
        Esperar(dialogo)
    End Sub

    <Fact>
    Sub ImportarMarcaLosCapitulosDelBC3()
        Using principal = Arrancar()
            Importar(principal, "~V|SOFT|FIEBDC-3/2016|", "~C|D03H12|m2|Climatizadora|100|", "~C|D13A5|m2|Cubierta|10|",
                     "~C|D10X|m2|Enlucido|5|", "~C|D23B|u|Ventana|5|", "~C|D09I1|u|Otros|1|", "~C|E05|u|No D|1|")
            ' By prefix, D03H12 checks D03H and D03; D13A counts as D07K and D09I as DDDD.
            For Each codigo In {"D03H", "D03", "D07K", "D07", "DDDD"}
                Assert.Equal(CheckState.Checked, Estado(principal, codigo))
            Next
            ' RP gets no check from any of these records.
            Assert.Equal(CheckState.Unchecked, Estado(principal, "RP"))
        End Using
    End Sub

    <Fact>
    Sub ReglasEspecialesYAsociaciones()
        Using principal = Arrancar()
            Importar(principal, "~C|D03I7|u|Caldera|1|", "~C|D10X|m2|Enlucido|5|")
            ' D03I brings D03C, D03E and D03F, not D03G or D03J; D10 is associated to D35 in Arbol.csv.
            For Each codigo In {"D03I", "D03C", "D03E", "D03F", "D35"}
                Assert.Equal(CheckState.Checked, Estado(principal, codigo))
            Next
            Assert.Equal(CheckState.Unchecked, Estado(principal, "D03G"))
            Assert.Equal(CheckState.Unchecked, Estado(principal, "D03J"))
        End Using
        Using principal = Arrancar()
            Importar(principal, "~C|D03H1|u|Climatizadora|1|", "~C|D24A|u|Puerta|1|")
            ' D03H brings D03C, D03E, D03F, D03G and D03J; D22 to D25 bring D35.
            For Each codigo In {"D03C", "D03E", "D03F", "D03G", "D03J", "D35"}
                Assert.Equal(CheckState.Checked, Estado(principal, codigo))
            Next
            Assert.Equal(CheckState.Unchecked, Estado(principal, "D03I"))
        End Using
    End Sub

    <Fact>
    Sub LaPreguntaDeTrabajoSinGuardarEnEspanol()
        Dim ruta = Temporal("guardado.dpc")
        Using principal = Arrancar()
            Marcar(principal, "D22")
            ' Cancelar keeps the work.
            Dim textos As New List(Of String)
            ' textos receives the message first and then the button captions in order, which is
            ' the order asserted below.
            Dim pregunta = Contestar(SinGuardar, "Cancelar", textos)
            principal.uicNuevoButton.PerformClick()
            Esperar(pregunta)
            Assert.Equal({"No ha guardado el trabajo actual, ¿desea guardarlo ahora?", "Sí", "No", "Cancelar"}, textos)
            Assert.Equal(CheckState.Checked, Estado(principal, "D22"))
            ' Sí saves first, then goes on.
            pregunta = Contestar(SinGuardar, "Sí")
            ' Answering "Sí" leads into the save dialog. Waiting for that dialog is enough,
            ' because the question was answered before it opened.
            Dim dialogo = ElegirArchivo(Guardar, ruta)
            principal.uicNuevoButton.PerformClick()
            Esperar(dialogo)
            Assert.Equal("1;1;1;1;1;D22", File.ReadAllText(ruta))
            ' After saving, Nuevo went on and cleared the tree.
            Assert.Equal(CheckState.Unchecked, Estado(principal, "D22"))
            ' Closing with unsaved work: Cancelar keeps the window open.
            Marcar(principal, "D35")
            pregunta = Contestar(SinGuardar, "Cancelar")
            ' Salir asks the same question when there is unsaved work; "Cancelar" leaves the
            ' window visible.
            principal.uicSalirButton.PerformClick()
            Esperar(pregunta)
            Assert.True(principal.Visible)
        End Using
    End Sub
End Class
