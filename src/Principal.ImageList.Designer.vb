Partial Class Principal
    Inherits DevExpress.XtraEditors.XtraForm

    Private WithEvents imageList1 As System.Windows.Forms.ImageList

End Class
