''' <summary>Drives the program as a user does: answers its modal dialogs and waits for them.</summary>
Module Ayuda
    ''' <summary>Once a form of type T (with this title, if given) opens, runs the answer on it, from a timer, so modal dialogs are answered too.</summary>
    Function Responder(Of T As Form)(respuesta As Action(Of T), Optional titulo As String = Nothing) As Func(Of Boolean)
        Dim hecho = False
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   Dim abierto = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (titulo Is Nothing OrElse f.Text = titulo))
                                   If abierto Is Nothing Then Return
                                   reloj.Stop()
                                   respuesta(abierto)
                                   hecho = True
                               End Sub
        reloj.Start()
        Return Function() hecho
    End Function

    ''' <summary>Answers the open or save file dialog with this title: types the path and confirms.</summary>
    Function ElegirArchivo(titulo As String, ruta As String) As Func(Of Boolean)
        Return Responder(Of Form)(Sub(f)
                                      f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = ruta
                                      Botones(f).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                                  End Sub, titulo)
    End Function

    ''' <summary>Answers the message box with this title by the button with this caption, and keeps its text.</summary>
    Function Contestar(titulo As String, boton As String, Optional textos As List(Of String) = Nothing) As Func(Of Boolean)
        Return Responder(Of Form)(Sub(f)
                                      textos?.Add(f.Controls.OfType(Of Label)().First().Text)
                                      textos?.AddRange(Botones(f).Select(Function(b) b.Text))
                                      Pulsar(f, boton)
                                  End Sub, titulo)
    End Function

    ''' <summary>Clicks the button with this caption in the form.</summary>
    Sub Pulsar(formulario As Control, texto As String)
        Botones(formulario).First(Function(b) b.Text = texto).PerformClick()
    End Sub

    Function Botones(c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(h) Botones(h)))
    End Function

    ''' <summary>A left click at this point, through the control's own mouse handling.</summary>
    Sub Clic(c As Control, punto As Drawing.Point)
        Invocar(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, punto.X, punto.Y, 0))
    End Sub

    Sub Tecla(c As Control, tecla As Keys)
        Invocar(c, "OnKeyDown", New KeyEventArgs(tecla))
    End Sub

    Private Sub Invocar(c As Control, metodo As String, e As EventArgs)
        c.GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Where the tree shows this part (state image, expand button) of this node.</summary>
    Function Punto(arbol As DevExpress.XtraTreeList.TreeList, codigo As String, parte As DevExpress.XtraTreeList.HitInfoType) As Drawing.Point
        Dim nodo = arbol.FindNodeByFieldValue("GaltedorBC3", codigo)
        For y = 1 To arbol.Height Step 3
            For x = 1 To 80
                Dim hit = arbol.CalcHitInfo(New Drawing.Point(x, y))
                If hit.Node Is nodo AndAlso hit.HitInfoType = parte Then Return New Drawing.Point(x, y)
            Next
        Next
        Throw New InvalidOperationException(codigo & " is not shown")
    End Function

    Function Nodo(principal As Principal, codigo As String) As DevExpress.XtraTreeList.Nodes.TreeListNode
        Return principal.TreeList1.FindNodeByFieldValue("GaltedorBC3", codigo)
    End Function

    ''' <summary>Checks chapters as a user does: a click on the state image, expanding the parent first where needed.</summary>
    Sub Marcar(principal As Principal, ParamArray codigos As String())
        For Each codigo In codigos
            Dim padre = Nodo(principal, codigo).ParentNode
            If padre IsNot Nothing AndAlso Not padre.Expanded Then Clic(principal.TreeList1, Punto(principal.TreeList1, padre("GaltedorBC3"), DevExpress.XtraTreeList.HitInfoType.Button))
            Clic(principal.TreeList1, Punto(principal.TreeList1, codigo, DevExpress.XtraTreeList.HitInfoType.StateImage))
        Next
    End Sub

    Function Estado(principal As Principal, codigo As String) As CheckState
        Return CType(If(Nodo(principal, codigo).Tag, 0), CheckState)
    End Function

    Function Temporal(nombre As String) As String
        Dim carpeta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(carpeta)
        Return Path.Combine(carpeta, nombre)
    End Function

    Sub Esperar(condicion As Func(Of Boolean))
        Dim limite = DateTime.Now.AddSeconds(20)
        While Not condicion() AndAlso DateTime.Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Assert.True(condicion(), "timed out")
    End Sub

    ''' <summary>Starts the main window as the program does; the key dialog that opens first is cancelled.</summary>
    Function Arrancar() As Principal
        Dim claves = Responder(Of Claves)(Sub(f) Pulsar(f, "Cancelar"))
        Dim principal As New Principal
        principal.Show()
        Esperar(claves)
        Return principal
    End Function
End Module
