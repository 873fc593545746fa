Partial Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Creates and lays out the controls the code uses. Tab pages and nav items are added in the
    ''' order the code indexes them (an item's index in navBarControl.Items is the tab it opens).
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.barManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.bar1 = New DevExpress.XtraBars.Bar()
        Me.mFile = New DevExpress.XtraBars.BarSubItem()
        Me.mHelp = New DevExpress.XtraBars.BarSubItem()
        Me.iNew = New DevExpress.XtraBars.BarButtonItem()
        Me.iOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.iSaveAs = New DevExpress.XtraBars.BarButtonItem()
        Me.iPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.iExit = New DevExpress.XtraBars.BarButtonItem()
        Me.iEditFluidProperties = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.CheckForUpdatesToolStripMenuItem = New DevExpress.XtraBars.BarButtonItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.UpdateController1 = New Kjs.AppLife.Update.Controller.UpdateController()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusStripUpdateDisplay1 = New Kjs.AppLife.Update.Controller.StatusStripUpdateDisplay()
        Me.splitContainerControl = New DevExpress.XtraEditors.SplitContainerControl()
        Me.navBarControl = New DevExpress.XtraNavBar.NavBarControl()
        Me.groupMeter = New DevExpress.XtraNavBar.NavBarGroup()
        Me.groupGraph = New DevExpress.XtraNavBar.NavBarGroup()
        Me.groupProject = New DevExpress.XtraNavBar.NavBarGroup()
        Me.groupReports = New DevExpress.XtraNavBar.NavBarGroup()
        Me.itemFluid = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemMeterSelection = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemGraph = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemGeneral = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemCustomer = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemMeterForm = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemMeterFormPreview = New DevExpress.XtraNavBar.NavBarItem()
        Me.xTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.xTabPageFluid = New DevExpress.XtraTab.XtraTabPage()
        Me.xTabPageMeterSelection = New DevExpress.XtraTab.XtraTabPage()
        Me.xTabPageGraph = New DevExpress.XtraTab.XtraTabPage()
        Me.xTabPageGeneral = New DevExpress.XtraTab.XtraTabPage()
        Me.xTabPageCustomer = New DevExpress.XtraTab.XtraTabPage()
        Me.xTabPageMeterForm = New DevExpress.XtraTab.XtraTabPage()
        Me.xTabPageMouse = New DevExpress.XtraTab.XtraTabPage()
        Me.xTabPageCalculationResults = New DevExpress.XtraTab.XtraTabPage()
        Me.xTabPageOptions = New DevExpress.XtraTab.XtraTabPage()
        ' Fluid page
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboFluidMedium = New System.Windows.Forms.ComboBox()
        Me.chkCustomFluid = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cboFluidType = New System.Windows.Forms.ComboBox()
        Me.lblFluidName = New System.Windows.Forms.Label()
        Me.cboFluidName = New System.Windows.Forms.ComboBox()
        Me.txtFluidName = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFlowMin = New DevExpress.XtraEditors.TextEdit()
        Me.cboUnitsFlow = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFlowMax = New DevExpress.XtraEditors.TextEdit()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.cboBase = New System.Windows.Forms.ComboBox()
        Me.btnEditBase = New DevExpress.XtraEditors.DropDownButton()
        Me.PopupControlContainer1 = New DevExpress.XtraBars.PopupControlContainer()
        Me.lblBaseTemperature = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPressureBase = New DevExpress.XtraEditors.TextEdit()
        Me.lblBasePressure = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTemperatureBase = New DevExpress.XtraEditors.TextEdit()
        Me.lblBaseTemp = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cboBaseUnitSelection = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPressureNorm = New DevExpress.XtraEditors.TextEdit()
        Me.cboUnitsPressure = New System.Windows.Forms.ComboBox()
        Me.PopupContainerEdit1 = New DevExpress.XtraEditors.PopupContainerEdit()
        Me.PopupContainerControl1 = New DevExpress.XtraEditors.PopupContainerControl()
        Me.rdoGauge = New System.Windows.Forms.RadioButton()
        Me.rdoAbsolute = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTemperatureNorm = New DevExpress.XtraEditors.TextEdit()
        Me.cboUnitsTemperature = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdoDensity = New System.Windows.Forms.RadioButton()
        Me.lblDensity = New System.Windows.Forms.Label()
        Me.txtDensityNorm = New DevExpress.XtraEditors.TextEdit()
        Me.cboUnitsDensity = New System.Windows.Forms.ComboBox()
        Me.lblViscosity = New System.Windows.Forms.Label()
        Me.txtViscosityNorm = New DevExpress.XtraEditors.TextEdit()
        Me.cboUnitsViscosity = New System.Windows.Forms.ComboBox()
        Me.rdoSG = New System.Windows.Forms.RadioButton()
        Me.lblSG = New System.Windows.Forms.Label()
        Me.txtSpgNorm = New DevExpress.XtraEditors.TextEdit()
        Me.txtSGunits = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSpgBase = New DevExpress.XtraEditors.TextEdit()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.txtZnorm = New DevExpress.XtraEditors.TextEdit()
        Me.cboVaporPressure = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtZbase = New DevExpress.XtraEditors.TextEdit()
        Me.rdoMW = New System.Windows.Forms.RadioButton()
        Me.lblMW = New System.Windows.Forms.Label()
        Me.txtMW = New DevExpress.XtraEditors.TextEdit()
        Me.lblHeatRatio = New System.Windows.Forms.Label()
        Me.txtSpecificHeatRatio = New DevExpress.XtraEditors.TextEdit()
        Me.lblK = New System.Windows.Forms.Label()
        Me.GroupBoxZ = New System.Windows.Forms.GroupBox()
        Me.chkUseDefaultZmethod = New System.Windows.Forms.CheckBox()
        Me.cboZmethod = New System.Windows.Forms.ComboBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnNextFluid = New System.Windows.Forms.Button()
        ' Meter selection page
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colModel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMinFlow = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMaxFlow = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFlowUnit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInRangeMin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInRangeMax = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colstrErrorPressureVapor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colstrErrorLinePressure = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colstrErrorDiffPressure = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnBackMeterSelection = New System.Windows.Forms.Button()
        Me.btnNextMeterSelection = New System.Windows.Forms.Button()
        ' Graph page
        Me.ChartControl1 = New DevExpress.XtraCharts.ChartControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblSensorPN = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.lblMinFlow = New DevExpress.XtraEditors.LabelControl()
        Me.lblMaxFlow = New DevExpress.XtraEditors.LabelControl()
        Me.lblCursorFlow = New DevExpress.XtraEditors.LabelControl()
        Me.lblUnitFlow = New DevExpress.XtraEditors.LabelControl()
        Me.lblMinError = New DevExpress.XtraEditors.LabelControl()
        Me.lblMaxError = New DevExpress.XtraEditors.LabelControl()
        Me.lblCursorError = New DevExpress.XtraEditors.LabelControl()
        Me.lblMinDP = New DevExpress.XtraEditors.LabelControl()
        Me.lblMaxDP = New DevExpress.XtraEditors.LabelControl()
        Me.lblCursorDP = New DevExpress.XtraEditors.LabelControl()
        Me.cboUnitsDP = New System.Windows.Forms.ComboBox()
        Me.lblMinVelocity = New DevExpress.XtraEditors.LabelControl()
        Me.lblMaxVelocity = New DevExpress.XtraEditors.LabelControl()
        Me.lblCursorVelocity = New DevExpress.XtraEditors.LabelControl()
        Me.cboUnitsVelocity = New System.Windows.Forms.ComboBox()
        Me.lblMinReynolds = New DevExpress.XtraEditors.LabelControl()
        Me.lblMaxReynolds = New DevExpress.XtraEditors.LabelControl()
        Me.lblCursorReynolds = New DevExpress.XtraEditors.LabelControl()
        Me.chkShowLegend = New DevExpress.XtraEditors.CheckEdit()
        Me.chkShowFlowRange = New DevExpress.XtraEditors.CheckEdit()
        Me.chkShowSuggestedRange = New DevExpress.XtraEditors.CheckEdit()
        Me.chkShowReynolds = New DevExpress.XtraEditors.CheckEdit()
        Me.btnBackResultsGraph = New System.Windows.Forms.Button()
        Me.btnNextResultsGraph = New System.Windows.Forms.Button()
        ' Project and customer pages
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtProjectName = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtTagNumber = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.btnFillDate = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtSaleRep = New System.Windows.Forms.TextBox()
        Me.btnBackGeneral = New System.Windows.Forms.Button()
        Me.btnNextGeneral = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.btnBackCustomer = New System.Windows.Forms.Button()
        Me.btnNextCustomer = New System.Windows.Forms.Button()
        ' Meter form, nav hit-test, calculation results and options pages
        Me.PrintControl1 = New DevExpress.XtraPrinting.Control.PrintControl()
        Me.label3 = New DevExpress.XtraEditors.LabelControl()
        Me.lbHitTest = New DevExpress.XtraEditors.TextEdit()
        Me.label4 = New DevExpress.XtraEditors.LabelControl()
        Me.lbGroup = New DevExpress.XtraEditors.TextEdit()
        Me.label5 = New DevExpress.XtraEditors.LabelControl()
        Me.lbIndex = New DevExpress.XtraEditors.TextEdit()
        Me.label6 = New DevExpress.XtraEditors.LabelControl()
        Me.lbLink = New DevExpress.XtraEditors.TextEdit()
        Me.label7 = New DevExpress.XtraEditors.LabelControl()
        Me.lbPoint = New DevExpress.XtraEditors.TextEdit()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.lblFlowRateUnitSelection = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.lblMassVolumeSelected = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lblMassVolumeConversion = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cboFlowUnitConversion = New System.Windows.Forms.ComboBox()

        Me.SuspendLayout()
        Me.splitContainerControl.SuspendLayout()

        ' Menu bar: File, Edit fluid properties, New calculation, Help
        Me.iNew.Caption = "New"
        Me.iOpen.Caption = "Open..."
        Me.iSaveAs.Caption = "Save As..."
        Me.iPrint.Caption = "Print..."
        Me.iExit.Caption = "Exit"
        Me.mFile.Caption = "File"
        Me.mFile.AddItems(New DevExpress.XtraBars.BarItem() {Me.iNew, Me.iOpen, Me.iSaveAs, Me.iPrint, Me.iExit})
        Me.iEditFluidProperties.Caption = "Edit Fluid Properties"
        Me.BarButtonItem1.Caption = "New Calculation"
        Me.CheckForUpdatesToolStripMenuItem.Caption = "Check for Updates"
        Me.mHelp.Caption = "Help"
        Me.mHelp.AddItems(New DevExpress.XtraBars.BarItem() {Me.CheckForUpdatesToolStripMenuItem})
        Me.bar1.BarName = "Main menu"
        Me.bar1.AddItems(New DevExpress.XtraBars.BarItem() {Me.mFile, Me.iEditFluidProperties, Me.BarButtonItem1, Me.mHelp})
        Me.barManager.Bars.Add(Me.bar1)
        Me.barManager.Form = Me

        Me.Timer1.Interval = 500
        Me.Timer1.Enabled = True
        Me.Timer2.Interval = 1000
        Me.StatusStripUpdateDisplay1.UpdateController = Me.UpdateController1
        Me.StatusStrip1.Items.Add(Me.StatusStripUpdateDisplay1)

        ' Navigation: groups 0 Meter, 1 Graph, 2 Project, 3 Reports; items 0 to 6 = tab pages 0 to 6
        Me.itemFluid.Caption = "Fluid"
        Me.itemMeterSelection.Caption = "Meter Selection"
        Me.itemGraph.Caption = "Graph"
        Me.itemGeneral.Caption = "General"
        Me.itemCustomer.Caption = "Customer"
        Me.itemMeterForm.Caption = "Meter Form"
        Me.itemMeterFormPreview.Caption = "Meter Form Preview"
        Me.navBarControl.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.itemFluid, Me.itemMeterSelection, Me.itemGraph, Me.itemGeneral, Me.itemCustomer, Me.itemMeterForm, Me.itemMeterFormPreview})
        Me.groupMeter.Caption = "Meter"
        Me.groupMeter.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.itemFluid), New DevExpress.XtraNavBar.NavBarItemLink(Me.itemMeterSelection)})
        Me.groupGraph.Caption = "Graph"
        Me.groupGraph.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.itemGraph)})
        Me.groupProject.Caption = "Project"
        Me.groupProject.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.itemGeneral), New DevExpress.XtraNavBar.NavBarItemLink(Me.itemCustomer)})
        Me.groupReports.Caption = "Reports"
        Me.groupReports.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.itemMeterForm), New DevExpress.XtraNavBar.NavBarItemLink(Me.itemMeterFormPreview)})
        Me.navBarControl.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.groupMeter, Me.groupGraph, Me.groupProject, Me.groupReports})
        Me.groupMeter.Expanded = True
        Me.groupGraph.Expanded = True
        Me.groupProject.Expanded = True
        Me.groupReports.Expanded = True
        Me.navBarControl.Dock = System.Windows.Forms.DockStyle.Fill

        ' Tab pages 0 to 8, in the order the code indexes them
        Me.xTabPageFluid.Text = "Fluid"
        Me.xTabPageMeterSelection.Text = "Meter Selection"
        Me.xTabPageGraph.Text = "Graph"
        Me.xTabPageGeneral.Text = "General"
        Me.xTabPageCustomer.Text = "Customer"
        Me.xTabPageMeterForm.Text = "Meter Form"
        Me.xTabPageMouse.Text = "Mouse"
        Me.xTabPageCalculationResults.Text = "Calculation Results"
        Me.xTabPageOptions.Text = "Options"
        Me.xTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xTabPageFluid, Me.xTabPageMeterSelection, Me.xTabPageGraph, Me.xTabPageGeneral, Me.xTabPageCustomer, Me.xTabPageMeterForm, Me.xTabPageMouse, Me.xTabPageCalculationResults, Me.xTabPageOptions})
        For Each page In Me.xTabControl1.TabPages
            page.Size = New System.Drawing.Size(832, 550)
        Next
        Me.xTabPageMouse.PageVisible = False
        Me.xTabPageCalculationResults.PageVisible = False

        Me.splitContainerControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainerControl.Panel1.Controls.Add(Me.navBarControl)
        Me.splitContainerControl.Panel2.Controls.Add(Me.xTabControl1)

        ' Fluid page: fluid, operating conditions, fluid properties
        Me.GroupBox3.Text = "Fluid"
        Me.GroupBox3.SetBounds(8, 6, 640, 112)
        Me.cboFluidName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Place(Me.GroupBox3, 10, 20, 130, Cap(Me.Label27, "Fluid Medium"), Me.cboFluidMedium, Cap(Me.chkCustomFluid, "Custom Fluid"))
        Place(Me.GroupBox3, 10, 50, 130, Cap(Me.Label26, "Fluid Type"), Me.cboFluidType)
        Place(Me.GroupBox3, 10, 80, 130, Cap(Me.lblFluidName, "Fluid Name"), Me.cboFluidName)
        Place(Me.GroupBox3, 146, 80, 266, Me.txtFluidName)
        Me.cboFluidName.Width = 266
        Me.lblFluidName.Visible = False
        Me.cboFluidName.Visible = False
        Me.txtFluidName.Visible = False

        Me.GroupBox1.Text = "Operating Conditions"
        Me.GroupBox1.SetBounds(8, 124, 640, 142)
        Place(Me.GroupBox1, 10, 20, 130, Cap(Me.Label9, "Minimum Flow"), Me.txtFlowMin, Me.cboUnitsFlow)
        Place(Me.GroupBox1, 10, 50, 130, Cap(Me.Label10, "Maximum Flow"), Me.txtFlowMax)
        Place(Me.GroupBox1, 418, 20, 40, Cap(Me.lblBase, "Base"))
        Place(Me.GroupBox1, 462, 20, 90, Me.cboBase)
        Place(Me.GroupBox1, 558, 19, 72, Cap(Me.btnEditBase, "Base ▾"))
        Place(Me.GroupBox1, 10, 80, 130, Cap(Me.Label2, "Pressure"), Me.txtPressureNorm, Me.cboUnitsPressure)
        Place(Me.GroupBox1, 418, 80, 60, Me.PopupContainerEdit1)
        Place(Me.GroupBox1, 10, 110, 130, Cap(Me.Label8, "Temperature"), Me.txtTemperatureNorm, Me.cboUnitsTemperature)
        Me.btnEditBase.Visible = False
        ' Base conditions drop down from btnEditBase
        Me.PopupControlContainer1.Size = New System.Drawing.Size(330, 120)
        Place(Me.PopupControlContainer1, 8, 6, 300, Cap(Me.lblBaseTemperature, "Base Conditions"))
        Place(Me.PopupControlContainer1, 8, 32, 100, Cap(Me.Label18, "Pressure"), Me.txtPressureBase, Me.lblBasePressure)
        Place(Me.PopupControlContainer1, 8, 60, 100, Cap(Me.Label20, "Temperature"), Me.txtTemperatureBase, Me.lblBaseTemp)
        Place(Me.PopupControlContainer1, 8, 88, 100, Cap(Me.Label19, "Unit System"), Me.cboBaseUnitSelection)
        Me.cboBaseUnitSelection.Items.AddRange(New Object() {"Imperial", "Metric"})
        Me.btnEditBase.DropDownControl = Me.PopupControlContainer1
        ' Gauge or absolute pressure drops down from PopupContainerEdit1
        Me.PopupContainerControl1.Size = New System.Drawing.Size(110, 56)
        Place(Me.PopupContainerControl1, 6, 4, 96, Cap(Me.rdoGauge, "Gauge"))
        Place(Me.PopupContainerControl1, 6, 28, 96, Cap(Me.rdoAbsolute, "Absolute"))
        Me.PopupContainerEdit1.PopupControl = Me.PopupContainerControl1
        Me.rdoGauge.Checked = True
        Me.PopupContainerEdit1.Text = "(G)"

        Me.GroupBox2.Text = "Fluid Properties"
        Me.GroupBox2.SetBounds(8, 272, 640, 200)
        Place(Me.GroupBox2, 8, 20, 18, Me.rdoDensity)
        Place(Me.GroupBox2, 28, 20, 112, Cap(Me.lblDensity, "Density"), Me.txtDensityNorm, Me.cboUnitsDensity)
        Place(Me.GroupBox2, 28, 50, 112, Cap(Me.lblViscosity, "Viscosity"), Me.txtViscosityNorm, Me.cboUnitsViscosity)
        Place(Me.GroupBox2, 8, 80, 18, Me.rdoSG)
        Place(Me.GroupBox2, 28, 80, 112, Cap(Me.lblSG, "Specific Gravity"), Me.txtSpgNorm, Me.txtSGunits)
        Place(Me.GroupBox2, 28, 110, 112, Cap(Me.lblZ, "Compressibility (Z)"), Me.txtZnorm, Me.cboVaporPressure)
        Place(Me.GroupBox2, 8, 140, 18, Me.rdoMW)
        Place(Me.GroupBox2, 28, 140, 112, Cap(Me.lblMW, "Molecular Weight"), Me.txtMW)
        Place(Me.GroupBox2, 28, 170, 112, Cap(Me.lblHeatRatio, "Specific Heat Ratio"), Me.txtSpecificHeatRatio, Cap(Me.lblK, "(k)"))
        Place(Me.GroupBox2, 394, 80, 70, Cap(Me.Label12, "Base SG"), Me.txtSpgBase)
        Place(Me.GroupBox2, 394, 110, 70, Cap(Me.Label1, "Base Z"), Me.txtZbase)

        Me.GroupBoxZ.Text = "Z Method"
        Me.GroupBoxZ.SetBounds(656, 272, 160, 84)
        Place(Me.GroupBoxZ, 10, 20, 140, Cap(Me.chkUseDefaultZmethod, "Use Default Method"))
        Place(Me.GroupBoxZ, 10, 50, 140, Me.cboZmethod)
        Me.chkUseDefaultZmethod.Checked = True
        Me.xTabPageFluid.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox3, Me.GroupBox1, Me.GroupBox2, Me.GroupBoxZ})
        Place(Me.xTabPageFluid, 436, 480, 100, Cap(Me.btnClear, "Clear"), Cap(Me.btnNextFluid, "Next >"))

        ' Meter selection page: grid of models
        Me.colModel.Caption = "Model"
        Me.colMinFlow.Caption = "Min Flow"
        Me.colMaxFlow.Caption = "Max Flow"
        Me.colFlowUnit.Caption = "Flow Unit"
        Me.colInRangeMin.Caption = "In Range (Min)"
        Me.colInRangeMax.Caption = "In Range (Max)"
        Me.colstrErrorPressureVapor.Caption = "Vapor Pressure"
        Me.colstrErrorLinePressure.Caption = "Line Pressure"
        Me.colstrErrorDiffPressure.Caption = "Pressure Drop"
        Dim gridColumns = New DevExpress.XtraGrid.Columns.GridColumn() {Me.colModel, Me.colMinFlow, Me.colMaxFlow, Me.colFlowUnit, Me.colInRangeMin, Me.colInRangeMax, Me.colstrErrorPressureVapor, Me.colstrErrorLinePressure, Me.colstrErrorDiffPressure}
        Dim gridFields = New String() {"Model", "MinFlow", "MaxFlow", "FlowUnit", "InRangeMin", "InRangeMax", "strErrorPressureVapor", "strErrorLinePressure", "strErrorDiffPressure"}
        For i As Integer = 0 To gridColumns.Length - 1
            gridColumns(i).FieldName = gridFields(i)
            Me.GridView1.Columns.Add(gridColumns(i))
        Next
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GridControl1.SetBounds(8, 8, 780, 460)
        Me.GridControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
        Me.xTabPageMeterSelection.Controls.Add(Me.GridControl1)
        Place(Me.xTabPageMeterSelection, 576, 480, 100, Cap(Me.btnBackMeterSelection, "< Back"), Cap(Me.btnNextMeterSelection, "Next >"))

        ' Graph page: chart, then min / max / cursor readouts
        Me.ChartControl1.SetBounds(8, 8, 780, 330)
        Me.ChartControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        InitializeChart()
        Me.xTabPageGraph.Controls.Add(Me.ChartControl1)
        Place(Me.xTabPageGraph, 8, 346, 90, Cap(Me.LabelControl3, "Sensor"), Me.lblSensorPN)
        Place(Me.xTabPageGraph, 110, 370, 90, Cap(Me.LabelControl7, "Minimum"), Cap(Me.LabelControl8, "Maximum"), Cap(Me.LabelControl9, "Cursor"))
        Place(Me.xTabPageGraph, 8, 392, 90, Cap(Me.LabelControl10, "Flow"), Me.lblMinFlow, Me.lblMaxFlow, Me.lblCursorFlow, Me.lblUnitFlow)
        Place(Me.xTabPageGraph, 8, 414, 90, Cap(Me.LabelControl11, "Error (±%)"), Me.lblMinError, Me.lblMaxError, Me.lblCursorError)
        Place(Me.xTabPageGraph, 8, 436, 90, Cap(Me.LabelControl12, "Pressure Loss"), Me.lblMinDP, Me.lblMaxDP, Me.lblCursorDP, Me.cboUnitsDP)
        Place(Me.xTabPageGraph, 8, 460, 90, Cap(Me.LabelControl17, "Velocity"), Me.lblMinVelocity, Me.lblMaxVelocity, Me.lblCursorVelocity, Me.cboUnitsVelocity)
        Place(Me.xTabPageGraph, 8, 484, 90, Cap(Me.LabelControl18, "Reynolds"), Me.lblMinReynolds, Me.lblMaxReynolds, Me.lblCursorReynolds)
        Place(Me.xTabPageGraph, 520, 346, 170, Cap(Me.chkShowLegend, "Show Legend"))
        Place(Me.xTabPageGraph, 520, 370, 170, Cap(Me.chkShowFlowRange, "Show Entered Flow Range"))
        Place(Me.xTabPageGraph, 520, 394, 170, Cap(Me.chkShowSuggestedRange, "Show Suggested Range"))
        Place(Me.xTabPageGraph, 520, 418, 170, Cap(Me.chkShowReynolds, "Show Reynolds"))
        Place(Me.xTabPageGraph, 576, 480, 100, Cap(Me.btnBackResultsGraph, "< Back"), Cap(Me.btnNextResultsGraph, "Next >"))

        ' Project page
        Place(Me.xTabPageGeneral, 10, 14, 120, Cap(Me.Label11, "Project Name"), Me.txtProjectName)
        Place(Me.xTabPageGeneral, 10, 44, 120, Cap(Me.Label25, "Tag Number"), Me.txtTagNumber)
        Place(Me.xTabPageGeneral, 10, 74, 120, Cap(Me.Label29, "Date"), Me.txtDate, Cap(Me.btnFillDate, "Today"))
        Place(Me.xTabPageGeneral, 10, 104, 120, Cap(Me.Label34, "Sales Rep"), Me.txtSaleRep)
        Place(Me.xTabPageGeneral, 576, 480, 100, Cap(Me.btnBackGeneral, "< Back"), Cap(Me.btnNextGeneral, "Next >"))

        ' Customer page
        Place(Me.xTabPageCustomer, 10, 14, 120, Cap(Me.Label39, "Customer Name"), Me.txtCustomerName)
        Place(Me.xTabPageCustomer, 10, 44, 120, Cap(Me.Label38, "Contact"), Me.txtContact)
        Place(Me.xTabPageCustomer, 10, 74, 120, Cap(Me.Label36, "Company"), Me.txtCompany)
        Place(Me.xTabPageCustomer, 10, 104, 120, Cap(Me.Label35, "Address"), Me.txtAddress1)
        Place(Me.xTabPageCustomer, 136, 134, 120, Me.txtAddress2)
        Place(Me.xTabPageCustomer, 10, 164, 120, Cap(Me.Label51, "Phone"), Me.txtPhone)
        Place(Me.xTabPageCustomer, 10, 194, 120, Cap(Me.Label40, "Fax"), Me.txtFax)
        Place(Me.xTabPageCustomer, 10, 224, 120, Cap(Me.Label57, "E-mail"), Me.txtEmail)
        For Each tb In New System.Windows.Forms.Control() {Me.txtProjectName, Me.txtTagNumber, Me.txtSaleRep, Me.txtCustomerName, Me.txtContact, Me.txtCompany, Me.txtAddress1, Me.txtAddress2, Me.txtPhone, Me.txtFax, Me.txtEmail}
            tb.Width = 320
        Next
        Place(Me.xTabPageCustomer, 576, 480, 100, Cap(Me.btnBackCustomer, "< Back"), Cap(Me.btnNextCustomer, "Next >"))

        ' Meter form page: the report's page
        Me.PrintControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xTabPageMeterForm.Controls.Add(Me.PrintControl1)

        ' Nav bar hit-test page (never shown: navBarControl_Click reads lbIndex and lbHitTest)
        Place(Me.xTabPageMouse, 10, 10, 100, Cap(Me.label3, "Hit Test"), Me.lbHitTest)
        Place(Me.xTabPageMouse, 10, 40, 100, Cap(Me.label4, "Group"), Me.lbGroup)
        Place(Me.xTabPageMouse, 10, 70, 100, Cap(Me.label5, "Group Index"), Me.lbIndex)
        Place(Me.xTabPageMouse, 10, 100, 100, Cap(Me.label6, "Link"), Me.lbLink)
        Place(Me.xTabPageMouse, 10, 130, 100, Cap(Me.label7, "Point"), Me.lbPoint)

        ' Calculation results page (Alt+D)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xTabPageCalculationResults.Controls.Add(Me.GridControl2)

        ' Options page: flow unit of the report's second flow column
        Place(Me.xTabPageOptions, 10, 14, 200, Cap(Me.Label52, "Selected Flow Rate Unit"), Me.lblFlowRateUnitSelection)
        Place(Me.xTabPageOptions, 10, 44, 200, Cap(Me.Label53, "Selected Flow Is"), Me.lblMassVolumeSelected)
        Place(Me.xTabPageOptions, 10, 74, 200, Cap(Me.Label54, "Second Column Flow Is"), Me.lblMassVolumeConversion)
        Place(Me.xTabPageOptions, 10, 104, 200, Cap(Me.Label55, "Second Column Flow Unit"), Me.cboFlowUnitConversion)

        For Each cbo In New System.Windows.Forms.ComboBox() {Me.cboFluidMedium, Me.cboFluidType, Me.cboUnitsFlow, Me.cboBase, Me.cboBaseUnitSelection, Me.cboUnitsPressure, Me.cboUnitsTemperature, Me.cboUnitsDensity, Me.cboUnitsViscosity, Me.cboVaporPressure, Me.cboZmethod, Me.cboUnitsDP, Me.cboUnitsVelocity, Me.cboFlowUnitConversion}
            cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Next

        ' Form
        NameControls()
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1010, 620)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Coriolis Meter Selection"
        Me.Controls.Add(Me.splitContainerControl)
        Me.Controls.Add(Me.StatusStrip1)
        Me.splitContainerControl.Size = New System.Drawing.Size(1010, 578)
        Me.splitContainerControl.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitContainerControl.SplitterDistance = 170
        Me.splitContainerControl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' The chart of the graph page: eight series bound to GraphPointsArray (series i shows the
    ''' points whose ID is i + 1), the error axis with its two cursor lines, the flow axis with its
    ''' cursor, entered range, cut-off and DP-limit lines and the suggested-range strip, and the
    ''' pressure-loss and Reynolds axes with a cursor line each. Parts start hidden as their check
    ''' boxes start unchecked.
    ''' </summary>
    Private Sub InitializeChart()
        Dim diagram As New DevExpress.XtraCharts.XYDiagram
        Dim names = New String() {"Error +", "Error -", "Pressure Loss", "User Entered Flow Range", "Error Band +", "Error Band -", "Above advised max DP", "Reynolds"}
        Dim colors = New Color() {Color.Navy, Color.Navy, Color.DarkOrange, Color.Green, Color.SteelBlue, Color.SteelBlue, Color.Red, Color.Purple}
        diagram.AxisX.Title.Text = "Flow Rate"
        diagram.AxisY.Title.Text = "Error (±%)"
        diagram.SecondaryAxesY.Add(New DevExpress.XtraCharts.SecondaryAxisY("Pressure Loss") With {.Color = Color.DarkOrange})
        diagram.SecondaryAxesY.Add(New DevExpress.XtraCharts.SecondaryAxisY("Reynolds") With {.Color = Color.Purple})
        diagram.SecondaryAxesY(0).Title.Text = "Pressure Loss"
        diagram.SecondaryAxesY(1).Title.Text = "Reynolds"
        For Each lineName In New String() {"Cursor", "Flow Min", "Flow Max", "Cut-off", "DP Limit"}
            diagram.AxisX.ConstantLines.Add(New DevExpress.XtraCharts.ConstantLine(lineName, 0.0))
        Next
        diagram.AxisX.ConstantLines(1).Color = Color.Green
        diagram.AxisX.ConstantLines(2).Color = Color.Green
        diagram.AxisX.Strips.Add(New DevExpress.XtraCharts.Strip("Suggested Range", 0.0, 0.0))
        diagram.AxisY.ConstantLines.Add(New DevExpress.XtraCharts.ConstantLine("Cursor Error +", 0.0))
        diagram.AxisY.ConstantLines.Add(New DevExpress.XtraCharts.ConstantLine("Cursor Error -", 0.0))
        diagram.SecondaryAxesY(0).ConstantLines.Add(New DevExpress.XtraCharts.ConstantLine("Cursor DP", 0.0))
        diagram.SecondaryAxesY(1).ConstantLines.Add(New DevExpress.XtraCharts.ConstantLine("Cursor Reynolds", 0.0))
        For Each line In diagram.AxisX.ConstantLines.Concat(diagram.AxisY.ConstantLines).Concat(diagram.SecondaryAxesY.SelectMany(Function(a) a.ConstantLines))
            line.Visible = False
        Next
        diagram.AxisX.Strips(0).Visible = False
        diagram.SecondaryAxesY(1).Visible = False
        Me.ChartControl1.Diagram = diagram

        For i As Integer = 0 To 7
            Dim series As New DevExpress.XtraCharts.Series(names(i), If(i = 4 OrElse i = 5 OrElse i = 6, DevExpress.XtraCharts.ViewType.Area, DevExpress.XtraCharts.ViewType.Line))
            series.ArgumentDataMember = "FlowRate"
            series.ValueDataMembers.Add("Y_Value")
            series.DataFilters.Add(New DevExpress.XtraCharts.DataFilter("ID", "System.Int32", DevExpress.XtraCharts.DataFilterCondition.Equal, i + 1))
            series.View.Color = colors(i)
            If i = 2 OrElse i = 6 Then series.View.AxisY = diagram.SecondaryAxesY(0)
            If i = 7 Then series.View.AxisY = diagram.SecondaryAxesY(1)
            series.ShowInLegend = (i <> 5)
            series.Visible = Not (i = 3 OrElse i = 6 OrElse i = 7)
            Me.ChartControl1.Series.Add(series)
        Next
        Me.ChartControl1.Legend.Visible = False
        Me.ChartControl1.DataSource = GraphPointsArray
    End Sub

    ''' <summary>
    ''' Names every control after its field, as a designer does: the .bmi files that Save As
    ''' writes and Open reads use the control names as their keys.
    ''' </summary>
    Private Sub NameControls()
        For Each field In GetType(frmMain).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim ctl = TryCast(field.GetValue(Me), Control)
            If ctl IsNot Nothing AndAlso field.Name.StartsWith("_") Then ctl.Name = field.Name.Substring(1)
        Next
    End Sub

    ''' <summary>Sets a caption and hands the control back, for use inside Place.</summary>
    Private Shared Function Cap(Of T As Control)(ByVal ctl As T, ByVal text As String) As T
        ctl.Text = text
        Return ctl
    End Function

    ''' <summary>
    ''' Adds the controls to parent in one row from (x, y), each width wide with a small gap.
    ''' A Label is given the row's height with its text centred vertically.
    ''' </summary>
    Private Shared Sub Place(ByVal parent As Control, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal ParamArray ctls() As Control)
        For Each ctl In ctls
            ctl.SetBounds(x, y, width, If(TypeOf ctl Is Button, 26, 22))
            Dim lbl = TryCast(ctl, Label)
            If lbl IsNot Nothing Then lbl.AutoSize = False : lbl.TextAlign = ContentAlignment.MiddleLeft
            parent.Controls.Add(ctl)
            x += width + 6
        Next
    End Sub

End Class
