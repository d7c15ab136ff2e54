<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Preferencias
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uicAceptar = New DevExpress.XtraEditors.SimpleButton()
        Me.uicCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.uidCabeceraImpresion = New DevExpress.XtraEditors.TextEdit()
        Me.uicPiePagina = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.uicMargenIzquierdo = New DevExpress.XtraEditors.SpinEdit()
        Me.uicMargenDerecho = New DevExpress.XtraEditors.SpinEdit()
        Me.uicMargenSuperior = New DevExpress.XtraEditors.SpinEdit()
        Me.uicMargenInferior = New DevExpress.XtraEditors.SpinEdit()
        CType(Me.uidCabeceraImpresion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uicPiePagina.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.uicMargenIzquierdo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uicMargenDerecho.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uicMargenSuperior.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uicMargenInferior.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uicAceptar
        '
        Me.uicAceptar.Location = New System.Drawing.Point(560, 238)
        Me.uicAceptar.Name = "uicAceptar"
        Me.uicAceptar.Size = New System.Drawing.Size(75, 23)
        Me.uicAceptar.TabIndex = 0
        Me.uicAceptar.Text = "Aceptar"
        '
        'uicCancelar
        '
        Me.uicCancelar.Location = New System.Drawing.Point(479, 238)
        Me.uicCancelar.Name = "uicCancelar"
        Me.uicCancelar.Size = New System.Drawing.Size(75, 23)
        Me.uicCancelar.TabIndex = 1
        Me.uicCancelar.Text = "Cancelar"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(37, 28)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Encabezado"
        '
        'uidCabeceraImpresion
        '
        Me.uidCabeceraImpresion.Location = New System.Drawing.Point(101, 25)
        Me.uidCabeceraImpresion.Name = "uidCabeceraImpresion"
        Me.uidCabeceraImpresion.Size = New System.Drawing.Size(534, 20)
        Me.uidCabeceraImpresion.TabIndex = 3
        '
        'uicPiePagina
        '
        Me.uicPiePagina.Location = New System.Drawing.Point(101, 51)
        Me.uicPiePagina.Name = "uicPiePagina"
        Me.uicPiePagina.Size = New System.Drawing.Size(534, 20)
        Me.uicPiePagina.TabIndex = 5
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(31, 54)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(64, 13)
        Me.LabelControl2.TabIndex = 4
        Me.LabelControl2.Text = "Pie de página"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(268, 37)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(40, 13)
        Me.LabelControl3.TabIndex = 6
        Me.LabelControl3.Text = "Superior"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(149, 37)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(40, 13)
        Me.LabelControl5.TabIndex = 8
        Me.LabelControl5.Text = "Derecho"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(18, 37)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl6.TabIndex = 9
        Me.LabelControl6.Text = "Izquierdo"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(393, 37)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(36, 13)
        Me.LabelControl7.TabIndex = 10
        Me.LabelControl7.Text = "Inferior"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.uicMargenInferior)
        Me.GroupControl1.Controls.Add(Me.uicMargenSuperior)
        Me.GroupControl1.Controls.Add(Me.uicMargenDerecho)
        Me.GroupControl1.Controls.Add(Me.uicMargenIzquierdo)
        Me.GroupControl1.Controls.Add(Me.LabelControl7)
        Me.GroupControl1.Controls.Add(Me.LabelControl6)
        Me.GroupControl1.Controls.Add(Me.LabelControl3)
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Location = New System.Drawing.Point(101, 106)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(534, 74)
        Me.GroupControl1.TabIndex = 11
        Me.GroupControl1.Text = "Márgenes (cm)"
        '
        'uicMargenIzquierdo
        '
        Me.uicMargenIzquierdo.EditValue = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.uicMargenIzquierdo.Location = New System.Drawing.Point(69, 34)
        Me.uicMargenIzquierdo.Name = "uicMargenIzquierdo"
        Me.uicMargenIzquierdo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uicMargenIzquierdo.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.uicMargenIzquierdo.Properties.Mask.EditMask = "n2"
        Me.uicMargenIzquierdo.Properties.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.uicMargenIzquierdo.Properties.MinValue = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.uicMargenIzquierdo.Size = New System.Drawing.Size(58, 20)
        Me.uicMargenIzquierdo.TabIndex = 11
        '
        'uicMargenDerecho
        '
        Me.uicMargenDerecho.EditValue = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.uicMargenDerecho.Location = New System.Drawing.Point(195, 34)
        Me.uicMargenDerecho.Name = "uicMargenDerecho"
        Me.uicMargenDerecho.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uicMargenDerecho.Properties.Mask.EditMask = "n2"
        Me.uicMargenDerecho.Properties.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.uicMargenDerecho.Properties.MinValue = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.uicMargenDerecho.Size = New System.Drawing.Size(58, 20)
        Me.uicMargenDerecho.TabIndex = 12
        '
        'uicMargenSuperior
        '
        Me.uicMargenSuperior.EditValue = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.uicMargenSuperior.Location = New System.Drawing.Point(314, 34)
        Me.uicMargenSuperior.Name = "uicMargenSuperior"
        Me.uicMargenSuperior.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uicMargenSuperior.Properties.Mask.EditMask = "n2"
        Me.uicMargenSuperior.Properties.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.uicMargenSuperior.Properties.MinValue = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.uicMargenSuperior.Size = New System.Drawing.Size(58, 20)
        Me.uicMargenSuperior.TabIndex = 13
        '
        'uicMargenInferior
        '
        Me.uicMargenInferior.EditValue = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.uicMargenInferior.Location = New System.Drawing.Point(435, 34)
        Me.uicMargenInferior.Name = "uicMargenInferior"
        Me.uicMargenInferior.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uicMargenInferior.Properties.Mask.EditMask = "n2"
        Me.uicMargenInferior.Properties.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.uicMargenInferior.Properties.MinValue = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.uicMargenInferior.Size = New System.Drawing.Size(58, 20)
        Me.uicMargenInferior.TabIndex = 14
        '
        'Preferencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(647, 273)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.uicPiePagina)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.uidCabeceraImpresion)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.uicCancelar)
        Me.Controls.Add(Me.uicAceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Preferencias"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferencias"
        CType(Me.uidCabeceraImpresion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uicPiePagina.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.uicMargenIzquierdo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uicMargenDerecho.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uicMargenSuperior.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uicMargenInferior.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uicAceptar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents uicCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents uidCabeceraImpresion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents uicPiePagina As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents uicMargenIzquierdo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents uicMargenInferior As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents uicMargenSuperior As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents uicMargenDerecho As DevExpress.XtraEditors.SpinEdit
End Class
