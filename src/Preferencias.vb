''' <summary>
''' Edits the print header, footer and four page margins kept in application settings: loading fills
''' the boxes from the saved values, Accept writes them back and saves, and Cancel closes without
''' changing settings.
''' </summary>
Public Class Preferencias

    Private Sub Preferencias_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        uidCabeceraImpresion.Text = My.Settings.CabeceraImpresion
        uicPiePagina.Text = My.Settings.PieDePagina
        uicMargenDerecho.Text = My.Settings.MargenDerecho
        uicMargenInferior.Text = My.Settings.MargenInferior
        uicMargenIzquierdo.Text = My.Settings.MargenIzquierdo
        uicMargenSuperior.Text = My.Settings.MargenSuperior
    End Sub

    Private Sub uicAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uicAceptar.Click
        My.Settings.CabeceraImpresion = uidCabeceraImpresion.Text
        My.Settings.PieDePagina = uicPiePagina.Text
        ' CDbl parses by the current culture, and text that isn't a number throws here, after the
        ' header and footer were assigned but before Save.
        My.Settings.MargenDerecho = CDbl(uicMargenDerecho.Text)
        My.Settings.MargenInferior = CDbl(uicMargenInferior.Text)
        My.Settings.MargenIzquierdo = CDbl(uicMargenIzquierdo.Text)
        My.Settings.MargenSuperior = CDbl(uicMargenSuperior.Text)
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub uicCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uicCancelar.Click
        Me.Close()
    End Sub
End Class
