''' <summary>
''' Checks the main window just after startup: its tree, the first section shown in the viewer, and
''' the "&lt;nuevo&gt;" caption. It also checks that associated rows do not become nodes, that
''' children hang from their parent, that the key dialog rejects a bad key, and that the about box
''' opens. Dialogs are answered through Responder before the click that opens them.
''' </summary>
Public Class ArranqueTests
    <Fact>
    Sub LaVentanaCargaElArbolYMuestraElPrimerApartado()
        Using principal = Arrancar()
            Dim arbol = principal.TreeList1
            ' Nine root nodes, with D00 first, focused, and its text shown in uicVisorRichTextBox.
            Assert.Equal(9, arbol.Nodes.Count)
            Assert.Equal("D00", arbol.Nodes(0)("GaltedorBC3"))
            Assert.Same(arbol.Nodes(0), arbol.FocusedNode)
            Assert.StartsWith("Disposiciones generales", principal.uicVisorRichTextBox.Text.Trim())
            Assert.Equal("Proyecto actual: <nuevo>", principal.uicNombreProyecto.Caption)
        End Using
    End Sub

    <Fact>
    Sub LasFilasAsociadasNoSonNodosYLosHijosCuelganDeSuPadre()
        Using principal = Arrancar()
            Dim arbol = principal.TreeList1
            ' D10 is an associated row, so FindNodeByFieldValue finds no node for it.
            Assert.Null(arbol.FindNodeByFieldValue("GaltedorBC3", "D10"))
            Dim d03h = arbol.FindNodeByFieldValue("GaltedorBC3", "D03H")
            Assert.Equal("D03", d03h.ParentNode("GaltedorBC3"))
            Assert.Equal(1, d03h.Level)
            ' D03H sits at level 1 under D03, right after its sibling D03G.
            Assert.Equal("D03G", d03h.PrevNode("GaltedorBC3"))
        End Using
    End Sub

    <Fact>
    Sub LaClaveSeRechazaYNoSeGuarda()
        Using claves As New Claves("123456", "")
            claves.Show()
            claves.uicClave.Text = "ABCD-1234"
            Dim mensaje As String = Nothing
            ' The rejection message box is found by its title "Clave"; its label text is kept and
            ' its single button closed.
            Dim aviso = Responder(Of Form)(Sub(f)
                                               mensaje = f.Controls.OfType(Of Label)().First().Text
                                               Botones(f).Single().PerformClick()
                                           End Sub, "Clave")
            Pulsar(claves, "Aceptar")
            Esperar(aviso)
            Assert.Equal("La clave introducida no es válida.", mensaje)
            ' The rejected key is not written to ClaveC, and the Claves form stays open for
            ' another try.
            Assert.Equal("", Global.UI.My.MySettings.Default.ClaveC)
            Assert.True(claves.Visible)
        End Using
    End Sub

    <Fact>
    Sub AcercaDeAbreElDialogo()
        Using principal = Arrancar()
            ' The about box is a Splash form, closed with its Aceptar button.
            Dim acerca = Responder(Of Splash)(Sub(f) Pulsar(f, "Aceptar"))
            principal.uicAcercaDe.PerformClick()
            Esperar(acerca)
        End Using
    End Sub
End Class
