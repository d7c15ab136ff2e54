''' <summary>
''' Licence key dialog: shows the request code and asks for the key. No key algorithm exists in the
''' sources, so every key is refused and My.Settings.ClaveC stays empty; the start goes on once the
''' dialog closes.
''' </summary>
Public Class Claves

    Public Sub New(ByVal codigo As String, ByVal clave As String)
        InitializeComponent()
        uicCodigo.Text = codigo
        uicClave.Text = clave
    End Sub

    Private Sub uicAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uicAceptar.Click
        DevExpress.XtraEditors.XtraMessageBox.Show("La clave introducida no es válida.", "Clave", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub uicCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uicCancelar.Click
        Me.Close()
    End Sub
End Class
