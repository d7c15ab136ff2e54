Partial Class Principal
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principal))
        Dim SuperToolTip13 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim TitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim TitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim TitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim TitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim TitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim TitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim TitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim TitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarSubItem5 = New DevExpress.XtraBars.BarSubItem()
        Me.uicNuevoButton = New DevExpress.XtraBars.BarButtonItem()
        Me.uicAbrirButton = New DevExpress.XtraBars.BarButtonItem()
        Me.uicGuardarButton = New DevExpress.XtraBars.BarButtonItem()
        Me.uicGuardarComo = New DevExpress.XtraBars.BarButtonItem()
        Me.uicSalirButton = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.uicNombreProyecto = New DevExpress.XtraBars.BarStaticItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.uicImportarButton = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.uicImprimirCondicionesTecnicas = New DevExpress.XtraBars.BarButtonItem()
        Me.uicImprimirSeguridad = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem14 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.uicPct_Rtf = New DevExpress.XtraBars.BarButtonItem()
        Me.uicPss_Rtf = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem6 = New DevExpress.XtraBars.BarSubItem()
        Me.uicPct_Pdf = New DevExpress.XtraBars.BarButtonItem()
        Me.uicPcs_Pdf = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem()
        Me.uicPreferenciasButton = New DevExpress.XtraBars.BarButtonItem()
        Me.uicAcercaDe = New DevExpress.XtraBars.BarButtonItem()
        Me.uicApartadoActivoBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.uicPliegoCTBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.uicPliegoSSBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.uicImprimirButton = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem4 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem13 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem15 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem16 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem17 = New DevExpress.XtraBars.BarButtonItem()
        Me.panelContainer1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.uicArbolPanel = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel2_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.uicSeleccionPanel = New DevExpress.XtraBars.Docking.DockPanel()
        Me.ControlContainer1 = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.uicMarcarApartados = New DevExpress.XtraEditors.SimpleButton()
        Me.uicDesmarcarApartados = New DevExpress.XtraEditors.SimpleButton()
        Me.uicSeguridadCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.uicVerificacionCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.uicProductosCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.uicEjecucionCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.uicDescripcionCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.uicSaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.uicXtraTabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.uicVisorXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.uicVisorRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.uicPliegoTecnicoXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.uicPliegoTecnicoRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.uicPliegoSeguridadXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.uicPliegoSeguridadRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.uicOpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.PrintingSystem1 = New DevExpress.XtraPrinting.PrintingSystem(Me.components)
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelContainer1.SuspendLayout()
        Me.uicArbolPanel.SuspendLayout()
        Me.DockPanel2_Container.SuspendLayout()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uicSeleccionPanel.SuspendLayout()
        Me.ControlContainer1.SuspendLayout()
        CType(Me.uicSeguridadCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uicVerificacionCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uicProductosCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uicEjecucionCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uicDescripcionCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.uicXtraTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uicXtraTabControl.SuspendLayout()
        Me.uicVisorXtraTabPage.SuspendLayout()
        Me.uicPliegoTecnicoXtraTabPage.SuspendLayout()
        Me.uicPliegoSeguridadXtraTabPage.SuspendLayout()
        CType(Me.PrintingSystem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DockManager1
        '
        Me.DockManager1.DockMode = DevExpress.XtraBars.Docking.Helpers.DockMode.Standard
        Me.DockManager1.Form = Me
        Me.DockManager1.MenuManager = Me.BarManager1
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.panelContainer1})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowMoveBarOnToolbar = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.AllowShowToolbarsPopup = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3, Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockManager = Me.DockManager1
        Me.BarManager1.Form = Me
        Me.BarManager1.Images = Me.ImageCollection1
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarCheckItem1, Me.BarButtonItem1, Me.BarButtonItem2, Me.uicNuevoButton, Me.uicGuardarButton, Me.uicImprimirButton, Me.BarButtonItem6, Me.uicAbrirButton, Me.BarButtonItem4, Me.BarButtonItem8, Me.uicPliegoCTBarButtonItem, Me.uicPliegoSSBarButtonItem, Me.uicApartadoActivoBarButtonItem, Me.uicImportarButton, Me.BarButtonItem3, Me.BarButtonItem7, Me.BarButtonItem10, Me.BarButtonItem11, Me.uicSalirButton, Me.uicPreferenciasButton, Me.BarSubItem1, Me.uicImprimirCondicionesTecnicas, Me.uicImprimirSeguridad, Me.BarButtonItem14, Me.BarSubItem2, Me.uicPct_Rtf, Me.uicPss_Rtf, Me.BarSubItem3, Me.uicAcercaDe, Me.uicNombreProyecto, Me.BarButtonItem5, Me.BarButtonItem9, Me.BarSubItem4, Me.BarButtonItem12, Me.BarButtonItem13, Me.BarButtonItem15, Me.BarButtonItem16, Me.BarButtonItem17, Me.BarSubItem5, Me.uicGuardarComo, Me.BarSubItem6, Me.uicPct_Pdf, Me.uicPcs_Pdf})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 52
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem5)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'BarSubItem5
        '
        Me.BarSubItem5.Caption = "&Archivo"
        Me.BarSubItem5.Id = 46
        Me.BarSubItem5.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uicNuevoButton), New DevExpress.XtraBars.LinkPersistInfo(Me.uicAbrirButton), New DevExpress.XtraBars.LinkPersistInfo(Me.uicGuardarButton, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uicGuardarComo), New DevExpress.XtraBars.LinkPersistInfo(Me.uicSalirButton, True)})
        Me.BarSubItem5.Name = "BarSubItem5"
        '
        'uicNuevoButton
        '
        Me.uicNuevoButton.Caption = "Nuevo"
        Me.uicNuevoButton.Id = 4
        Me.uicNuevoButton.ImageIndex = 1
        Me.uicNuevoButton.Name = "uicNuevoButton"
        Me.uicNuevoButton.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        TitleItem1.Text = "Nuevo Proyecto"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Desmarca todos los capítulos, y borra el texto de los pliegos para comenzar un n" & _
    "uevo proyecto DPC (Documento de Pliego Galtedor)."
        SuperToolTip13.Items.Add(TitleItem1)
        SuperToolTip13.Items.Add(ToolTipItem1)
        Me.uicNuevoButton.SuperTip = SuperToolTip13
        '
        'uicAbrirButton
        '
        Me.uicAbrirButton.Caption = "Abrir"
        Me.uicAbrirButton.Id = 10
        Me.uicAbrirButton.ImageIndex = 2
        Me.uicAbrirButton.Name = "uicAbrirButton"
        Me.uicAbrirButton.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        TitleItem4.Text = "Abrir un proyecto existente"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Carga un proyecto DPC (Documento de Pliego Galtedor) que se haya guardado previamente" & _
    "."
        SuperToolTip1.Items.Add(TitleItem4)
        SuperToolTip1.Items.Add(ToolTipItem5)
        Me.uicAbrirButton.SuperTip = SuperToolTip1
        '
        'uicGuardarButton
        '
        Me.uicGuardarButton.Caption = "Guardar"
        Me.uicGuardarButton.Id = 5
        Me.uicGuardarButton.ImageIndex = 0
        Me.uicGuardarButton.Name = "uicGuardarButton"
        Me.uicGuardarButton.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        TitleItem2.Text = "Guardar proyecto "
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Guarda los capítulos marcados en el esquema en un fichero DPC (Documento de Pliego" & _
    " Galtedor) que posteriormente puede recuperarse mediante la opción 'Abrir'."
        SuperToolTip2.Items.Add(TitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem6)
        Me.uicGuardarButton.SuperTip = SuperToolTip2
        '
        'uicGuardarComo
        '
        Me.uicGuardarComo.Caption = "Guardar como..."
        Me.uicGuardarComo.Id = 47
        Me.uicGuardarComo.Name = "uicGuardarComo"
        '
        'uicSalirButton
        '
        Me.uicSalirButton.Caption = "Salir"
        Me.uicSalirButton.Id = 22
        Me.uicSalirButton.ImageIndex = 11
        Me.uicSalirButton.Name = "uicSalirButton"
        Me.uicSalirButton.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uicNombreProyecto)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'uicNombreProyecto
        '
        Me.uicNombreProyecto.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.uicNombreProyecto.Caption = "Proyecto actual: <nuevo>"
        Me.uicNombreProyecto.Id = 36
        Me.uicNombreProyecto.Name = "uicNombreProyecto"
        Me.uicNombreProyecto.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 4"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 1
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uicNuevoButton), New DevExpress.XtraBars.LinkPersistInfo(Me.uicAbrirButton), New DevExpress.XtraBars.LinkPersistInfo(Me.uicImportarButton), New DevExpress.XtraBars.LinkPersistInfo(Me.uicGuardarButton), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem6), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.uicSalirButton), New DevExpress.XtraBars.LinkPersistInfo(Me.uicApartadoActivoBarButtonItem), New DevExpress.XtraBars.LinkPersistInfo(Me.uicPliegoCTBarButtonItem), New DevExpress.XtraBars.LinkPersistInfo(Me.uicPliegoSSBarButtonItem)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.Text = "Custom 4"
        '
        'uicImportarButton
        '
        Me.uicImportarButton.Caption = "Importar GALTEDOR BC3"
        Me.uicImportarButton.Id = 17
        Me.uicImportarButton.ImageIndex = 7
        Me.uicImportarButton.Name = "uicImportarButton"
        Me.uicImportarButton.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        TitleItem7.Text = "Importar archivo BC3"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Construye los pliegos a partir de un archivo BC3 generado por programas de medici" & _
    "ones como el Arquímedes y el banco de precios de GALTEDOR."
        SuperToolTip3.Items.Add(TitleItem7)
        SuperToolTip3.Items.Add(ToolTipItem7)
        Me.uicImportarButton.SuperTip = SuperToolTip3
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "Imprimir"
        Me.BarSubItem1.Id = 24
        Me.BarSubItem1.ImageIndex = 3
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uicImprimirCondicionesTecnicas), New DevExpress.XtraBars.LinkPersistInfo(Me.uicImprimirSeguridad), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem14)})
        Me.BarSubItem1.Name = "BarSubItem1"
        Me.BarSubItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        TitleItem5.Text = "Imprimir los pliegos"
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "Muestra en pantalla el pliego seleccionado tal y como será impreso. Posteriorment" & _
    "e permite la impresión en papel."
        SuperToolTip6.Items.Add(TitleItem5)
        SuperToolTip6.Items.Add(ToolTipItem8)
        Me.BarSubItem1.SuperTip = SuperToolTip6
        '
        'uicImprimirCondicionesTecnicas
        '
        Me.uicImprimirCondicionesTecnicas.Caption = "Pliego de condiciones técnicas"
        Me.uicImprimirCondicionesTecnicas.Id = 25
        Me.uicImprimirCondicionesTecnicas.Name = "uicImprimirCondicionesTecnicas"
        '
        'uicImprimirSeguridad
        '
        Me.uicImprimirSeguridad.Caption = "Pliego de seguridad y salud"
        Me.uicImprimirSeguridad.Id = 26
        Me.uicImprimirSeguridad.Name = "uicImprimirSeguridad"
        '
        'BarButtonItem14
        '
        Me.BarButtonItem14.Caption = "Los dos pliegos en el mismo documento"
        Me.BarButtonItem14.Id = 27
        Me.BarButtonItem14.Name = "BarButtonItem14"
        Me.BarButtonItem14.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Exportar RTF"
        Me.BarSubItem2.Id = 29
        Me.BarSubItem2.ImageIndex = 13
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uicPct_Rtf), New DevExpress.XtraBars.LinkPersistInfo(Me.uicPss_Rtf)})
        Me.BarSubItem2.Name = "BarSubItem2"
        Me.BarSubItem2.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        TitleItem3.Text = "Exportar los pliegos rtf"
        ToolTipItem9.LeftIndent = 6
        ToolTipItem9.Text = "Guarda los pliegos en como archivos RTF que pueden ser modificados desde editores" & _
    " de texto como Word."
        SuperToolTip7.Items.Add(TitleItem3)
        SuperToolTip7.Items.Add(ToolTipItem9)
        Me.BarSubItem2.SuperTip = SuperToolTip7
        '
        'uicPct_Rtf
        '
        Me.uicPct_Rtf.Caption = "Pliego de condiciones técnicas"
        Me.uicPct_Rtf.Id = 30
        Me.uicPct_Rtf.Name = "uicPct_Rtf"
        '
        'uicPss_Rtf
        '
        Me.uicPss_Rtf.Caption = "Pliego de seguridad y salud"
        Me.uicPss_Rtf.Id = 31
        Me.uicPss_Rtf.Name = "uicPss_Rtf"
        '
        'BarSubItem6
        '
        Me.BarSubItem6.Caption = "Exportar PDF"
        Me.BarSubItem6.Id = 49
        Me.BarSubItem6.ImageIndex = 14
        Me.BarSubItem6.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uicPct_Pdf), New DevExpress.XtraBars.LinkPersistInfo(Me.uicPcs_Pdf)})
        Me.BarSubItem6.Name = "BarSubItem6"
        Me.BarSubItem6.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        TitleItem6.Text = "Exportar los pliegos Pdf"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Guarda los pliegos en como archivos PDF que pueden ser impresos o enviados por co" & _
    "rreo electrónico."
        SuperToolTip8.Items.Add(TitleItem6)
        SuperToolTip8.Items.Add(ToolTipItem2)
        Me.BarSubItem6.SuperTip = SuperToolTip8
        '
        'uicPct_Pdf
        '
        Me.uicPct_Pdf.Caption = "Pliego de condiciones técnicas"
        Me.uicPct_Pdf.Id = 50
        Me.uicPct_Pdf.Name = "uicPct_Pdf"
        '
        'uicPcs_Pdf
        '
        Me.uicPcs_Pdf.Caption = "Pliego de seguridad y salud"
        Me.uicPcs_Pdf.Id = 51
        Me.uicPcs_Pdf.Name = "uicPcs_Pdf"
        '
        'BarSubItem3
        '
        Me.BarSubItem3.Caption = "Herramientas"
        Me.BarSubItem3.Id = 33
        Me.BarSubItem3.ImageIndex = 12
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uicPreferenciasButton), New DevExpress.XtraBars.LinkPersistInfo(Me.uicAcercaDe)})
        Me.BarSubItem3.Name = "BarSubItem3"
        Me.BarSubItem3.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'uicPreferenciasButton
        '
        Me.uicPreferenciasButton.Caption = "Preferencias"
        Me.uicPreferenciasButton.Id = 23
        Me.uicPreferenciasButton.Name = "uicPreferenciasButton"
        Me.uicPreferenciasButton.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        TitleItem8.Text = "Preferencias"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Permite configurar algunas onciones del programa."
        SuperToolTip9.Items.Add(TitleItem8)
        SuperToolTip9.Items.Add(ToolTipItem3)
        Me.uicPreferenciasButton.SuperTip = SuperToolTip9
        '
        'uicAcercaDe
        '
        Me.uicAcercaDe.Caption = "Acerca de"
        Me.uicAcercaDe.Id = 35
        Me.uicAcercaDe.Name = "uicAcercaDe"
        '
        'uicApartadoActivoBarButtonItem
        '
        Me.uicApartadoActivoBarButtonItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.uicApartadoActivoBarButtonItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.uicApartadoActivoBarButtonItem.Caption = "Apartado activo"
        Me.uicApartadoActivoBarButtonItem.Down = True
        Me.uicApartadoActivoBarButtonItem.Id = 16
        Me.uicApartadoActivoBarButtonItem.ImageIndex = 4
        Me.uicApartadoActivoBarButtonItem.Name = "uicApartadoActivoBarButtonItem"
        Me.uicApartadoActivoBarButtonItem.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uicApartadoActivoBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'uicPliegoCTBarButtonItem
        '
        Me.uicPliegoCTBarButtonItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.uicPliegoCTBarButtonItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.uicPliegoCTBarButtonItem.Caption = "Pliego CT"
        Me.uicPliegoCTBarButtonItem.Id = 14
        Me.uicPliegoCTBarButtonItem.ImageIndex = 6
        Me.uicPliegoCTBarButtonItem.Name = "uicPliegoCTBarButtonItem"
        Me.uicPliegoCTBarButtonItem.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uicPliegoCTBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'uicPliegoSSBarButtonItem
        '
        Me.uicPliegoSSBarButtonItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.uicPliegoSSBarButtonItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.uicPliegoSSBarButtonItem.Caption = "Pliego SS"
        Me.uicPliegoSSBarButtonItem.Id = 15
        Me.uicPliegoSSBarButtonItem.ImageIndex = 5
        Me.uicPliegoSSBarButtonItem.Name = "uicPliegoSSBarButtonItem"
        Me.uicPliegoSSBarButtonItem.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uicPliegoSSBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(1249, 69)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 641)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1249, 25)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 69)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 572)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1249, 69)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 572)
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'BarCheckItem1
        '
        Me.BarCheckItem1.Caption = "Marcar todos"
        Me.BarCheckItem1.Id = 1
        Me.BarCheckItem1.Name = "BarCheckItem1"
        Me.BarCheckItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Marcar"
        Me.BarButtonItem1.Id = 2
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Desmarcar"
        Me.BarButtonItem2.Id = 3
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'uicImprimirButton
        '
        Me.uicImprimirButton.Caption = "Imprimir"
        Me.uicImprimirButton.Id = 6
        Me.uicImprimirButton.ImageIndex = 3
        Me.uicImprimirButton.Name = "uicImprimirButton"
        Me.uicImprimirButton.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "Archivo"
        Me.BarButtonItem6.Id = 9
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Como documento de texto rtf"
        Me.BarButtonItem4.Id = 12
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "Como documento de pliego dpc"
        Me.BarButtonItem8.Id = 13
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "BarButtonItem3"
        Me.BarButtonItem3.Id = 18
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "BarButtonItem7"
        Me.BarButtonItem7.Id = 19
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "BarButtonItem10"
        Me.BarButtonItem10.Id = 20
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'BarButtonItem11
        '
        Me.BarButtonItem11.Caption = "BarButtonItem11"
        Me.BarButtonItem11.Id = 21
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Guardar"
        Me.BarButtonItem5.Id = 38
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "Guardar como..."
        Me.BarButtonItem9.Id = 39
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarSubItem4
        '
        Me.BarSubItem4.Caption = "&Archivo"
        Me.BarSubItem4.Id = 40
        Me.BarSubItem4.Name = "BarSubItem4"
        '
        'BarButtonItem12
        '
        Me.BarButtonItem12.Caption = "Guardar"
        Me.BarButtonItem12.Id = 41
        Me.BarButtonItem12.Name = "BarButtonItem12"
        '
        'BarButtonItem13
        '
        Me.BarButtonItem13.Caption = "Guardar como..."
        Me.BarButtonItem13.Id = 42
        Me.BarButtonItem13.Name = "BarButtonItem13"
        '
        'BarButtonItem15
        '
        Me.BarButtonItem15.Caption = "Nuevo"
        Me.BarButtonItem15.Id = 43
        Me.BarButtonItem15.ImageIndex = 1
        Me.BarButtonItem15.Name = "BarButtonItem15"
        '
        'BarButtonItem16
        '
        Me.BarButtonItem16.Caption = "Abrir"
        Me.BarButtonItem16.Id = 44
        Me.BarButtonItem16.ImageIndex = 2
        Me.BarButtonItem16.Name = "BarButtonItem16"
        '
        'BarButtonItem17
        '
        Me.BarButtonItem17.Caption = "Salir"
        Me.BarButtonItem17.Id = 45
        Me.BarButtonItem17.ImageIndex = 11
        Me.BarButtonItem17.Name = "BarButtonItem17"
        '
        'panelContainer1
        '
        Me.panelContainer1.Controls.Add(Me.uicArbolPanel)
        Me.panelContainer1.Controls.Add(Me.uicSeleccionPanel)
        Me.panelContainer1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.panelContainer1.ID = New System.Guid("b2fe9f10-07d2-4c16-b471-4ef407586f16")
        Me.panelContainer1.Location = New System.Drawing.Point(0, 69)
        Me.panelContainer1.Name = "panelContainer1"
        Me.panelContainer1.OriginalSize = New System.Drawing.Size(269, 572)
        Me.panelContainer1.Size = New System.Drawing.Size(269, 572)
        Me.panelContainer1.Text = "panelContainer1"
        '
        'uicArbolPanel
        '
        Me.uicArbolPanel.Controls.Add(Me.DockPanel2_Container)
        Me.uicArbolPanel.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.uicArbolPanel.ID = New System.Guid("b27cd63a-ebf8-472e-8754-def08824e16f")
        Me.uicArbolPanel.Location = New System.Drawing.Point(0, 0)
        Me.uicArbolPanel.Name = "uicArbolPanel"
        Me.uicArbolPanel.Options.AllowDockBottom = False
        Me.uicArbolPanel.Options.AllowDockRight = False
        Me.uicArbolPanel.Options.AllowDockTop = False
        Me.uicArbolPanel.Options.AllowFloating = False
        Me.uicArbolPanel.Options.FloatOnDblClick = False
        Me.uicArbolPanel.Options.ShowAutoHideButton = False
        Me.uicArbolPanel.Options.ShowCloseButton = False
        Me.uicArbolPanel.Options.ShowMaximizeButton = False
        Me.uicArbolPanel.OriginalSize = New System.Drawing.Size(269, 126)
        Me.uicArbolPanel.Size = New System.Drawing.Size(269, 125)
        Me.uicArbolPanel.Text = "Esquema"
        '
        'DockPanel2_Container
        '
        Me.DockPanel2_Container.Controls.Add(Me.TreeList1)
        Me.DockPanel2_Container.Location = New System.Drawing.Point(4, 23)
        Me.DockPanel2_Container.Name = "DockPanel2_Container"
        Me.DockPanel2_Container.Size = New System.Drawing.Size(261, 98)
        Me.DockPanel2_Container.TabIndex = 0
        '
        'TreeList1
        '
        Me.TreeList1.Appearance.FocusedCell.BackColor = System.Drawing.Color.Thistle
        Me.TreeList1.Appearance.FocusedCell.Options.UseBackColor = True
        Me.TreeList1.Appearance.SelectedRow.BackColor = System.Drawing.Color.LightBlue
        Me.TreeList1.Appearance.SelectedRow.Options.UseBackColor = True
        Me.TreeList1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn1, Me.TreeListColumn2})
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.HorzScrollStep = 10
        Me.TreeList1.Location = New System.Drawing.Point(0, 0)
        Me.TreeList1.LookAndFeel.SkinName = "Money Twins"
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsBehavior.Editable = False
        Me.TreeList1.OptionsBehavior.ResizeNodes = False
        Me.TreeList1.OptionsView.ShowColumns = False
        Me.TreeList1.OptionsView.ShowIndicator = False
        Me.TreeList1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.TreeList1.Size = New System.Drawing.Size(261, 98)
        Me.TreeList1.StateImageList = Me.imageList1
        Me.TreeList1.TabIndex = 6
        '
        'TreeListColumn1
        '
        Me.TreeListColumn1.Caption = "TreeListColumn1"
        Me.TreeListColumn1.FieldName = "Descripcion"
        Me.TreeListColumn1.MinWidth = 33
        Me.TreeListColumn1.Name = "TreeListColumn1"
        Me.TreeListColumn1.Visible = True
        Me.TreeListColumn1.VisibleIndex = 0
        Me.TreeListColumn1.Width = 53
        '
        'TreeListColumn2
        '
        Me.TreeListColumn2.Caption = "TreeListColumn2"
        Me.TreeListColumn2.FieldName = "GaltedorBC3"
        Me.TreeListColumn2.Name = "TreeListColumn2"
        Me.TreeListColumn2.Visible = True
        Me.TreeListColumn2.VisibleIndex = 1
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Magenta
        Me.imageList1.Images.SetKeyName(0, "")
        Me.imageList1.Images.SetKeyName(1, "")
        Me.imageList1.Images.SetKeyName(2, "")
        '
        'uicSeleccionPanel
        '
        Me.uicSeleccionPanel.Appearance.BackColor = System.Drawing.Color.White
        Me.uicSeleccionPanel.Appearance.Options.UseBackColor = True
        Me.uicSeleccionPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.uicSeleccionPanel.Controls.Add(Me.ControlContainer1)
        Me.uicSeleccionPanel.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.uicSeleccionPanel.ID = New System.Guid("eb3f7b57-72f9-4191-b0a1-a3dff7f1cb36")
        Me.uicSeleccionPanel.Location = New System.Drawing.Point(0, 125)
        Me.uicSeleccionPanel.Name = "uicSeleccionPanel"
        Me.uicSeleccionPanel.Options.AllowDockRight = False
        Me.uicSeleccionPanel.Options.AllowFloating = False
        Me.uicSeleccionPanel.Options.FloatOnDblClick = False
        Me.uicSeleccionPanel.Options.ShowAutoHideButton = False
        Me.uicSeleccionPanel.Options.ShowCloseButton = False
        Me.uicSeleccionPanel.Options.ShowMaximizeButton = False
        Me.uicSeleccionPanel.OriginalSize = New System.Drawing.Size(269, 450)
        Me.uicSeleccionPanel.Size = New System.Drawing.Size(269, 447)
        Me.uicSeleccionPanel.Text = "Apartados activos"
        '
        'ControlContainer1
        '
        Me.ControlContainer1.Controls.Add(Me.uicMarcarApartados)
        Me.ControlContainer1.Controls.Add(Me.uicDesmarcarApartados)
        Me.ControlContainer1.Controls.Add(Me.uicSeguridadCheck)
        Me.ControlContainer1.Controls.Add(Me.uicVerificacionCheck)
        Me.ControlContainer1.Controls.Add(Me.uicProductosCheck)
        Me.ControlContainer1.Controls.Add(Me.uicEjecucionCheck)
        Me.ControlContainer1.Controls.Add(Me.uicDescripcionCheck)
        Me.ControlContainer1.Location = New System.Drawing.Point(4, 23)
        Me.ControlContainer1.Name = "ControlContainer1"
        Me.ControlContainer1.Size = New System.Drawing.Size(261, 420)
        Me.ControlContainer1.TabIndex = 0
        '
        'uicMarcarApartados
        '
        Me.uicMarcarApartados.ImageIndex = 1
        Me.uicMarcarApartados.ImageList = Me.imageList1
        Me.uicMarcarApartados.Location = New System.Drawing.Point(207, 39)
        Me.uicMarcarApartados.Name = "uicMarcarApartados"
        Me.uicMarcarApartados.Size = New System.Drawing.Size(113, 35)
        Me.uicMarcarApartados.TabIndex = 6
        Me.uicMarcarApartados.Text = "Marcar todos"
        Me.uicMarcarApartados.ToolTip = "Marcar todos."
        Me.uicMarcarApartados.Visible = False
        '
        'uicDesmarcarApartados
        '
        Me.uicDesmarcarApartados.ImageIndex = 0
        Me.uicDesmarcarApartados.ImageList = Me.imageList1
        Me.uicDesmarcarApartados.Location = New System.Drawing.Point(208, 0)
        Me.uicDesmarcarApartados.Name = "uicDesmarcarApartados"
        Me.uicDesmarcarApartados.Size = New System.Drawing.Size(112, 35)
        Me.uicDesmarcarApartados.TabIndex = 7
        Me.uicDesmarcarApartados.Text = "Desmarcar todos"
        Me.uicDesmarcarApartados.ToolTip = "Desmarcar todos."
        Me.uicDesmarcarApartados.Visible = False
        '
        'uicSeguridadCheck
        '
        Me.uicSeguridadCheck.EditValue = True
        Me.uicSeguridadCheck.Location = New System.Drawing.Point(19, 115)
        Me.uicSeguridadCheck.Name = "uicSeguridadCheck"
        Me.uicSeguridadCheck.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicSeguridadCheck.Properties.Appearance.Options.UseFont = True
        Me.uicSeguridadCheck.Properties.Caption = "Seguridad y salud"
        Me.uicSeguridadCheck.Size = New System.Drawing.Size(164, 19)
        Me.uicSeguridadCheck.TabIndex = 5
        '
        'uicVerificacionCheck
        '
        Me.uicVerificacionCheck.EditValue = True
        Me.uicVerificacionCheck.Location = New System.Drawing.Point(19, 91)
        Me.uicVerificacionCheck.Name = "uicVerificacionCheck"
        Me.uicVerificacionCheck.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicVerificacionCheck.Properties.Appearance.Options.UseFont = True
        Me.uicVerificacionCheck.Properties.Appearance.Options.UseTextOptions = True
        Me.uicVerificacionCheck.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.uicVerificacionCheck.Properties.Caption = "Prescripción verificación edificio terminado"
        Me.uicVerificacionCheck.Size = New System.Drawing.Size(224, 19)
        Me.uicVerificacionCheck.TabIndex = 4
        '
        'uicProductosCheck
        '
        Me.uicProductosCheck.EditValue = True
        Me.uicProductosCheck.Location = New System.Drawing.Point(19, 40)
        Me.uicProductosCheck.Name = "uicProductosCheck"
        Me.uicProductosCheck.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicProductosCheck.Properties.Appearance.Options.UseFont = True
        Me.uicProductosCheck.Properties.Caption = "Prescripción productos"
        Me.uicProductosCheck.Size = New System.Drawing.Size(170, 19)
        Me.uicProductosCheck.TabIndex = 3
        '
        'uicEjecucionCheck
        '
        Me.uicEjecucionCheck.EditValue = True
        Me.uicEjecucionCheck.Location = New System.Drawing.Point(19, 67)
        Me.uicEjecucionCheck.Name = "uicEjecucionCheck"
        Me.uicEjecucionCheck.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicEjecucionCheck.Properties.Appearance.Options.UseFont = True
        Me.uicEjecucionCheck.Properties.Appearance.Options.UseTextOptions = True
        Me.uicEjecucionCheck.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.uicEjecucionCheck.Properties.Caption = "Prescripción ejecución unidades obra"
        Me.uicEjecucionCheck.Size = New System.Drawing.Size(214, 19)
        Me.uicEjecucionCheck.TabIndex = 2
        '
        'uicDescripcionCheck
        '
        Me.uicDescripcionCheck.EditValue = True
        Me.uicDescripcionCheck.Location = New System.Drawing.Point(19, 16)
        Me.uicDescripcionCheck.Name = "uicDescripcionCheck"
        Me.uicDescripcionCheck.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicDescripcionCheck.Properties.Appearance.Options.UseFont = True
        Me.uicDescripcionCheck.Properties.Caption = "Descripción"
        Me.uicDescripcionCheck.Properties.LookAndFeel.SkinName = "Money Twins"
        Me.uicDescripcionCheck.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.uicDescripcionCheck.Size = New System.Drawing.Size(164, 19)
        Me.uicDescripcionCheck.TabIndex = 1
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Money Twins"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.uicXtraTabControl)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(269, 69)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(980, 572)
        Me.PanelControl1.TabIndex = 8
        '
        'uicXtraTabControl
        '
        Me.uicXtraTabControl.AppearancePage.HeaderActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicXtraTabControl.AppearancePage.HeaderActive.Image = CType(resources.GetObject("uicXtraTabControl.AppearancePage.HeaderActive.Image"), System.Drawing.Image)
        Me.uicXtraTabControl.AppearancePage.HeaderActive.Options.UseFont = True
        Me.uicXtraTabControl.AppearancePage.HeaderActive.Options.UseImage = True
        Me.uicXtraTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uicXtraTabControl.Images = Me.ImageCollection1
        Me.uicXtraTabControl.Location = New System.Drawing.Point(2, 2)
        Me.uicXtraTabControl.Name = "uicXtraTabControl"
        Me.uicXtraTabControl.SelectedTabPage = Me.uicVisorXtraTabPage
        Me.uicXtraTabControl.Size = New System.Drawing.Size(976, 568)
        Me.uicXtraTabControl.TabIndex = 0
        Me.uicXtraTabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.uicVisorXtraTabPage, Me.uicPliegoTecnicoXtraTabPage, Me.uicPliegoSeguridadXtraTabPage})
        '
        'uicVisorXtraTabPage
        '
        Me.uicVisorXtraTabPage.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicVisorXtraTabPage.Appearance.Header.Options.UseFont = True
        Me.uicVisorXtraTabPage.Appearance.HeaderActive.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicVisorXtraTabPage.Appearance.HeaderActive.Image = CType(resources.GetObject("uicVisorXtraTabPage.Appearance.HeaderActive.Image"), System.Drawing.Image)
        Me.uicVisorXtraTabPage.Appearance.HeaderActive.Options.UseFont = True
        Me.uicVisorXtraTabPage.Appearance.HeaderActive.Options.UseImage = True
        Me.uicVisorXtraTabPage.Controls.Add(Me.uicVisorRichTextBox)
        Me.uicVisorXtraTabPage.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicVisorXtraTabPage.Name = "uicVisorXtraTabPage"
        Me.uicVisorXtraTabPage.Size = New System.Drawing.Size(970, 535)
        Me.uicVisorXtraTabPage.Text = "Apartado activo"
        '
        'uicVisorRichTextBox
        '
        Me.uicVisorRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uicVisorRichTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uicVisorRichTextBox.Location = New System.Drawing.Point(0, 0)
        Me.uicVisorRichTextBox.Name = "uicVisorRichTextBox"
        Me.uicVisorRichTextBox.Size = New System.Drawing.Size(970, 535)
        Me.uicVisorRichTextBox.TabIndex = 0
        Me.uicVisorRichTextBox.Text = ""
        '
        'uicPliegoTecnicoXtraTabPage
        '
        Me.uicPliegoTecnicoXtraTabPage.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicPliegoTecnicoXtraTabPage.Appearance.Header.Options.UseFont = True
        Me.uicPliegoTecnicoXtraTabPage.Appearance.HeaderActive.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicPliegoTecnicoXtraTabPage.Appearance.HeaderActive.Options.UseFont = True
        Me.uicPliegoTecnicoXtraTabPage.Controls.Add(Me.uicPliegoTecnicoRichTextBox)
        Me.uicPliegoTecnicoXtraTabPage.Name = "uicPliegoTecnicoXtraTabPage"
        Me.uicPliegoTecnicoXtraTabPage.Size = New System.Drawing.Size(970, 535)
        Me.uicPliegoTecnicoXtraTabPage.Text = "Pliego de condiciones técnicas"
        '
        'uicPliegoTecnicoRichTextBox
        '
        Me.uicPliegoTecnicoRichTextBox.AcceptsTab = True
        Me.uicPliegoTecnicoRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uicPliegoTecnicoRichTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uicPliegoTecnicoRichTextBox.Location = New System.Drawing.Point(0, 0)
        Me.uicPliegoTecnicoRichTextBox.Name = "uicPliegoTecnicoRichTextBox"
        Me.uicPliegoTecnicoRichTextBox.Size = New System.Drawing.Size(970, 535)
        Me.uicPliegoTecnicoRichTextBox.TabIndex = 1
        Me.uicPliegoTecnicoRichTextBox.Text = ""
        '
        'uicPliegoSeguridadXtraTabPage
        '
        Me.uicPliegoSeguridadXtraTabPage.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicPliegoSeguridadXtraTabPage.Appearance.Header.Options.UseFont = True
        Me.uicPliegoSeguridadXtraTabPage.Appearance.HeaderActive.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uicPliegoSeguridadXtraTabPage.Appearance.HeaderActive.Options.UseFont = True
        Me.uicPliegoSeguridadXtraTabPage.Controls.Add(Me.uicPliegoSeguridadRichTextBox)
        Me.uicPliegoSeguridadXtraTabPage.Name = "uicPliegoSeguridadXtraTabPage"
        Me.uicPliegoSeguridadXtraTabPage.Size = New System.Drawing.Size(970, 535)
        Me.uicPliegoSeguridadXtraTabPage.Text = "Pliego de seguridad y salud"
        '
        'uicPliegoSeguridadRichTextBox
        '
        Me.uicPliegoSeguridadRichTextBox.AcceptsTab = True
        Me.uicPliegoSeguridadRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uicPliegoSeguridadRichTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uicPliegoSeguridadRichTextBox.Location = New System.Drawing.Point(0, 0)
        Me.uicPliegoSeguridadRichTextBox.Name = "uicPliegoSeguridadRichTextBox"
        Me.uicPliegoSeguridadRichTextBox.Size = New System.Drawing.Size(970, 535)
        Me.uicPliegoSeguridadRichTextBox.TabIndex = 0
        Me.uicPliegoSeguridadRichTextBox.Text = ""
        '
        'uicOpenFileDialog
        '
        Me.uicOpenFileDialog.FileName = "OpenFileDialog1"
        '
        'Principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1249, 666)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.panelContainer1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.LookAndFeel.SkinName = "Lilian"
        Me.Name = "Principal"
        Me.Text = "GALTEDOR- Generador de pliegos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelContainer1.ResumeLayout(False)
        Me.uicArbolPanel.ResumeLayout(False)
        Me.DockPanel2_Container.ResumeLayout(False)
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uicSeleccionPanel.ResumeLayout(False)
        Me.ControlContainer1.ResumeLayout(False)
        CType(Me.uicSeguridadCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uicVerificacionCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uicProductosCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uicEjecucionCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uicDescripcionCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.uicXtraTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uicXtraTabControl.ResumeLayout(False)
        Me.uicVisorXtraTabPage.ResumeLayout(False)
        Me.uicPliegoTecnicoXtraTabPage.ResumeLayout(False)
        Me.uicPliegoSeguridadXtraTabPage.ResumeLayout(False)
        CType(Me.PrintingSystem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
