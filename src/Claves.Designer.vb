<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Claves
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub InitializeComponent()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.uicCodigo = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.uicClave = New DevExpress.XtraEditors.TextEdit()
        Me.uicAceptar = New DevExpress.XtraEditors.SimpleButton()
        Me.uicCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 15)
        Me.LabelControl1.Size = New System.Drawing.Size(110, 13)
        Me.LabelControl1.Text = "Código de solicitud"
        '
        'uicCodigo
        '
        Me.uicCodigo.Location = New System.Drawing.Point(128, 12)
        Me.uicCodigo.Name = "uicCodigo"
        Me.uicCodigo.ReadOnly = True
        Me.uicCodigo.Size = New System.Drawing.Size(220, 20)
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(12, 41)
        Me.LabelControl2.Size = New System.Drawing.Size(110, 13)
        Me.LabelControl2.Text = "Clave"
        '
        'uicClave
        '
        Me.uicClave.Location = New System.Drawing.Point(128, 38)
        Me.uicClave.Name = "uicClave"
        Me.uicClave.Size = New System.Drawing.Size(220, 20)
        '
        'uicAceptar
        '
        Me.uicAceptar.Location = New System.Drawing.Point(273, 72)
        Me.uicAceptar.Name = "uicAceptar"
        Me.uicAceptar.Size = New System.Drawing.Size(75, 23)
        Me.uicAceptar.Text = "Aceptar"
        '
        'uicCancelar
        '
        Me.uicCancelar.Location = New System.Drawing.Point(192, 72)
        Me.uicCancelar.Name = "uicCancelar"
        Me.uicCancelar.Size = New System.Drawing.Size(75, 23)
        Me.uicCancelar.Text = "Cancelar"
        '
        'Claves
        '
        Me.AcceptButton = Me.uicAceptar
        Me.CancelButton = Me.uicCancelar
        Me.ClientSize = New System.Drawing.Size(360, 107)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.uicCodigo)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.uicClave)
        Me.Controls.Add(Me.uicAceptar)
        Me.Controls.Add(Me.uicCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Claves"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Clave de activación"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents uicCodigo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents uicClave As DevExpress.XtraEditors.TextEdit
    Friend WithEvents uicAceptar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents uicCancelar As DevExpress.XtraEditors.SimpleButton
End Class
