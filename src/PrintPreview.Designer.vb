<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPreview
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub InitializeComponent()
        Me.uicVisor = New DevExpress.XtraPrinting.Control.PrintControl()
        Me.SuspendLayout()
        '
        'uicVisor
        '
        Me.uicVisor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uicVisor.Name = "uicVisor"
        '
        'PrintPreview
        '
        Me.ClientSize = New System.Drawing.Size(800, 700)
        Me.Controls.Add(Me.uicVisor)
        Me.Name = "PrintPreview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents uicVisor As DevExpress.XtraPrinting.Control.PrintControl
End Class
