<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmElenco
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim rptcLista_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim SuperTipSettings5 As Janus.Windows.Common.SuperTipSettings = New Janus.Windows.Common.SuperTipSettings()
        Dim SuperTipSettings1 As Janus.Windows.Common.SuperTipSettings = New Janus.Windows.Common.SuperTipSettings()
        Dim SuperTipSettings2 As Janus.Windows.Common.SuperTipSettings = New Janus.Windows.Common.SuperTipSettings()
        Dim SuperTipSettings3 As Janus.Windows.Common.SuperTipSettings = New Janus.Windows.Common.SuperTipSettings()
        Dim UiStatusBarPanel1 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel()
        Dim grCedenti_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim grCessionari_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmElenco))
        Me.rptcLista = New Janus.Windows.GridEX.GridEX()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.MRIGHI = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommand9 = New Janus.Windows.UI.CommandBars.UICommand("Anteprima di stampa")
        Me.UiCommand25 = New Janus.Windows.UI.CommandBars.UICommand("Stampa selezionati")
        Me.UiCommand8 = New Janus.Windows.UI.CommandBars.UICommand("Aggiungi campi alla lista")
        Me.Espandi1 = New Janus.Windows.UI.CommandBars.UICommand("Espandi")
        Me.Comprimi1 = New Janus.Windows.UI.CommandBars.UICommand("Comprimi")
        Me.Raggruppa1 = New Janus.Windows.UI.CommandBars.UICommand("Raggruppa")
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.UiCommandBar1 = New Janus.Windows.UI.CommandBars.UICommandBar()
        Me.File1 = New Janus.Windows.UI.CommandBars.UICommand("File")
        Me.Importa1 = New Janus.Windows.UI.CommandBars.UICommand("Importa")
        Me.ABOUT1 = New Janus.Windows.UI.CommandBars.UICommand("ABOUT")
        Me.UiCommandBar2 = New Janus.Windows.UI.CommandBars.UICommandBar()
        Me.UiCommand17 = New Janus.Windows.UI.CommandBars.UICommand("Importa Cartella")
        Me.UiCommand24 = New Janus.Windows.UI.CommandBars.UICommand("Stampa selezionati")
        Me.UiCommand11 = New Janus.Windows.UI.CommandBars.UICommand("Esporta in formato CSV")
        Me.Separator1 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.FILTRO1 = New Janus.Windows.UI.CommandBars.UICommand("FILTRO")
        Me.txtFiltro = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.MenuAnno1 = New Janus.Windows.UI.CommandBars.UICommand("MenuAnno")
        Me.cmbAnnoFiltro = New Janus.Windows.EditControls.UIComboBox()
        Me.MeseFiltro1 = New Janus.Windows.UI.CommandBars.UICommand("MeseFiltro")
        Me.cmbMeseFiltro = New Janus.Windows.EditControls.UIComboBox()
        Me.File = New Janus.Windows.UI.CommandBars.UICommand("File")
        Me.UiCommand5 = New Janus.Windows.UI.CommandBars.UICommand("Anteprima di stampa")
        Me.UiCommand23 = New Janus.Windows.UI.CommandBars.UICommand("Stampa selezionati")
        Me.UiCommand12 = New Janus.Windows.UI.CommandBars.UICommand("Esporta in formato CSV")
        Me.UiCommand27 = New Janus.Windows.UI.CommandBars.UICommand("Ripristino Pannelli")
        Me.Esci1 = New Janus.Windows.UI.CommandBars.UICommand("Esci")
        Me.Esci = New Janus.Windows.UI.CommandBars.UICommand("Esci")
        Me.Importa = New Janus.Windows.UI.CommandBars.UICommand("Importa")
        Me.UiCommand18 = New Janus.Windows.UI.CommandBars.UICommand("Importa Cartella")
        Me.UiCommand2 = New Janus.Windows.UI.CommandBars.UICommand("Fatture elettroniche")
        Me.UiCommand4 = New Janus.Windows.UI.CommandBars.UICommand("Anteprima di stampa")
        Me.UiCommand7 = New Janus.Windows.UI.CommandBars.UICommand("Aggiungi campi alla lista")
        Me.PBAR = New Janus.Windows.UI.CommandBars.UICommand("PBAR")
        Me.FILTRO = New Janus.Windows.UI.CommandBars.UICommand("FILTRO")
        Me.UiCommand10 = New Janus.Windows.UI.CommandBars.UICommand("Esporta in formato CSV")
        Me.Espandi = New Janus.Windows.UI.CommandBars.UICommand("Espandi")
        Me.Comprimi = New Janus.Windows.UI.CommandBars.UICommand("Comprimi")
        Me.ABOUT = New Janus.Windows.UI.CommandBars.UICommand("ABOUT")
        Me.UiCommand14 = New Janus.Windows.UI.CommandBars.UICommand("Informazioni su...")
        Me.UiCommand16 = New Janus.Windows.UI.CommandBars.UICommand("Controllo aggiornamenti")
        Me.UiCommand13 = New Janus.Windows.UI.CommandBars.UICommand("Informazioni su...")
        Me.UiCommand15 = New Janus.Windows.UI.CommandBars.UICommand("Controllo aggiornamenti")
        Me.Raggruppa = New Janus.Windows.UI.CommandBars.UICommand("Raggruppa")
        Me.UiCommand6 = New Janus.Windows.UI.CommandBars.UICommand("Importa Cartella")
        Me.UiCommand20 = New Janus.Windows.UI.CommandBars.UICommand("Svuota lista")
        Me.UiCommand22 = New Janus.Windows.UI.CommandBars.UICommand("Stampa selezionati")
        Me.UiCommand26 = New Janus.Windows.UI.CommandBars.UICommand("Ripristino Pannelli")
        Me.MenuAnno = New Janus.Windows.UI.CommandBars.UICommand("MenuAnno")
        Me.MeseFiltro = New Janus.Windows.UI.CommandBars.UICommand("MeseFiltro")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.JanusSuperTip1 = New Janus.Windows.Common.JanusSuperTip(Me.components)
        Me.cmbModulo = New Janus.Windows.EditControls.UIComboBox()
        Me.UiStatusBar = New Janus.Windows.UI.StatusBar.UIStatusBar()
        Me.UiPanelManager1 = New Janus.Windows.UI.Dock.UIPanelManager(Me.components)
        Me.UiPanelGroup1 = New Janus.Windows.UI.Dock.UIPanelGroup()
        Me.uiPanelCedente = New Janus.Windows.UI.Dock.UIPanel()
        Me.uiPanelCedenteContainer = New Janus.Windows.UI.Dock.UIPanelInnerContainer()
        Me.grCedenti = New Janus.Windows.GridEX.GridEX()
        Me.txtCercaCedenti = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.uiPanelCessionari = New Janus.Windows.UI.Dock.UIPanel()
        Me.uiPanelCessionariContainer = New Janus.Windows.UI.Dock.UIPanelInnerContainer()
        Me.grCessionari = New Janus.Windows.GridEX.GridEX()
        Me.txtCercaCessionari = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.uiPanelMezzo = New Janus.Windows.UI.Dock.UIPanel()
        Me.uiPanelMezzoContainer = New Janus.Windows.UI.Dock.UIPanelInnerContainer()
        Me.uiPanelAnteprima = New Janus.Windows.UI.Dock.UIPanel()
        Me.uiPanelAnteprimaContainer = New Janus.Windows.UI.Dock.UIPanelInnerContainer()
        Me.uiZoom = New Janus.Windows.EditControls.UITrackBar()
        Me.cmdStampa = New Janus.Windows.EditControls.UIButton()
        Me.lblDescFatt = New System.Windows.Forms.Label()
        Me.wbAnteprima = New System.Windows.Forms.WebBrowser()
        Me.UiCommand1 = New Janus.Windows.UI.CommandBars.UICommand("Stampa diretta su stampante predefinita")
        Me.UiCommand3 = New Janus.Windows.UI.CommandBars.UICommand("Stampa in pdf")
        Me.UiCommand19 = New Janus.Windows.UI.CommandBars.UICommand("Stampa diretta su stampante predefinita")
        Me.UiCommand21 = New Janus.Windows.UI.CommandBars.UICommand("Stampa in pdf")
        CType(Me.rptcLista, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MRIGHI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiCommandBar2.SuspendLayout()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TopRebar1.SuspendLayout()
        CType(Me.UiPanelManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiPanelGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiPanelGroup1.SuspendLayout()
        CType(Me.uiPanelCedente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelCedente.SuspendLayout()
        Me.uiPanelCedenteContainer.SuspendLayout()
        CType(Me.grCedenti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPanelCessionari, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelCessionari.SuspendLayout()
        Me.uiPanelCessionariContainer.SuspendLayout()
        CType(Me.grCessionari, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPanelMezzo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelMezzo.SuspendLayout()
        Me.uiPanelMezzoContainer.SuspendLayout()
        CType(Me.uiPanelAnteprima, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelAnteprima.SuspendLayout()
        Me.uiPanelAnteprimaContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'rptcLista
        '
        Me.rptcLista.AllowCardSizing = False
        Me.rptcLista.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.rptcLista.BorderStyle = Janus.Windows.GridEX.BorderStyle.None
        Me.rptcLista.BoundMode = Janus.Windows.GridEX.BoundMode.Unbound
        Me.rptcLista.BuiltInTextsData = "<LocalizableData ID=""LocalizableStrings"" Collection=""true""><GroupByBoxInfo>Tra" &
    "scina qui una colonna per raggruppare la lista</GroupByBoxInfo></LocalizableData>"
        Me.UiCommandManager1.SetContextMenu(Me.rptcLista, Me.MRIGHI)
        rptcLista_DesignTimeLayout.LayoutString = resources.GetString("rptcLista_DesignTimeLayout.LayoutString")
        Me.rptcLista.DesignTimeLayout = rptcLista_DesignTimeLayout
        Me.rptcLista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rptcLista.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.rptcLista.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.ConditionOperatorDropDown
        Me.rptcLista.GroupByBoxVisible = False
        Me.rptcLista.Hierarchical = True
        Me.rptcLista.HierarchicalExpandBoxStyle = Janus.Windows.GridEX.ExpandBoxStyle.Office2007
        Me.rptcLista.Location = New System.Drawing.Point(0, 0)
        Me.rptcLista.Name = "rptcLista"
        Me.rptcLista.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.rptcLista.Size = New System.Drawing.Size(749, 648)
        Me.rptcLista.TabIndex = 5
        Me.rptcLista.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "fatturaxml.ico")
        Me.ImageList1.Images.SetKeyName(1, "exit.ico")
        Me.ImageList1.Images.SetKeyName(2, "print preview.ico")
        Me.ImageList1.Images.SetKeyName(3, "print.ico")
        Me.ImageList1.Images.SetKeyName(4, "csv.ico")
        Me.ImageList1.Images.SetKeyName(5, "folderopen2.bmp")
        Me.ImageList1.Images.SetKeyName(6, "delete.ico")
        Me.ImageList1.Images.SetKeyName(7, "grid merge cells.ico")
        Me.ImageList1.Images.SetKeyName(8, "print_preview.ico")
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.CommandBars.AddRange(New Janus.Windows.UI.CommandBars.UICommandBar() {Me.UiCommandBar1, Me.UiCommandBar2})
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.File, Me.Esci, Me.Importa, Me.UiCommand2, Me.UiCommand4, Me.UiCommand7, Me.PBAR, Me.FILTRO, Me.UiCommand10, Me.Espandi, Me.Comprimi, Me.ABOUT, Me.UiCommand13, Me.UiCommand15, Me.Raggruppa, Me.UiCommand6, Me.UiCommand20, Me.UiCommand22, Me.UiCommand26, Me.MenuAnno, Me.MeseFiltro, Me.UiCommand1, Me.UiCommand3})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.MRIGHI})
        Me.UiCommandManager1.EditContextMenu.Key = ""
        Me.UiCommandManager1.Id = New System.Guid("037f0d8a-b3de-4c29-8e53-d729d21f696c")
        Me.UiCommandManager1.ImageList = Me.ImageList1
        Me.UiCommandManager1.LeftRebar = Me.LeftRebar1
        Me.UiCommandManager1.RightRebar = Me.RightRebar1
        Me.UiCommandManager1.TopRebar = Me.TopRebar1
        Me.UiCommandManager1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'MRIGHI
        '
        Me.MRIGHI.CommandManager = Me.UiCommandManager1
        Me.MRIGHI.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand9, Me.UiCommand25, Me.UiCommand8, Me.Espandi1, Me.Comprimi1, Me.Raggruppa1})
        Me.MRIGHI.Key = "MRIGHI"
        '
        'UiCommand9
        '
        Me.UiCommand9.Key = "Anteprima di stampa"
        Me.UiCommand9.Name = "UiCommand9"
        '
        'UiCommand25
        '
        Me.UiCommand25.Key = "Stampa selezionati"
        Me.UiCommand25.Name = "UiCommand25"
        '
        'UiCommand8
        '
        Me.UiCommand8.Key = "Aggiungi campi alla lista"
        Me.UiCommand8.Name = "UiCommand8"
        '
        'Espandi1
        '
        Me.Espandi1.Key = "Espandi"
        Me.Espandi1.Name = "Espandi1"
        '
        'Comprimi1
        '
        Me.Comprimi1.Key = "Comprimi"
        Me.Comprimi1.Name = "Comprimi1"
        '
        'Raggruppa1
        '
        Me.Raggruppa1.Key = "Raggruppa"
        Me.Raggruppa1.Name = "Raggruppa1"
        '
        'BottomRebar1
        '
        Me.BottomRebar1.CommandManager = Me.UiCommandManager1
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 0)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(100, 0)
        '
        'UiCommandBar1
        '
        Me.UiCommandBar1.CommandBarType = Janus.Windows.UI.CommandBars.CommandBarType.Menu
        Me.UiCommandBar1.CommandManager = Me.UiCommandManager1
        Me.UiCommandBar1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.File1, Me.Importa1, Me.ABOUT1})
        Me.UiCommandBar1.Key = "CommandBar1"
        Me.UiCommandBar1.Location = New System.Drawing.Point(0, 0)
        Me.UiCommandBar1.Name = "UiCommandBar1"
        Me.UiCommandBar1.RowIndex = 0
        Me.UiCommandBar1.Size = New System.Drawing.Size(1037, 22)
        Me.UiCommandBar1.Text = "CommandBar1"
        '
        'File1
        '
        Me.File1.Key = "File"
        Me.File1.Name = "File1"
        '
        'Importa1
        '
        Me.Importa1.Key = "Importa"
        Me.Importa1.Name = "Importa1"
        '
        'ABOUT1
        '
        Me.ABOUT1.Key = "ABOUT"
        Me.ABOUT1.Name = "ABOUT1"
        '
        'UiCommandBar2
        '
        Me.UiCommandBar2.AllowCustomize = Janus.Windows.UI.InheritableBoolean.[False]
        Me.UiCommandBar2.CommandManager = Me.UiCommandManager1
        Me.UiCommandBar2.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand17, Me.UiCommand24, Me.UiCommand11, Me.Separator1, Me.FILTRO1, Me.MenuAnno1, Me.MeseFiltro1})
        Me.UiCommandBar2.Key = "CommandBar2"
        Me.UiCommandBar2.Location = New System.Drawing.Point(0, 22)
        Me.UiCommandBar2.Name = "UiCommandBar2"
        Me.UiCommandBar2.RowIndex = 1
        Me.UiCommandBar2.ShowAddRemoveButton = Janus.Windows.UI.InheritableBoolean.[False]
        Me.UiCommandBar2.ShowCustomizeButton = Janus.Windows.UI.InheritableBoolean.[False]
        Me.UiCommandBar2.Size = New System.Drawing.Size(738, 28)
        Me.UiCommandBar2.Text = "CommandBar2"
        '
        'UiCommand17
        '
        Me.UiCommand17.CommandStyle = Janus.Windows.UI.CommandBars.CommandStyle.Text
        Me.UiCommand17.Key = "Importa Cartella"
        Me.UiCommand17.Name = "UiCommand17"
        '
        'UiCommand24
        '
        Me.UiCommand24.Key = "Stampa selezionati"
        Me.UiCommand24.Name = "UiCommand24"
        '
        'UiCommand11
        '
        Me.UiCommand11.CommandStyle = Janus.Windows.UI.CommandBars.CommandStyle.Text
        Me.UiCommand11.Key = "Esporta in formato CSV"
        Me.UiCommand11.Name = "UiCommand11"
        '
        'Separator1
        '
        Me.Separator1.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator1.Key = "Separator"
        Me.Separator1.Name = "Separator1"
        '
        'FILTRO1
        '
        Me.FILTRO1.Control = Me.txtFiltro
        Me.FILTRO1.Key = "FILTRO"
        Me.FILTRO1.Name = "FILTRO1"
        '
        'txtFiltro
        '
        Me.txtFiltro.Location = New System.Drawing.Point(431, 4)
        Me.txtFiltro.Name = "txtFiltro"
        Me.txtFiltro.Size = New System.Drawing.Size(100, 20)
        SuperTipSettings5.ImageListProvider = Nothing
        SuperTipSettings5.Text = "Cerca nella lista"
        Me.JanusSuperTip1.SetSuperTip(Me.txtFiltro, SuperTipSettings5)
        Me.txtFiltro.TabIndex = 6
        Me.txtFiltro.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        '
        'MenuAnno1
        '
        Me.MenuAnno1.Control = Me.cmbAnnoFiltro
        Me.MenuAnno1.Key = "MenuAnno"
        Me.MenuAnno1.Name = "MenuAnno1"
        '
        'cmbAnnoFiltro
        '
        Me.cmbAnnoFiltro.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cmbAnnoFiltro.Location = New System.Drawing.Point(533, 4)
        Me.cmbAnnoFiltro.Name = "cmbAnnoFiltro"
        Me.cmbAnnoFiltro.Size = New System.Drawing.Size(100, 20)
        SuperTipSettings1.ImageListProvider = Nothing
        SuperTipSettings1.Text = "Filtra per anno"
        Me.JanusSuperTip1.SetSuperTip(Me.cmbAnnoFiltro, SuperTipSettings1)
        Me.cmbAnnoFiltro.TabIndex = 4
        Me.cmbAnnoFiltro.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'MeseFiltro1
        '
        Me.MeseFiltro1.Control = Me.cmbMeseFiltro
        Me.MeseFiltro1.Key = "MeseFiltro"
        Me.MeseFiltro1.Name = "MeseFiltro1"
        '
        'cmbMeseFiltro
        '
        Me.cmbMeseFiltro.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cmbMeseFiltro.Location = New System.Drawing.Point(635, 4)
        Me.cmbMeseFiltro.Name = "cmbMeseFiltro"
        Me.cmbMeseFiltro.Size = New System.Drawing.Size(100, 20)
        SuperTipSettings2.ImageListProvider = Nothing
        SuperTipSettings2.Text = "Filtra per anno"
        Me.JanusSuperTip1.SetSuperTip(Me.cmbMeseFiltro, SuperTipSettings2)
        Me.cmbMeseFiltro.TabIndex = 5
        Me.cmbMeseFiltro.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'File
        '
        Me.File.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand5, Me.UiCommand23, Me.UiCommand12, Me.UiCommand27, Me.Esci1})
        Me.File.Key = "File"
        Me.File.Name = "File"
        Me.File.Text = "&File"
        '
        'UiCommand5
        '
        Me.UiCommand5.Key = "Anteprima di stampa"
        Me.UiCommand5.Name = "UiCommand5"
        '
        'UiCommand23
        '
        Me.UiCommand23.Key = "Stampa selezionati"
        Me.UiCommand23.Name = "UiCommand23"
        '
        'UiCommand12
        '
        Me.UiCommand12.Key = "Esporta in formato CSV"
        Me.UiCommand12.Name = "UiCommand12"
        '
        'UiCommand27
        '
        Me.UiCommand27.Key = "Ripristino Pannelli"
        Me.UiCommand27.Name = "UiCommand27"
        '
        'Esci1
        '
        Me.Esci1.Key = "Esci"
        Me.Esci1.Name = "Esci1"
        '
        'Esci
        '
        Me.Esci.ImageIndex = 1
        Me.Esci.Key = "Esci"
        Me.Esci.Name = "Esci"
        Me.Esci.Text = "&Esci"
        Me.Esci.ToolTipText = "Esci"
        '
        'Importa
        '
        Me.Importa.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand18})
        Me.Importa.Key = "Importa"
        Me.Importa.Name = "Importa"
        Me.Importa.Text = "&Impostazioni"
        '
        'UiCommand18
        '
        Me.UiCommand18.Key = "Importa Cartella"
        Me.UiCommand18.Name = "UiCommand18"
        '
        'UiCommand2
        '
        Me.UiCommand2.ImageIndex = 0
        Me.UiCommand2.Key = "Fatture elettroniche"
        Me.UiCommand2.Name = "UiCommand2"
        Me.UiCommand2.Text = "Importa s&ingola fattura"
        Me.UiCommand2.ToolTipText = "Importa singola fattura"
        '
        'UiCommand4
        '
        Me.UiCommand4.ImageIndex = 8
        Me.UiCommand4.Key = "Anteprima di stampa"
        Me.UiCommand4.Name = "UiCommand4"
        Me.UiCommand4.Text = "Anteprima di stampa"
        Me.UiCommand4.ToolTipText = "Anteprima di stampa"
        '
        'UiCommand7
        '
        Me.UiCommand7.Key = "Aggiungi campi alla lista"
        Me.UiCommand7.Name = "UiCommand7"
        Me.UiCommand7.Text = "Aggiungi campi alla lista"
        '
        'PBAR
        '
        Me.PBAR.CommandType = Janus.Windows.UI.CommandBars.CommandType.ControlContainer
        Me.PBAR.Key = "PBAR"
        Me.PBAR.Name = "PBAR"
        '
        'FILTRO
        '
        Me.FILTRO.CommandStyle = Janus.Windows.UI.CommandBars.CommandStyle.TextImage
        Me.FILTRO.CommandType = Janus.Windows.UI.CommandBars.CommandType.ControlContainer
        Me.FILTRO.Control = Me.txtFiltro
        Me.FILTRO.Key = "FILTRO"
        Me.FILTRO.Name = "FILTRO"
        Me.FILTRO.Text = "Cerca nella lista:"
        '
        'UiCommand10
        '
        Me.UiCommand10.CommandStyle = Janus.Windows.UI.CommandBars.CommandStyle.Image
        Me.UiCommand10.ImageIndex = 4
        Me.UiCommand10.Key = "Esporta in formato CSV"
        Me.UiCommand10.Name = "UiCommand10"
        Me.UiCommand10.Text = "Esporta in formato CSV"
        Me.UiCommand10.ToolTipText = "Esporta in formato CSV"
        '
        'Espandi
        '
        Me.Espandi.Key = "Espandi"
        Me.Espandi.Name = "Espandi"
        Me.Espandi.Text = "Espandi"
        '
        'Comprimi
        '
        Me.Comprimi.Key = "Comprimi"
        Me.Comprimi.Name = "Comprimi"
        Me.Comprimi.Text = "Comprimi"
        '
        'ABOUT
        '
        Me.ABOUT.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand14, Me.UiCommand16})
        Me.ABOUT.Key = "ABOUT"
        Me.ABOUT.Name = "ABOUT"
        Me.ABOUT.Text = "&?"
        '
        'UiCommand14
        '
        Me.UiCommand14.Key = "Informazioni su..."
        Me.UiCommand14.Name = "UiCommand14"
        '
        'UiCommand16
        '
        Me.UiCommand16.Key = "Controllo aggiornamenti"
        Me.UiCommand16.Name = "UiCommand16"
        '
        'UiCommand13
        '
        Me.UiCommand13.Key = "Informazioni su..."
        Me.UiCommand13.Name = "UiCommand13"
        Me.UiCommand13.Text = "Informazioni su..."
        '
        'UiCommand15
        '
        Me.UiCommand15.Key = "Controllo aggiornamenti"
        Me.UiCommand15.Name = "UiCommand15"
        Me.UiCommand15.Text = "Controllo aggiornamenti"
        '
        'Raggruppa
        '
        Me.Raggruppa.Key = "Raggruppa"
        Me.Raggruppa.Name = "Raggruppa"
        Me.Raggruppa.Text = "Raggruppa"
        '
        'UiCommand6
        '
        Me.UiCommand6.ImageIndex = 5
        Me.UiCommand6.Key = "Importa Cartella"
        Me.UiCommand6.Name = "UiCommand6"
        Me.UiCommand6.Text = "Imposta cartella di lavoro"
        Me.UiCommand6.ToolTipText = "Importa Cartella"
        '
        'UiCommand20
        '
        Me.UiCommand20.ImageIndex = 7
        Me.UiCommand20.Key = "Svuota lista"
        Me.UiCommand20.Name = "UiCommand20"
        Me.UiCommand20.Text = "Svuota lista"
        Me.UiCommand20.ToolTipText = "Svuota lista"
        '
        'UiCommand22
        '
        Me.UiCommand22.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand19, Me.UiCommand21})
        Me.UiCommand22.CommandType = Janus.Windows.UI.CommandBars.CommandType.ButtonMenu
        Me.UiCommand22.ImageIndex = 3
        Me.UiCommand22.Key = "Stampa selezionati"
        Me.UiCommand22.Name = "UiCommand22"
        Me.UiCommand22.Text = "Stampa selezionati"
        '
        'UiCommand26
        '
        Me.UiCommand26.Key = "Ripristino Pannelli"
        Me.UiCommand26.Name = "UiCommand26"
        Me.UiCommand26.Text = "Ripristino Visualizzazione"
        '
        'MenuAnno
        '
        Me.MenuAnno.CommandType = Janus.Windows.UI.CommandBars.CommandType.ControlContainer
        Me.MenuAnno.Control = Me.cmbAnnoFiltro
        Me.MenuAnno.Description = "Anno"
        Me.MenuAnno.Key = "MenuAnno"
        Me.MenuAnno.Name = "MenuAnno"
        Me.MenuAnno.Text = "Anno"
        Me.MenuAnno.ToolTipText = "Anno"
        '
        'MeseFiltro
        '
        Me.MeseFiltro.CommandType = Janus.Windows.UI.CommandBars.CommandType.ControlContainer
        Me.MeseFiltro.Control = Me.cmbMeseFiltro
        Me.MeseFiltro.Key = "MeseFiltro"
        Me.MeseFiltro.Name = "MeseFiltro"
        Me.MeseFiltro.Text = "Mese"
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(0, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandBars.AddRange(New Janus.Windows.UI.CommandBars.UICommandBar() {Me.UiCommandBar1, Me.UiCommandBar2})
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Controls.Add(Me.UiCommandBar1)
        Me.TopRebar1.Controls.Add(Me.UiCommandBar2)
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(1037, 50)
        '
        'JanusSuperTip1
        '
        Me.JanusSuperTip1.AutoPopDelay = 2000
        Me.JanusSuperTip1.ImageList = Nothing
        '
        'cmbModulo
        '
        Me.cmbModulo.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cmbModulo.Location = New System.Drawing.Point(1, 7)
        Me.cmbModulo.Name = "cmbModulo"
        Me.cmbModulo.Size = New System.Drawing.Size(93, 20)
        SuperTipSettings3.ImageListProvider = Nothing
        SuperTipSettings3.Text = "Filtra per anno"
        Me.JanusSuperTip1.SetSuperTip(Me.cmbModulo, SuperTipSettings3)
        Me.cmbModulo.TabIndex = 6
        Me.cmbModulo.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'UiStatusBar
        '
        Me.UiStatusBar.Location = New System.Drawing.Point(0, 706)
        Me.UiStatusBar.Name = "UiStatusBar"
        UiStatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        UiStatusBarPanel1.BorderColor = System.Drawing.Color.Empty
        UiStatusBarPanel1.Key = "pgbTempo"
        UiStatusBarPanel1.PanelType = Janus.Windows.UI.StatusBar.StatusBarPanelType.ProgressBar
        UiStatusBarPanel1.ProgressBarValue = 0
        UiStatusBarPanel1.Visible = False
        Me.UiStatusBar.Panels.AddRange(New Janus.Windows.UI.StatusBar.UIStatusBarPanel() {UiStatusBarPanel1})
        Me.UiStatusBar.Size = New System.Drawing.Size(1037, 23)
        Me.UiStatusBar.TabIndex = 6
        Me.UiStatusBar.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'UiPanelManager1
        '
        Me.UiPanelManager1.ContainerControl = Me
        Me.UiPanelManager1.OfficeCustomColor = System.Drawing.Color.Transparent
        Me.UiPanelManager1.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2010
        Me.UiPanelGroup1.Id = New System.Guid("5d549938-3510-4771-af98-18bf7a5dac7f")
        Me.uiPanelCedente.Id = New System.Guid("d653e65d-be19-41f8-bc9b-02007e112898")
        Me.UiPanelGroup1.Panels.Add(Me.uiPanelCedente)
        Me.uiPanelCessionari.Id = New System.Guid("41fe2fbb-f66d-48a8-b934-e124c2233f9a")
        Me.UiPanelGroup1.Panels.Add(Me.uiPanelCessionari)
        Me.UiPanelManager1.Panels.Add(Me.UiPanelGroup1)
        Me.uiPanelMezzo.Id = New System.Guid("ebb472fd-680a-4e63-b598-98334bd53424")
        Me.UiPanelManager1.Panels.Add(Me.uiPanelMezzo)
        Me.uiPanelAnteprima.Id = New System.Guid("dbea1ca8-b188-4a99-a0dc-1b9491a1896b")
        Me.UiPanelManager1.Panels.Add(Me.uiPanelAnteprima)
        '
        'Design Time Panel Info:
        '
        Me.UiPanelManager1.BeginPanelInfo()
        Me.UiPanelManager1.AddDockPanelInfo(New System.Guid("dbea1ca8-b188-4a99-a0dc-1b9491a1896b"), Janus.Windows.UI.Dock.PanelDockStyle.Right, New System.Drawing.Size(33, 650), True)
        Me.UiPanelManager1.AddDockPanelInfo(New System.Guid("5d549938-3510-4771-af98-18bf7a5dac7f"), Janus.Windows.UI.Dock.PanelGroupStyle.Tab, Janus.Windows.UI.Dock.PanelDockStyle.Left, False, New System.Drawing.Size(243, 650), True)
        Me.UiPanelManager1.AddDockPanelInfo(New System.Guid("d653e65d-be19-41f8-bc9b-02007e112898"), New System.Guid("5d549938-3510-4771-af98-18bf7a5dac7f"), 191, True)
        Me.UiPanelManager1.AddDockPanelInfo(New System.Guid("41fe2fbb-f66d-48a8-b934-e124c2233f9a"), New System.Guid("5d549938-3510-4771-af98-18bf7a5dac7f"), 192, True)
        Me.UiPanelManager1.AddDockPanelInfo(New System.Guid("ebb472fd-680a-4e63-b598-98334bd53424"), Janus.Windows.UI.Dock.PanelDockStyle.Left, New System.Drawing.Size(755, 650), True)
        Me.UiPanelManager1.AddFloatingPanelInfo(New System.Guid("41fe2fbb-f66d-48a8-b934-e124c2233f9a"), New System.Drawing.Point(312, 541), New System.Drawing.Size(200, 200), False)
        Me.UiPanelManager1.AddFloatingPanelInfo(New System.Guid("dbea1ca8-b188-4a99-a0dc-1b9491a1896b"), New System.Drawing.Point(1176, 495), New System.Drawing.Size(200, 200), False)
        Me.UiPanelManager1.AddFloatingPanelInfo(New System.Guid("d653e65d-be19-41f8-bc9b-02007e112898"), New System.Drawing.Point(-1, -1), New System.Drawing.Size(-1, -1), False)
        Me.UiPanelManager1.AddFloatingPanelInfo(New System.Guid("ebb472fd-680a-4e63-b598-98334bd53424"), New System.Drawing.Point(-1, -1), New System.Drawing.Size(-1, -1), False)
        Me.UiPanelManager1.EndPanelInfo()
        '
        'UiPanelGroup1
        '
        Me.UiPanelGroup1.Location = New System.Drawing.Point(3, 53)
        Me.UiPanelGroup1.Name = "UiPanelGroup1"
        Me.UiPanelGroup1.Size = New System.Drawing.Size(243, 650)
        Me.UiPanelGroup1.TabIndex = 11
        '
        'uiPanelCedente
        '
        Me.uiPanelCedente.CloseButtonVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.uiPanelCedente.InnerContainer = Me.uiPanelCedenteContainer
        Me.uiPanelCedente.Location = New System.Drawing.Point(0, 0)
        Me.uiPanelCedente.Name = "uiPanelCedente"
        Me.uiPanelCedente.Size = New System.Drawing.Size(239, 323)
        Me.uiPanelCedente.TabIndex = 4
        Me.uiPanelCedente.Text = "Cedenti"
        '
        'uiPanelCedenteContainer
        '
        Me.uiPanelCedenteContainer.Controls.Add(Me.grCedenti)
        Me.uiPanelCedenteContainer.Controls.Add(Me.txtCercaCedenti)
        Me.uiPanelCedenteContainer.Location = New System.Drawing.Point(1, 23)
        Me.uiPanelCedenteContainer.Name = "uiPanelCedenteContainer"
        Me.uiPanelCedenteContainer.Size = New System.Drawing.Size(237, 299)
        Me.uiPanelCedenteContainer.TabIndex = 0
        '
        'grCedenti
        '
        Me.grCedenti.AllowCardSizing = False
        Me.grCedenti.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grCedenti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grCedenti.BorderStyle = Janus.Windows.GridEX.BorderStyle.None
        Me.grCedenti.BuiltInTextsData = "<LocalizableData ID=""LocalizableStrings"" Collection=""true""><GroupByBoxInfo>Tra" &
    "scina qui una colonna per raggruppare la lista</GroupByBoxInfo></LocalizableData>"
        Me.grCedenti.ColumnAutoResize = True
        grCedenti_DesignTimeLayout.LayoutString = resources.GetString("grCedenti_DesignTimeLayout.LayoutString")
        Me.grCedenti.DesignTimeLayout = grCedenti_DesignTimeLayout
        Me.grCedenti.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.ConditionOperatorDropDown
        Me.grCedenti.GroupByBoxVisible = False
        Me.grCedenti.Hierarchical = True
        Me.grCedenti.HierarchicalExpandBoxStyle = Janus.Windows.GridEX.ExpandBoxStyle.Office2007
        Me.grCedenti.Location = New System.Drawing.Point(0, 20)
        Me.grCedenti.Name = "grCedenti"
        Me.grCedenti.Size = New System.Drawing.Size(236, 279)
        Me.grCedenti.TabIndex = 7
        Me.grCedenti.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        '
        'txtCercaCedenti
        '
        Me.txtCercaCedenti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCercaCedenti.BorderStyle = Janus.Windows.GridEX.BorderStyle.None
        Me.txtCercaCedenti.ButtonImage = CType(resources.GetObject("txtCercaCedenti.ButtonImage"), System.Drawing.Image)
        Me.txtCercaCedenti.ButtonStyle = Janus.Windows.GridEX.EditControls.EditButtonStyle.Custom
        Me.txtCercaCedenti.Location = New System.Drawing.Point(0, 0)
        Me.txtCercaCedenti.Name = "txtCercaCedenti"
        Me.txtCercaCedenti.Size = New System.Drawing.Size(233, 22)
        Me.txtCercaCedenti.TabIndex = 1
        '
        'uiPanelCessionari
        '
        Me.uiPanelCessionari.CloseButtonVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.uiPanelCessionari.FloatingLocation = New System.Drawing.Point(312, 541)
        Me.uiPanelCessionari.InnerContainer = Me.uiPanelCessionariContainer
        Me.uiPanelCessionari.Location = New System.Drawing.Point(0, 327)
        Me.uiPanelCessionari.Name = "uiPanelCessionari"
        Me.uiPanelCessionari.Size = New System.Drawing.Size(239, 323)
        Me.uiPanelCessionari.TabIndex = 4
        Me.uiPanelCessionari.Text = "Cessionari"
        '
        'uiPanelCessionariContainer
        '
        Me.uiPanelCessionariContainer.Controls.Add(Me.grCessionari)
        Me.uiPanelCessionariContainer.Controls.Add(Me.txtCercaCessionari)
        Me.uiPanelCessionariContainer.Location = New System.Drawing.Point(1, 23)
        Me.uiPanelCessionariContainer.Name = "uiPanelCessionariContainer"
        Me.uiPanelCessionariContainer.Size = New System.Drawing.Size(237, 299)
        Me.uiPanelCessionariContainer.TabIndex = 0
        '
        'grCessionari
        '
        Me.grCessionari.AllowCardSizing = False
        Me.grCessionari.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grCessionari.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grCessionari.BorderStyle = Janus.Windows.GridEX.BorderStyle.None
        Me.grCessionari.BuiltInTextsData = "<LocalizableData ID=""LocalizableStrings"" Collection=""true""><GroupByBoxInfo>Tra" &
    "scina qui una colonna per raggruppare la lista</GroupByBoxInfo></LocalizableData>"
        Me.grCessionari.ColumnAutoResize = True
        grCessionari_DesignTimeLayout.LayoutString = resources.GetString("grCessionari_DesignTimeLayout.LayoutString")
        Me.grCessionari.DesignTimeLayout = grCessionari_DesignTimeLayout
        Me.grCessionari.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.ConditionOperatorDropDown
        Me.grCessionari.GroupByBoxVisible = False
        Me.grCessionari.Hierarchical = True
        Me.grCessionari.HierarchicalExpandBoxStyle = Janus.Windows.GridEX.ExpandBoxStyle.Office2007
        Me.grCessionari.Location = New System.Drawing.Point(1, 20)
        Me.grCessionari.Name = "grCessionari"
        Me.grCessionari.Size = New System.Drawing.Size(236, 277)
        Me.grCessionari.TabIndex = 9
        Me.grCessionari.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        '
        'txtCercaCessionari
        '
        Me.txtCercaCessionari.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCercaCessionari.BorderStyle = Janus.Windows.GridEX.BorderStyle.None
        Me.txtCercaCessionari.ButtonImage = CType(resources.GetObject("txtCercaCessionari.ButtonImage"), System.Drawing.Image)
        Me.txtCercaCessionari.ButtonStyle = Janus.Windows.GridEX.EditControls.EditButtonStyle.Custom
        Me.txtCercaCessionari.Location = New System.Drawing.Point(0, 0)
        Me.txtCercaCessionari.Name = "txtCercaCessionari"
        Me.txtCercaCessionari.Size = New System.Drawing.Size(233, 22)
        Me.txtCercaCessionari.TabIndex = 8
        '
        'uiPanelMezzo
        '
        Me.uiPanelMezzo.CaptionVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.uiPanelMezzo.CloseButtonVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.uiPanelMezzo.InnerContainer = Me.uiPanelMezzoContainer
        Me.uiPanelMezzo.Location = New System.Drawing.Point(246, 53)
        Me.uiPanelMezzo.Name = "uiPanelMezzo"
        Me.uiPanelMezzo.Size = New System.Drawing.Size(755, 650)
        Me.uiPanelMezzo.TabIndex = 4
        Me.uiPanelMezzo.Text = "Lista"
        '
        'uiPanelMezzoContainer
        '
        Me.uiPanelMezzoContainer.Controls.Add(Me.rptcLista)
        Me.uiPanelMezzoContainer.Location = New System.Drawing.Point(1, 1)
        Me.uiPanelMezzoContainer.Name = "uiPanelMezzoContainer"
        Me.uiPanelMezzoContainer.Size = New System.Drawing.Size(749, 648)
        Me.uiPanelMezzoContainer.TabIndex = 0
        '
        'uiPanelAnteprima
        '
        Me.uiPanelAnteprima.CloseButtonVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.uiPanelAnteprima.FloatingLocation = New System.Drawing.Point(1176, 495)
        Me.uiPanelAnteprima.InnerContainer = Me.uiPanelAnteprimaContainer
        Me.uiPanelAnteprima.Location = New System.Drawing.Point(1001, 53)
        Me.uiPanelAnteprima.Name = "uiPanelAnteprima"
        Me.uiPanelAnteprima.Size = New System.Drawing.Size(33, 650)
        Me.uiPanelAnteprima.TabIndex = 4
        Me.uiPanelAnteprima.Text = "Anteprima"
        '
        'uiPanelAnteprimaContainer
        '
        Me.uiPanelAnteprimaContainer.Controls.Add(Me.cmbModulo)
        Me.uiPanelAnteprimaContainer.Controls.Add(Me.uiZoom)
        Me.uiPanelAnteprimaContainer.Controls.Add(Me.cmdStampa)
        Me.uiPanelAnteprimaContainer.Controls.Add(Me.lblDescFatt)
        Me.uiPanelAnteprimaContainer.Controls.Add(Me.wbAnteprima)
        Me.uiPanelAnteprimaContainer.Location = New System.Drawing.Point(1, 23)
        Me.uiPanelAnteprimaContainer.Name = "uiPanelAnteprimaContainer"
        Me.uiPanelAnteprimaContainer.Size = New System.Drawing.Size(31, 626)
        Me.uiPanelAnteprimaContainer.TabIndex = 0
        '
        'uiZoom
        '
        Me.uiZoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiZoom.LargeChange = 1
        Me.uiZoom.Location = New System.Drawing.Point(3, 591)
        Me.uiZoom.Maximum = 150
        Me.uiZoom.Minimum = 50
        Me.uiZoom.Name = "uiZoom"
        Me.uiZoom.Size = New System.Drawing.Size(25, 32)
        Me.uiZoom.TabIndex = 4
        Me.uiZoom.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.uiZoom.Value = 100
        '
        'cmdStampa
        '
        Me.cmdStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStampa.Image = CType(resources.GetObject("cmdStampa.Image"), System.Drawing.Image)
        Me.cmdStampa.Location = New System.Drawing.Point(-2, 0)
        Me.cmdStampa.Name = "cmdStampa"
        Me.cmdStampa.Size = New System.Drawing.Size(33, 34)
        Me.cmdStampa.TabIndex = 3
        Me.cmdStampa.ToolTipText = "Stampa"
        Me.cmdStampa.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lblDescFatt
        '
        Me.lblDescFatt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescFatt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescFatt.Location = New System.Drawing.Point(100, 0)
        Me.lblDescFatt.Name = "lblDescFatt"
        Me.lblDescFatt.Size = New System.Drawing.Size(0, 34)
        Me.lblDescFatt.TabIndex = 2
        Me.lblDescFatt.Text = "FATTURA NUMERO 52 DEL 10/10/2018"
        Me.lblDescFatt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'wbAnteprima
        '
        Me.wbAnteprima.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbAnteprima.Location = New System.Drawing.Point(0, 35)
        Me.wbAnteprima.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbAnteprima.Name = "wbAnteprima"
        Me.wbAnteprima.Size = New System.Drawing.Size(31, 550)
        Me.wbAnteprima.TabIndex = 1
        '
        'UiCommand1
        '
        Me.UiCommand1.Key = "Stampa diretta su stampante predefinita"
        Me.UiCommand1.Name = "UiCommand1"
        Me.UiCommand1.Text = "Stampa diretta su stampante predefinita"
        '
        'UiCommand3
        '
        Me.UiCommand3.Key = "Stampa in pdf"
        Me.UiCommand3.Name = "UiCommand3"
        Me.UiCommand3.Text = "Stampa in pdf"
        '
        'UiCommand19
        '
        Me.UiCommand19.Key = "Stampa diretta su stampante predefinita"
        Me.UiCommand19.Name = "UiCommand19"
        '
        'UiCommand21
        '
        Me.UiCommand21.Key = "Stampa in pdf"
        Me.UiCommand21.Name = "UiCommand21"
        '
        'frmElenco
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1037, 729)
        Me.Controls.Add(Me.uiPanelAnteprima)
        Me.Controls.Add(Me.uiPanelMezzo)
        Me.Controls.Add(Me.UiPanelGroup1)
        Me.Controls.Add(Me.UiStatusBar)
        Me.Controls.Add(Me.TopRebar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmElenco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZallaFen Visualizza e Stampa Fatture Elettroniche"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.rptcLista, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MRIGHI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiCommandBar2.ResumeLayout(False)
        Me.UiCommandBar2.PerformLayout()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TopRebar1.ResumeLayout(False)
        CType(Me.UiPanelManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiPanelGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiPanelGroup1.ResumeLayout(False)
        CType(Me.uiPanelCedente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelCedente.ResumeLayout(False)
        Me.uiPanelCedenteContainer.ResumeLayout(False)
        Me.uiPanelCedenteContainer.PerformLayout()
        CType(Me.grCedenti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPanelCessionari, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelCessionari.ResumeLayout(False)
        Me.uiPanelCessionariContainer.ResumeLayout(False)
        Me.uiPanelCessionariContainer.PerformLayout()
        CType(Me.grCessionari, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPanelMezzo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelMezzo.ResumeLayout(False)
        Me.uiPanelMezzoContainer.ResumeLayout(False)
        CType(Me.uiPanelAnteprima, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelAnteprima.ResumeLayout(False)
        Me.uiPanelAnteprimaContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rptcLista As Janus.Windows.GridEX.GridEX
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents UiCommandManager1 As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiCommandBar1 As Janus.Windows.UI.CommandBars.UICommandBar
    Friend WithEvents File1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Importa1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommandBar2 As Janus.Windows.UI.CommandBars.UICommandBar
    Friend WithEvents File As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand5 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Esci1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Esci As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Importa As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand4 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiCommand7 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents MRIGHI As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents UiCommand8 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand9 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents PBAR As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents txtFiltro As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents FILTRO1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents FILTRO As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents JanusSuperTip1 As Janus.Windows.Common.JanusSuperTip
    Friend WithEvents UiCommand11 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand12 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand10 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Espandi As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Comprimi As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Espandi1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Comprimi1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents ABOUT1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents ABOUT As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand14 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand16 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand13 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand15 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Raggruppa As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Raggruppa1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand17 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand18 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand6 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiStatusBar As Janus.Windows.UI.StatusBar.UIStatusBar
    Friend WithEvents UiCommand20 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents uiPanelCedente As Janus.Windows.UI.Dock.UIPanel
    Friend WithEvents uiPanelCedenteContainer As Janus.Windows.UI.Dock.UIPanelInnerContainer
    Friend WithEvents UiPanelManager1 As Janus.Windows.UI.Dock.UIPanelManager
    Friend WithEvents uiPanelMezzo As Janus.Windows.UI.Dock.UIPanel
    Friend WithEvents uiPanelMezzoContainer As Janus.Windows.UI.Dock.UIPanelInnerContainer
    Friend WithEvents UiPanelGroup1 As Janus.Windows.UI.Dock.UIPanelGroup
    Friend WithEvents uiPanelAnteprima As Janus.Windows.UI.Dock.UIPanel
    Friend WithEvents uiPanelAnteprimaContainer As Janus.Windows.UI.Dock.UIPanelInnerContainer
    Friend WithEvents uiPanelCessionari As Janus.Windows.UI.Dock.UIPanel
    Friend WithEvents uiPanelCessionariContainer As Janus.Windows.UI.Dock.UIPanelInnerContainer
    Friend WithEvents grCedenti As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtCercaCedenti As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents grCessionari As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtCercaCessionari As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents wbAnteprima As System.Windows.Forms.WebBrowser
    Friend WithEvents cmdStampa As Janus.Windows.EditControls.UIButton
    Friend WithEvents lblDescFatt As System.Windows.Forms.Label
    Friend WithEvents UiCommand24 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand23 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand22 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand25 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand27 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand26 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmbAnnoFiltro As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents MenuAnno1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents MenuAnno As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents MeseFiltro As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmbMeseFiltro As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents MeseFiltro1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents uiZoom As Janus.Windows.EditControls.UITrackBar
    Friend WithEvents cmbModulo As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiCommand19 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand21 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand3 As Janus.Windows.UI.CommandBars.UICommand
End Class
