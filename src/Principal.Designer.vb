Imports DevExpress.XtraEditors.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Principal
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

    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents uicArbolPanel As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel2_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents uicSeleccionPanel As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer1 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents uicDescripcionCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents uicSeguridadCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents uicVerificacionCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents uicProductosCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents uicEjecucionCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicDesmarcarApartados As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents uicMarcarApartados As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents uicNuevoButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicGuardarButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicImprimirButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicAbrirButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents panelContainer1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents uicSaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents uicXtraTabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents uicVisorXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents uicPliegoTecnicoXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents uicVisorRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents uicPliegoSeguridadXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents uicPliegoSeguridadRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents uicPliegoCTBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicPliegoSSBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicApartadoActivoBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicImportarButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicOpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem10 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem11 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicPliegoTecnicoRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents PrintingSystem1 As DevExpress.XtraPrinting.PrintingSystem
    Friend WithEvents uicSalirButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicPreferenciasButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uicImprimirCondicionesTecnicas As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicImprimirSeguridad As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem14 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uicPct_Rtf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicPss_Rtf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem3 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uicAcercaDe As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicNombreProyecto As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem9 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSubItem4 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem15 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem16 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem12 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem13 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem17 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem5 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uicGuardarComo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TreeListColumn2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarSubItem6 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uicPct_Pdf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uicPcs_Pdf As DevExpress.XtraBars.BarButtonItem

    Private _CambioElArbol As Boolean

    Private rutaDatos As String
    Private rutaConfig As String

End Class
