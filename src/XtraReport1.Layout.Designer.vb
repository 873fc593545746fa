Partial Class XtraReport1
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report Designer
    'It can be modified using the report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XtraReport1))
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim LineSeriesView1 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim LineSeriesView2 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim LineSeriesView3 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTable4 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow32 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell120 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbProjectName = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow33 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell122 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbProjectTag = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow34 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell124 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbProjectDate = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow35 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell126 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbProjectRep = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow18 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell75 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputFluidMedium = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow19 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell77 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputFluidType = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow20 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbInputFluidNameLabel = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputFluidName = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow21 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell81 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputFlowMin = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputFlowMinUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow30 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell111 = New DevExpress.XtraReports.UI.XRTableCell
        Me.tbInputFlowMax = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputFlowMaxUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow29 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell108 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputPressure = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputPressureUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow28 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell105 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputTemperature = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputTemperatureUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow27 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell102 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputViscosity = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputViscosityUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow26 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell99 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputDensity = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputDensityUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow25 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell96 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputSPG = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputSPGunits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow22 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell83 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputVaporPressure = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputVaporPressureUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow23 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell85 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputCustom = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell94 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow24 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell87 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbInputSelectedMeter = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow17 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell69 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell70 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell71 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell72 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell73 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell74 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbResultsMassFlowUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVolumeFlowUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.tbResultsPLUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVelocityUnits = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow16 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbResultsMassFlow1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVolumeFlow1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsError1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsPL1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVelocity1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsReynolds1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow15 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbResultsMassFlow2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVolumeFlow2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsError2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsPL2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVelocity2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsReynolds2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow31 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbResultsMassFlow3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVolumeFlow3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsError3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsPL3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVelocity3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsReynolds3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbResultsMassFlow4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVolumeFlow4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsError4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsPL4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVelocity4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsReynolds4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow12 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbResultsMassFlow5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVolumeFlow5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsError5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsPL5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVelocity5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsReynolds5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow14 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbResultsMassFlow6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVolumeFlow6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsError6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsPL6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVelocity6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsReynolds6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow11 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbResultsMassFlow7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVolumeFlow7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsError7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsPL7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVelocity7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsReynolds7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow10 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tbResultsMassFlow8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVolumeFlow8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsError8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsPL8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsVelocity8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbResultsReynolds8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbCustomerName = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow9 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell23 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbCustomerContact = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow8 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbCustomerCompany = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow7 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbCustomerAddress1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow6 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbCustomerAddress2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow5 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbCustomerPhone = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tbCustomerFax = New DevExpress.XtraReports.UI.XRTableCell()
        Me.AppVersion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrChart1 = New DevExpress.XtraReports.UI.XRChart()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        CType(Me.XrTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox2, Me.XrLabel7, Me.XrLabel6, Me.XrLabel5, Me.XrLabel4, Me.XrTable4, Me.XrTable3, Me.XrTable1, Me.XrTable2, Me.AppVersion, Me.XrPictureBox1, Me.XrChart1})
        Me.Detail.HeightF = 1047.843!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPictureBox2
        '
        Me.XrPictureBox2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox2.Image = CType(resources.GetObject("XrPictureBox2.Image"), System.Drawing.Image)
        Me.XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 966.0099!)
        Me.XrPictureBox2.Name = "XrPictureBox2"
        Me.XrPictureBox2.SizeF = New System.Drawing.SizeF(744.0001!, 78.12494!)
        Me.XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.Squeeze
        Me.XrPictureBox2.StylePriority.UseBorders = False
        '
        'XrLabel7
        '
        Me.XrLabel7.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 387.2224!)
        Me.XrLabel7.Name = "XrLabel7"
        Me.XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel7.SizeF = New System.Drawing.SizeF(336.2682!, 22.66043!)
        Me.XrLabel7.StylePriority.UseFont = False
        Me.XrLabel7.Text = "Selected Meter Results"
        '
        'XrLabel6
        '
        Me.XrLabel6.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(2.20588!, 200.0636!)
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel6.SizeF = New System.Drawing.SizeF(357.1015!, 22.66043!)
        Me.XrLabel6.StylePriority.UseFont = False
        Me.XrLabel6.Text = "Customer Information"
        '
        'XrLabel5
        '
        Me.XrLabel5.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(391.9142!, 75.87527!)
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(348.0857!, 22.66043!)
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.Text = "Input Parameters"
        '
        'XrLabel4
        '
        Me.XrLabel4.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(2.20588!, 75.87527!)
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(357.1015!, 22.66043!)
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.Text = "Project Information"
        '
        'XrTable4
        '
        Me.XrTable4.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.XrTable4.LocationFloat = New DevExpress.Utils.PointFloat(2.435048!, 98.5357!)
        Me.XrTable4.Name = "XrTable4"
        Me.XrTable4.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 0, 0, 100.0!)
        Me.XrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow32, Me.XrTableRow33, Me.XrTableRow34, Me.XrTableRow35})
        Me.XrTable4.SizeF = New System.Drawing.SizeF(356.8723!, 82.79223!)
        Me.XrTable4.StylePriority.UseFont = False
        Me.XrTable4.StylePriority.UsePadding = False
        Me.XrTable4.StylePriority.UseTextAlignment = False
        Me.XrTable4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableRow32
        '
        Me.XrTableRow32.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell120, Me.tbProjectName})
        Me.XrTableRow32.Name = "XrTableRow32"
        Me.XrTableRow32.Weight = 1.0R
        '
        'XrTableCell120
        '
        Me.XrTableCell120.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTableCell120.Name = "XrTableCell120"
        Me.XrTableCell120.StylePriority.UseFont = False
        Me.XrTableCell120.Text = "Project Name"
        Me.XrTableCell120.Weight = 0.887530875422986R
        '
        'tbProjectName
        '
        Me.tbProjectName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbProjectName.Name = "tbProjectName"
        Me.tbProjectName.StylePriority.UseFont = False
        Me.tbProjectName.Weight = 1.2364626381647508R
        '
        'XrTableRow33
        '
        Me.XrTableRow33.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell122, Me.tbProjectTag})
        Me.XrTableRow33.Name = "XrTableRow33"
        Me.XrTableRow33.Weight = 1.0R
        '
        'XrTableCell122
        '
        Me.XrTableCell122.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTableCell122.Name = "XrTableCell122"
        Me.XrTableCell122.StylePriority.UseFont = False
        Me.XrTableCell122.Text = "Tag Number"
        Me.XrTableCell122.Weight = 0.887530875422986R
        '
        'tbProjectTag
        '
        Me.tbProjectTag.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbProjectTag.Name = "tbProjectTag"
        Me.tbProjectTag.StylePriority.UseFont = False
        Me.tbProjectTag.Weight = 1.2364626381647508R
        '
        'XrTableRow34
        '
        Me.XrTableRow34.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell124, Me.tbProjectDate})
        Me.XrTableRow34.Name = "XrTableRow34"
        Me.XrTableRow34.Weight = 1.0R
        '
        'XrTableCell124
        '
        Me.XrTableCell124.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTableCell124.Name = "XrTableCell124"
        Me.XrTableCell124.StylePriority.UseFont = False
        Me.XrTableCell124.Text = "Date"
        Me.XrTableCell124.Weight = 0.887530875422986R
        '
        'tbProjectDate
        '
        Me.tbProjectDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbProjectDate.Name = "tbProjectDate"
        Me.tbProjectDate.StylePriority.UseFont = False
        Me.tbProjectDate.Weight = 1.2364626381647508R
        '
        'XrTableRow35
        '
        Me.XrTableRow35.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell126, Me.tbProjectRep})
        Me.XrTableRow35.Name = "XrTableRow35"
        Me.XrTableRow35.Weight = 1.0R
        '
        'XrTableCell126
        '
        Me.XrTableCell126.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTableCell126.Name = "XrTableCell126"
        Me.XrTableCell126.StylePriority.UseFont = False
        Me.XrTableCell126.Text = "Sales Representative"
        Me.XrTableCell126.Weight = 0.887530875422986R
        '
        'tbProjectRep
        '
        Me.tbProjectRep.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbProjectRep.Name = "tbProjectRep"
        Me.tbProjectRep.StylePriority.UseFont = False
        Me.tbProjectRep.Weight = 1.2364626381647508R
        '
        'XrTable3
        '
        Me.XrTable3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(391.9142!, 98.5357!)
        Me.XrTable3.Name = "XrTable3"
        Me.XrTable3.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 0, 0, 100.0!)
        Me.XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow18, Me.XrTableRow19, Me.XrTableRow20, Me.XrTableRow21, Me.XrTableRow30, Me.XrTableRow29, Me.XrTableRow28, Me.XrTableRow27, Me.XrTableRow26, Me.XrTableRow25, Me.XrTableRow22, Me.XrTableRow23, Me.XrTableRow24})
        Me.XrTable3.SizeF = New System.Drawing.SizeF(348.0858!, 269.0748!)
        Me.XrTable3.StylePriority.UseFont = False
        Me.XrTable3.StylePriority.UsePadding = False
        Me.XrTable3.StylePriority.UseTextAlignment = False
        Me.XrTable3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableRow18
        '
        Me.XrTableRow18.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell75, Me.tbInputFluidMedium})
        Me.XrTableRow18.Name = "XrTableRow18"
        Me.XrTableRow18.Weight = 1.0R
        '
        'XrTableCell75
        '
        Me.XrTableCell75.Name = "XrTableCell75"
        Me.XrTableCell75.Text = "Fluid Medium"
        Me.XrTableCell75.Weight = 0.9651235568613263R
        '
        'tbInputFluidMedium
        '
        Me.tbInputFluidMedium.Name = "tbInputFluidMedium"
        Me.tbInputFluidMedium.Weight = 0.9380550695435125R
        '
        'XrTableRow19
        '
        Me.XrTableRow19.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell77, Me.tbInputFluidType})
        Me.XrTableRow19.Name = "XrTableRow19"
        Me.XrTableRow19.Weight = 1.0R
        '
        'XrTableCell77
        '
        Me.XrTableCell77.Name = "XrTableCell77"
        Me.XrTableCell77.Text = "Fluid Type"
        Me.XrTableCell77.Weight = 0.9651235568613263R
        '
        'tbInputFluidType
        '
        Me.tbInputFluidType.Name = "tbInputFluidType"
        Me.tbInputFluidType.Weight = 0.9380550695435125R
        '
        'XrTableRow20
        '
        Me.XrTableRow20.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbInputFluidNameLabel, Me.tbInputFluidName})
        Me.XrTableRow20.Name = "XrTableRow20"
        Me.XrTableRow20.Weight = 1.0R
        '
        'tbInputFluidNameLabel
        '
        Me.tbInputFluidNameLabel.Name = "tbInputFluidNameLabel"
        Me.tbInputFluidNameLabel.Text = "Fluid Name"
        Me.tbInputFluidNameLabel.Weight = 0.9651235568613263R
        '
        'tbInputFluidName
        '
        Me.tbInputFluidName.Name = "tbInputFluidName"
        Me.tbInputFluidName.Weight = 0.9380550695435125R
        '
        'XrTableRow21
        '
        Me.XrTableRow21.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell81, Me.tbInputFlowMin, Me.tbInputFlowMinUnits})
        Me.XrTableRow21.Name = "XrTableRow21"
        Me.XrTableRow21.Weight = 1.0R
        '
        'XrTableCell81
        '
        Me.XrTableCell81.Name = "XrTableCell81"
        Me.XrTableCell81.Text = "Flow Rate Minimum"
        Me.XrTableCell81.Weight = 0.9651235568613263R
        '
        'tbInputFlowMin
        '
        Me.tbInputFlowMin.Name = "tbInputFlowMin"
        Me.tbInputFlowMin.Weight = 0.5167855620129301R
        '
        'tbInputFlowMinUnits
        '
        Me.tbInputFlowMinUnits.Name = "tbInputFlowMinUnits"
        Me.tbInputFlowMinUnits.Weight = 0.42126950753058223R
        '
        'XrTableRow30
        '
        Me.XrTableRow30.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell111, Me.tbInputFlowMax, Me.tbInputFlowMaxUnits})
        Me.XrTableRow30.Name = "XrTableRow30"
        Me.XrTableRow30.Weight = 1.0R
        '
        'XrTableCell111
        '
        Me.XrTableCell111.Name = "XrTableCell111"
        Me.XrTableCell111.Text = "Flow Rate Maximum"
        Me.XrTableCell111.Weight = 0.9651235568613263R
        '
        'tbInputFlowMax
        '
        Me.tbInputFlowMax.Name = "tbInputFlowMax"
        Me.tbInputFlowMax.Weight = 0.5167855620129301R
        '
        'tbInputFlowMaxUnits
        '
        Me.tbInputFlowMaxUnits.Name = "tbInputFlowMaxUnits"
        Me.tbInputFlowMaxUnits.Weight = 0.42126950753058223R
        '
        'XrTableRow29
        '
        Me.XrTableRow29.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell108, Me.tbInputPressure, Me.tbInputPressureUnits})
        Me.XrTableRow29.Name = "XrTableRow29"
        Me.XrTableRow29.Weight = 1.0R
        '
        'XrTableCell108
        '
        Me.XrTableCell108.Name = "XrTableCell108"
        Me.XrTableCell108.Text = "Pressure"
        Me.XrTableCell108.Weight = 0.9651235568613263R
        '
        'tbInputPressure
        '
        Me.tbInputPressure.Name = "tbInputPressure"
        Me.tbInputPressure.Weight = 0.5167855620129301R
        '
        'tbInputPressureUnits
        '
        Me.tbInputPressureUnits.Name = "tbInputPressureUnits"
        Me.tbInputPressureUnits.Weight = 0.42126950753058223R
        '
        'XrTableRow28
        '
        Me.XrTableRow28.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell105, Me.tbInputTemperature, Me.tbInputTemperatureUnits})
        Me.XrTableRow28.Name = "XrTableRow28"
        Me.XrTableRow28.Weight = 1.0R
        '
        'XrTableCell105
        '
        Me.XrTableCell105.Name = "XrTableCell105"
        Me.XrTableCell105.Text = "Temperature"
        Me.XrTableCell105.Weight = 0.9651235568613263R
        '
        'tbInputTemperature
        '
        Me.tbInputTemperature.Name = "tbInputTemperature"
        Me.tbInputTemperature.Weight = 0.5167855620129301R
        '
        'tbInputTemperatureUnits
        '
        Me.tbInputTemperatureUnits.Name = "tbInputTemperatureUnits"
        Me.tbInputTemperatureUnits.Weight = 0.42126950753058223R
        '
        'XrTableRow27
        '
        Me.XrTableRow27.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell102, Me.tbInputViscosity, Me.tbInputViscosityUnits})
        Me.XrTableRow27.Name = "XrTableRow27"
        Me.XrTableRow27.Weight = 1.0R
        '
        'XrTableCell102
        '
        Me.XrTableCell102.Name = "XrTableCell102"
        Me.XrTableCell102.Text = "Viscosity"
        Me.XrTableCell102.Weight = 0.9651235568613263R
        '
        'tbInputViscosity
        '
        Me.tbInputViscosity.Name = "tbInputViscosity"
        Me.tbInputViscosity.Weight = 0.5167855620129301R
        '
        'tbInputViscosityUnits
        '
        Me.tbInputViscosityUnits.Name = "tbInputViscosityUnits"
        Me.tbInputViscosityUnits.Weight = 0.42126950753058223R
        '
        'XrTableRow26
        '
        Me.XrTableRow26.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell99, Me.tbInputDensity, Me.tbInputDensityUnits})
        Me.XrTableRow26.Name = "XrTableRow26"
        Me.XrTableRow26.Weight = 1.0R
        '
        'XrTableCell99
        '
        Me.XrTableCell99.Name = "XrTableCell99"
        Me.XrTableCell99.Text = "Density"
        Me.XrTableCell99.Weight = 0.9651235568613263R
        '
        'tbInputDensity
        '
        Me.tbInputDensity.Name = "tbInputDensity"
        Me.tbInputDensity.Weight = 0.5167855620129301R
        '
        'tbInputDensityUnits
        '
        Me.tbInputDensityUnits.Name = "tbInputDensityUnits"
        Me.tbInputDensityUnits.Weight = 0.42126950753058223R
        '
        'XrTableRow25
        '
        Me.XrTableRow25.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell96, Me.tbInputSPG, Me.tbInputSPGunits})
        Me.XrTableRow25.Name = "XrTableRow25"
        Me.XrTableRow25.Weight = 1.0R
        '
        'XrTableCell96
        '
        Me.XrTableCell96.Name = "XrTableCell96"
        Me.XrTableCell96.Text = "Specific Gravity"
        Me.XrTableCell96.Weight = 0.9651235568613263R
        '
        'tbInputSPG
        '
        Me.tbInputSPG.Name = "tbInputSPG"
        Me.tbInputSPG.Weight = 0.5167855620129301R
        '
        'tbInputSPGunits
        '
        Me.tbInputSPGunits.Name = "tbInputSPGunits"
        Me.tbInputSPGunits.Weight = 0.42126950753058223R
        '
        'XrTableRow22
        '
        Me.XrTableRow22.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell83, Me.tbInputVaporPressure, Me.tbInputVaporPressureUnits})
        Me.XrTableRow22.Name = "XrTableRow22"
        Me.XrTableRow22.Weight = 1.0R
        '
        'XrTableCell83
        '
        Me.XrTableCell83.Name = "XrTableCell83"
        Me.XrTableCell83.Text = "Vapor Pressure"
        Me.XrTableCell83.Weight = 0.9651235568613263R
        '
        'tbInputVaporPressure
        '
        Me.tbInputVaporPressure.Name = "tbInputVaporPressure"
        Me.tbInputVaporPressure.Weight = 0.5167855620129301R
        '
        'tbInputVaporPressureUnits
        '
        Me.tbInputVaporPressureUnits.Name = "tbInputVaporPressureUnits"
        Me.tbInputVaporPressureUnits.Weight = 0.42126950753058223R
        '
        'XrTableRow23
        '
        Me.XrTableRow23.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell85, Me.tbInputCustom, Me.XrTableCell94})
        Me.XrTableRow23.Name = "XrTableRow23"
        Me.XrTableRow23.Weight = 1.0R
        '
        'XrTableCell85
        '
        Me.XrTableCell85.Name = "XrTableCell85"
        Me.XrTableCell85.Text = "Custom Fluid Properties"
        Me.XrTableCell85.Weight = 0.9651235568613263R
        '
        'tbInputCustom
        '
        Me.tbInputCustom.Name = "tbInputCustom"
        Me.tbInputCustom.Weight = 0.5167855620129301R
        '
        'XrTableCell94
        '
        Me.XrTableCell94.Name = "XrTableCell94"
        Me.XrTableCell94.Weight = 0.42126950753058223R
        '
        'XrTableRow24
        '
        Me.XrTableRow24.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell87, Me.tbInputSelectedMeter})
        Me.XrTableRow24.Name = "XrTableRow24"
        Me.XrTableRow24.Weight = 1.0R
        '
        'XrTableCell87
        '
        Me.XrTableCell87.Name = "XrTableCell87"
        Me.XrTableCell87.Text = "Selected Meter"
        Me.XrTableCell87.Weight = 0.9651235568613263R
        '
        'tbInputSelectedMeter
        '
        Me.tbInputSelectedMeter.Name = "tbInputSelectedMeter"
        Me.tbInputSelectedMeter.Weight = 0.9380550695435124R
        '
        'XrTable1
        '
        Me.XrTable1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(3.178914E-05!, 755.4711!)
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 0, 0, 100.0!)
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow17, Me.XrTableRow1, Me.XrTableRow16, Me.XrTableRow15, Me.XrTableRow31, Me.XrTableRow2, Me.XrTableRow12, Me.XrTableRow14, Me.XrTableRow11, Me.XrTableRow10})
        Me.XrTable1.SizeF = New System.Drawing.SizeF(744.0001!, 210.119!)
        Me.XrTable1.StylePriority.UseFont = False
        Me.XrTable1.StylePriority.UsePadding = False
        Me.XrTable1.StylePriority.UseTextAlignment = False
        Me.XrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrTableRow17
        '
        Me.XrTableRow17.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell69, Me.XrTableCell70, Me.XrTableCell71, Me.XrTableCell72, Me.XrTableCell73, Me.XrTableCell74})
        Me.XrTableRow17.Name = "XrTableRow17"
        Me.XrTableRow17.Weight = 1.0R
        '
        'XrTableCell69
        '
        Me.XrTableCell69.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell69.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTableCell69.Name = "XrTableCell69"
        Me.XrTableCell69.StylePriority.UseBorders = False
        Me.XrTableCell69.StylePriority.UseFont = False
        Me.XrTableCell69.StylePriority.UseTextAlignment = False
        Me.XrTableCell69.Text = "Mass Flow Rate"
        Me.XrTableCell69.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell69.Weight = 1.0287406190854513R
        '
        'XrTableCell70
        '
        Me.XrTableCell70.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell70.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTableCell70.Name = "XrTableCell70"
        Me.XrTableCell70.StylePriority.UseBorders = False
        Me.XrTableCell70.StylePriority.UseFont = False
        Me.XrTableCell70.StylePriority.UseTextAlignment = False
        Me.XrTableCell70.Text = "Volume Flow Rate"
        Me.XrTableCell70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell70.Weight = 1.0785183897516046R
        '
        'XrTableCell71
        '
        Me.XrTableCell71.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell71.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTableCell71.Name = "XrTableCell71"
        Me.XrTableCell71.StylePriority.UseBorders = False
        Me.XrTableCell71.StylePriority.UseFont = False
        Me.XrTableCell71.StylePriority.UseTextAlignment = False
        Me.XrTableCell71.Text = "Max Uncertainty"
        Me.XrTableCell71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell71.Weight = 0.9789628357601571R
        '
        'XrTableCell72
        '
        Me.XrTableCell72.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell72.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTableCell72.Name = "XrTableCell72"
        Me.XrTableCell72.StylePriority.UseBorders = False
        Me.XrTableCell72.StylePriority.UseFont = False
        Me.XrTableCell72.StylePriority.UseTextAlignment = False
        Me.XrTableCell72.Text = "Pressure Loss"
        Me.XrTableCell72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell72.Weight = 1.0287406095910991R
        '
        'XrTableCell73
        '
        Me.XrTableCell73.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell73.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTableCell73.Name = "XrTableCell73"
        Me.XrTableCell73.StylePriority.UseBorders = False
        Me.XrTableCell73.StylePriority.UseFont = False
        Me.XrTableCell73.StylePriority.UseTextAlignment = False
        Me.XrTableCell73.Text = "Velocity"
        Me.XrTableCell73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell73.Weight = 1.0287405858552072R
        '
        'XrTableCell74
        '
        Me.XrTableCell74.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell74.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTableCell74.Name = "XrTableCell74"
        Me.XrTableCell74.StylePriority.UseBorders = False
        Me.XrTableCell74.StylePriority.UseFont = False
        Me.XrTableCell74.StylePriority.UseTextAlignment = False
        Me.XrTableCell74.Text = "Reynolds"
        Me.XrTableCell74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell74.Weight = 1.0287405225594988R
        '
        'XrTableRow1
        '
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbResultsMassFlowUnits, Me.tbResultsVolumeFlowUnits, Me.XrTableCell3, Me.tbResultsPLUnits, Me.tbResultsVelocityUnits, Me.XrTableCell6})
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Weight = 1.0R
        '
        'tbResultsMassFlowUnits
        '
        Me.tbResultsMassFlowUnits.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.tbResultsMassFlowUnits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tbResultsMassFlowUnits.Name = "tbResultsMassFlowUnits"
        Me.tbResultsMassFlowUnits.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 1, 0, 100.0!)
        Me.tbResultsMassFlowUnits.StylePriority.UseBorders = False
        Me.tbResultsMassFlowUnits.StylePriority.UseFont = False
        Me.tbResultsMassFlowUnits.StylePriority.UsePadding = False
        Me.tbResultsMassFlowUnits.StylePriority.UseTextAlignment = False
        Me.tbResultsMassFlowUnits.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.tbResultsMassFlowUnits.Weight = 1.0287406190854513R
        '
        'tbResultsVolumeFlowUnits
        '
        Me.tbResultsVolumeFlowUnits.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tbResultsVolumeFlowUnits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tbResultsVolumeFlowUnits.Name = "tbResultsVolumeFlowUnits"
        Me.tbResultsVolumeFlowUnits.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 1, 0, 100.0!)
        Me.tbResultsVolumeFlowUnits.StylePriority.UseBorders = False
        Me.tbResultsVolumeFlowUnits.StylePriority.UseFont = False
        Me.tbResultsVolumeFlowUnits.StylePriority.UsePadding = False
        Me.tbResultsVolumeFlowUnits.StylePriority.UseTextAlignment = False
        Me.tbResultsVolumeFlowUnits.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.tbResultsVolumeFlowUnits.Weight = 1.0785183897516046R
        '
        'XrTableCell3
        '
        Me.XrTableCell3.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTableCell3.Name = "XrTableCell3"
        Me.XrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 1, 0, 100.0!)
        Me.XrTableCell3.StylePriority.UseBorders = False
        Me.XrTableCell3.StylePriority.UseFont = False
        Me.XrTableCell3.StylePriority.UsePadding = False
        Me.XrTableCell3.StylePriority.UseTextAlignment = False
        Me.XrTableCell3.Text = "%"
        Me.XrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.XrTableCell3.Weight = 0.9789628357601571R
        '
        'tbResultsPLUnits
        '
        Me.tbResultsPLUnits.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tbResultsPLUnits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tbResultsPLUnits.Name = "tbResultsPLUnits"
        Me.tbResultsPLUnits.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 1, 0, 100.0!)
        Me.tbResultsPLUnits.StylePriority.UseBorders = False
        Me.tbResultsPLUnits.StylePriority.UseFont = False
        Me.tbResultsPLUnits.StylePriority.UsePadding = False
        Me.tbResultsPLUnits.StylePriority.UseTextAlignment = False
        Me.tbResultsPLUnits.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.tbResultsPLUnits.Weight = 1.0287406095910991R
        '
        'tbResultsVelocityUnits
        '
        Me.tbResultsVelocityUnits.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tbResultsVelocityUnits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tbResultsVelocityUnits.Name = "tbResultsVelocityUnits"
        Me.tbResultsVelocityUnits.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 1, 0, 100.0!)
        Me.tbResultsVelocityUnits.StylePriority.UseBorders = False
        Me.tbResultsVelocityUnits.StylePriority.UseFont = False
        Me.tbResultsVelocityUnits.StylePriority.UsePadding = False
        Me.tbResultsVelocityUnits.StylePriority.UseTextAlignment = False
        Me.tbResultsVelocityUnits.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.tbResultsVelocityUnits.Weight = 1.0287405858552072R
        '
        'XrTableCell6
        '
        Me.XrTableCell6.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTableCell6.Name = "XrTableCell6"
        Me.XrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 1, 0, 100.0!)
        Me.XrTableCell6.StylePriority.UseBorders = False
        Me.XrTableCell6.StylePriority.UseFont = False
        Me.XrTableCell6.StylePriority.UsePadding = False
        Me.XrTableCell6.StylePriority.UseTextAlignment = False
        Me.XrTableCell6.Text = "[ - ]"
        Me.XrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.XrTableCell6.Weight = 1.0287405225594988R
        '
        'XrTableRow16
        '
        Me.XrTableRow16.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbResultsMassFlow1, Me.tbResultsVolumeFlow1, Me.tbResultsError1, Me.tbResultsPL1, Me.tbResultsVelocity1, Me.tbResultsReynolds1})
        Me.XrTableRow16.Name = "XrTableRow16"
        Me.XrTableRow16.Weight = 1.0R
        '
        'tbResultsMassFlow1
        '
        Me.tbResultsMassFlow1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.tbResultsMassFlow1.Name = "tbResultsMassFlow1"
        Me.tbResultsMassFlow1.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsMassFlow1.StylePriority.UseBorders = False
        Me.tbResultsMassFlow1.StylePriority.UsePadding = False
        Me.tbResultsMassFlow1.StylePriority.UseTextAlignment = False
        Me.tbResultsMassFlow1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsMassFlow1.Weight = 1.0287406190854513R
        '
        'tbResultsVolumeFlow1
        '
        Me.tbResultsVolumeFlow1.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVolumeFlow1.Name = "tbResultsVolumeFlow1"
        Me.tbResultsVolumeFlow1.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVolumeFlow1.StylePriority.UseBorders = False
        Me.tbResultsVolumeFlow1.StylePriority.UsePadding = False
        Me.tbResultsVolumeFlow1.StylePriority.UseTextAlignment = False
        Me.tbResultsVolumeFlow1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVolumeFlow1.Weight = 1.0785183897516046R
        '
        'tbResultsError1
        '
        Me.tbResultsError1.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsError1.Name = "tbResultsError1"
        Me.tbResultsError1.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsError1.StylePriority.UseBorders = False
        Me.tbResultsError1.StylePriority.UsePadding = False
        Me.tbResultsError1.StylePriority.UseTextAlignment = False
        Me.tbResultsError1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsError1.Weight = 0.9789628357601571R
        '
        'tbResultsPL1
        '
        Me.tbResultsPL1.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsPL1.Name = "tbResultsPL1"
        Me.tbResultsPL1.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsPL1.StylePriority.UseBorders = False
        Me.tbResultsPL1.StylePriority.UsePadding = False
        Me.tbResultsPL1.StylePriority.UseTextAlignment = False
        Me.tbResultsPL1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsPL1.Weight = 1.0287406095910991R
        '
        'tbResultsVelocity1
        '
        Me.tbResultsVelocity1.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVelocity1.Name = "tbResultsVelocity1"
        Me.tbResultsVelocity1.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVelocity1.StylePriority.UseBorders = False
        Me.tbResultsVelocity1.StylePriority.UsePadding = False
        Me.tbResultsVelocity1.StylePriority.UseTextAlignment = False
        Me.tbResultsVelocity1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVelocity1.Weight = 1.0287405858552072R
        '
        'tbResultsReynolds1
        '
        Me.tbResultsReynolds1.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsReynolds1.Name = "tbResultsReynolds1"
        Me.tbResultsReynolds1.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsReynolds1.StylePriority.UseBorders = False
        Me.tbResultsReynolds1.StylePriority.UsePadding = False
        Me.tbResultsReynolds1.StylePriority.UseTextAlignment = False
        Me.tbResultsReynolds1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsReynolds1.Weight = 1.0287405225594988R
        '
        'XrTableRow15
        '
        Me.XrTableRow15.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbResultsMassFlow2, Me.tbResultsVolumeFlow2, Me.tbResultsError2, Me.tbResultsPL2, Me.tbResultsVelocity2, Me.tbResultsReynolds2})
        Me.XrTableRow15.Name = "XrTableRow15"
        Me.XrTableRow15.Weight = 1.0R
        '
        'tbResultsMassFlow2
        '
        Me.tbResultsMassFlow2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.tbResultsMassFlow2.Name = "tbResultsMassFlow2"
        Me.tbResultsMassFlow2.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsMassFlow2.StylePriority.UseBorders = False
        Me.tbResultsMassFlow2.StylePriority.UsePadding = False
        Me.tbResultsMassFlow2.StylePriority.UseTextAlignment = False
        Me.tbResultsMassFlow2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsMassFlow2.Weight = 1.0287406190854513R
        '
        'tbResultsVolumeFlow2
        '
        Me.tbResultsVolumeFlow2.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVolumeFlow2.Name = "tbResultsVolumeFlow2"
        Me.tbResultsVolumeFlow2.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVolumeFlow2.StylePriority.UseBorders = False
        Me.tbResultsVolumeFlow2.StylePriority.UsePadding = False
        Me.tbResultsVolumeFlow2.StylePriority.UseTextAlignment = False
        Me.tbResultsVolumeFlow2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVolumeFlow2.Weight = 1.0785183897516046R
        '
        'tbResultsError2
        '
        Me.tbResultsError2.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsError2.Name = "tbResultsError2"
        Me.tbResultsError2.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsError2.StylePriority.UseBorders = False
        Me.tbResultsError2.StylePriority.UsePadding = False
        Me.tbResultsError2.StylePriority.UseTextAlignment = False
        Me.tbResultsError2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsError2.Weight = 0.9789628357601571R
        '
        'tbResultsPL2
        '
        Me.tbResultsPL2.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsPL2.Name = "tbResultsPL2"
        Me.tbResultsPL2.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsPL2.StylePriority.UseBorders = False
        Me.tbResultsPL2.StylePriority.UsePadding = False
        Me.tbResultsPL2.StylePriority.UseTextAlignment = False
        Me.tbResultsPL2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsPL2.Weight = 1.0287406095910991R
        '
        'tbResultsVelocity2
        '
        Me.tbResultsVelocity2.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVelocity2.Name = "tbResultsVelocity2"
        Me.tbResultsVelocity2.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVelocity2.StylePriority.UseBorders = False
        Me.tbResultsVelocity2.StylePriority.UsePadding = False
        Me.tbResultsVelocity2.StylePriority.UseTextAlignment = False
        Me.tbResultsVelocity2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVelocity2.Weight = 1.0287405858552072R
        '
        'tbResultsReynolds2
        '
        Me.tbResultsReynolds2.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsReynolds2.Name = "tbResultsReynolds2"
        Me.tbResultsReynolds2.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsReynolds2.StylePriority.UseBorders = False
        Me.tbResultsReynolds2.StylePriority.UsePadding = False
        Me.tbResultsReynolds2.StylePriority.UseTextAlignment = False
        Me.tbResultsReynolds2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsReynolds2.Weight = 1.0287405225594988R
        '
        'XrTableRow31
        '
        Me.XrTableRow31.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbResultsMassFlow3, Me.tbResultsVolumeFlow3, Me.tbResultsError3, Me.tbResultsPL3, Me.tbResultsVelocity3, Me.tbResultsReynolds3})
        Me.XrTableRow31.Name = "XrTableRow31"
        Me.XrTableRow31.Weight = 1.0R
        '
        'tbResultsMassFlow3
        '
        Me.tbResultsMassFlow3.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.tbResultsMassFlow3.Name = "tbResultsMassFlow3"
        Me.tbResultsMassFlow3.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsMassFlow3.StylePriority.UseBorders = False
        Me.tbResultsMassFlow3.StylePriority.UsePadding = False
        Me.tbResultsMassFlow3.StylePriority.UseTextAlignment = False
        Me.tbResultsMassFlow3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsMassFlow3.Weight = 1.0287406190854513R
        '
        'tbResultsVolumeFlow3
        '
        Me.tbResultsVolumeFlow3.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVolumeFlow3.Name = "tbResultsVolumeFlow3"
        Me.tbResultsVolumeFlow3.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVolumeFlow3.StylePriority.UseBorders = False
        Me.tbResultsVolumeFlow3.StylePriority.UsePadding = False
        Me.tbResultsVolumeFlow3.StylePriority.UseTextAlignment = False
        Me.tbResultsVolumeFlow3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVolumeFlow3.Weight = 1.0785183897516046R
        '
        'tbResultsError3
        '
        Me.tbResultsError3.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsError3.Name = "tbResultsError3"
        Me.tbResultsError3.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsError3.StylePriority.UseBorders = False
        Me.tbResultsError3.StylePriority.UsePadding = False
        Me.tbResultsError3.StylePriority.UseTextAlignment = False
        Me.tbResultsError3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsError3.Weight = 0.9789628357601571R
        '
        'tbResultsPL3
        '
        Me.tbResultsPL3.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsPL3.Name = "tbResultsPL3"
        Me.tbResultsPL3.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsPL3.StylePriority.UseBorders = False
        Me.tbResultsPL3.StylePriority.UsePadding = False
        Me.tbResultsPL3.StylePriority.UseTextAlignment = False
        Me.tbResultsPL3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsPL3.Weight = 1.0287406095910991R
        '
        'tbResultsVelocity3
        '
        Me.tbResultsVelocity3.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVelocity3.Name = "tbResultsVelocity3"
        Me.tbResultsVelocity3.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVelocity3.StylePriority.UseBorders = False
        Me.tbResultsVelocity3.StylePriority.UsePadding = False
        Me.tbResultsVelocity3.StylePriority.UseTextAlignment = False
        Me.tbResultsVelocity3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVelocity3.Weight = 1.0287405858552072R
        '
        'tbResultsReynolds3
        '
        Me.tbResultsReynolds3.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsReynolds3.Name = "tbResultsReynolds3"
        Me.tbResultsReynolds3.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsReynolds3.StylePriority.UseBorders = False
        Me.tbResultsReynolds3.StylePriority.UsePadding = False
        Me.tbResultsReynolds3.StylePriority.UseTextAlignment = False
        Me.tbResultsReynolds3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsReynolds3.Weight = 1.0287405225594988R
        '
        'XrTableRow2
        '
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbResultsMassFlow4, Me.tbResultsVolumeFlow4, Me.tbResultsError4, Me.tbResultsPL4, Me.tbResultsVelocity4, Me.tbResultsReynolds4})
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.Weight = 1.0R
        '
        'tbResultsMassFlow4
        '
        Me.tbResultsMassFlow4.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.tbResultsMassFlow4.Name = "tbResultsMassFlow4"
        Me.tbResultsMassFlow4.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsMassFlow4.StylePriority.UseBorders = False
        Me.tbResultsMassFlow4.StylePriority.UsePadding = False
        Me.tbResultsMassFlow4.StylePriority.UseTextAlignment = False
        Me.tbResultsMassFlow4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsMassFlow4.Weight = 1.0287406190854513R
        '
        'tbResultsVolumeFlow4
        '
        Me.tbResultsVolumeFlow4.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVolumeFlow4.Name = "tbResultsVolumeFlow4"
        Me.tbResultsVolumeFlow4.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVolumeFlow4.StylePriority.UseBorders = False
        Me.tbResultsVolumeFlow4.StylePriority.UsePadding = False
        Me.tbResultsVolumeFlow4.StylePriority.UseTextAlignment = False
        Me.tbResultsVolumeFlow4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVolumeFlow4.Weight = 1.0785183897516046R
        '
        'tbResultsError4
        '
        Me.tbResultsError4.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsError4.Name = "tbResultsError4"
        Me.tbResultsError4.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsError4.StylePriority.UseBorders = False
        Me.tbResultsError4.StylePriority.UsePadding = False
        Me.tbResultsError4.StylePriority.UseTextAlignment = False
        Me.tbResultsError4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsError4.Weight = 0.9789628357601571R
        '
        'tbResultsPL4
        '
        Me.tbResultsPL4.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsPL4.Name = "tbResultsPL4"
        Me.tbResultsPL4.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsPL4.StylePriority.UseBorders = False
        Me.tbResultsPL4.StylePriority.UsePadding = False
        Me.tbResultsPL4.StylePriority.UseTextAlignment = False
        Me.tbResultsPL4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsPL4.Weight = 1.0287406095910991R
        '
        'tbResultsVelocity4
        '
        Me.tbResultsVelocity4.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVelocity4.Name = "tbResultsVelocity4"
        Me.tbResultsVelocity4.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVelocity4.StylePriority.UseBorders = False
        Me.tbResultsVelocity4.StylePriority.UsePadding = False
        Me.tbResultsVelocity4.StylePriority.UseTextAlignment = False
        Me.tbResultsVelocity4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVelocity4.Weight = 1.0287405858552072R
        '
        'tbResultsReynolds4
        '
        Me.tbResultsReynolds4.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsReynolds4.Name = "tbResultsReynolds4"
        Me.tbResultsReynolds4.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsReynolds4.StylePriority.UseBorders = False
        Me.tbResultsReynolds4.StylePriority.UsePadding = False
        Me.tbResultsReynolds4.StylePriority.UseTextAlignment = False
        Me.tbResultsReynolds4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsReynolds4.Weight = 1.0287405225594988R
        '
        'XrTableRow12
        '
        Me.XrTableRow12.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbResultsMassFlow5, Me.tbResultsVolumeFlow5, Me.tbResultsError5, Me.tbResultsPL5, Me.tbResultsVelocity5, Me.tbResultsReynolds5})
        Me.XrTableRow12.Name = "XrTableRow12"
        Me.XrTableRow12.Weight = 1.0R
        '
        'tbResultsMassFlow5
        '
        Me.tbResultsMassFlow5.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.tbResultsMassFlow5.Name = "tbResultsMassFlow5"
        Me.tbResultsMassFlow5.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsMassFlow5.StylePriority.UseBorders = False
        Me.tbResultsMassFlow5.StylePriority.UsePadding = False
        Me.tbResultsMassFlow5.StylePriority.UseTextAlignment = False
        Me.tbResultsMassFlow5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsMassFlow5.Weight = 1.0287406190854513R
        '
        'tbResultsVolumeFlow5
        '
        Me.tbResultsVolumeFlow5.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVolumeFlow5.Name = "tbResultsVolumeFlow5"
        Me.tbResultsVolumeFlow5.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVolumeFlow5.StylePriority.UseBorders = False
        Me.tbResultsVolumeFlow5.StylePriority.UsePadding = False
        Me.tbResultsVolumeFlow5.StylePriority.UseTextAlignment = False
        Me.tbResultsVolumeFlow5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVolumeFlow5.Weight = 1.0785183897516046R
        '
        'tbResultsError5
        '
        Me.tbResultsError5.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsError5.Name = "tbResultsError5"
        Me.tbResultsError5.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsError5.StylePriority.UseBorders = False
        Me.tbResultsError5.StylePriority.UsePadding = False
        Me.tbResultsError5.StylePriority.UseTextAlignment = False
        Me.tbResultsError5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsError5.Weight = 0.9789628357601571R
        '
        'tbResultsPL5
        '
        Me.tbResultsPL5.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsPL5.Name = "tbResultsPL5"
        Me.tbResultsPL5.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsPL5.StylePriority.UseBorders = False
        Me.tbResultsPL5.StylePriority.UsePadding = False
        Me.tbResultsPL5.StylePriority.UseTextAlignment = False
        Me.tbResultsPL5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsPL5.Weight = 1.0287406095910991R
        '
        'tbResultsVelocity5
        '
        Me.tbResultsVelocity5.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVelocity5.Name = "tbResultsVelocity5"
        Me.tbResultsVelocity5.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVelocity5.StylePriority.UseBorders = False
        Me.tbResultsVelocity5.StylePriority.UsePadding = False
        Me.tbResultsVelocity5.StylePriority.UseTextAlignment = False
        Me.tbResultsVelocity5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVelocity5.Weight = 1.0287405858552072R
        '
        'tbResultsReynolds5
        '
        Me.tbResultsReynolds5.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsReynolds5.Name = "tbResultsReynolds5"
        Me.tbResultsReynolds5.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsReynolds5.StylePriority.UseBorders = False
        Me.tbResultsReynolds5.StylePriority.UsePadding = False
        Me.tbResultsReynolds5.StylePriority.UseTextAlignment = False
        Me.tbResultsReynolds5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsReynolds5.Weight = 1.0287405225594988R
        '
        'XrTableRow14
        '
        Me.XrTableRow14.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbResultsMassFlow6, Me.tbResultsVolumeFlow6, Me.tbResultsError6, Me.tbResultsPL6, Me.tbResultsVelocity6, Me.tbResultsReynolds6})
        Me.XrTableRow14.Name = "XrTableRow14"
        Me.XrTableRow14.Weight = 1.0R
        '
        'tbResultsMassFlow6
        '
        Me.tbResultsMassFlow6.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.tbResultsMassFlow6.Name = "tbResultsMassFlow6"
        Me.tbResultsMassFlow6.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsMassFlow6.StylePriority.UseBorders = False
        Me.tbResultsMassFlow6.StylePriority.UsePadding = False
        Me.tbResultsMassFlow6.StylePriority.UseTextAlignment = False
        Me.tbResultsMassFlow6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsMassFlow6.Weight = 1.0287406190854513R
        '
        'tbResultsVolumeFlow6
        '
        Me.tbResultsVolumeFlow6.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVolumeFlow6.Name = "tbResultsVolumeFlow6"
        Me.tbResultsVolumeFlow6.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVolumeFlow6.StylePriority.UseBorders = False
        Me.tbResultsVolumeFlow6.StylePriority.UsePadding = False
        Me.tbResultsVolumeFlow6.StylePriority.UseTextAlignment = False
        Me.tbResultsVolumeFlow6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVolumeFlow6.Weight = 1.0785183897516046R
        '
        'tbResultsError6
        '
        Me.tbResultsError6.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsError6.Name = "tbResultsError6"
        Me.tbResultsError6.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsError6.StylePriority.UseBorders = False
        Me.tbResultsError6.StylePriority.UsePadding = False
        Me.tbResultsError6.StylePriority.UseTextAlignment = False
        Me.tbResultsError6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsError6.Weight = 0.9789628357601571R
        '
        'tbResultsPL6
        '
        Me.tbResultsPL6.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsPL6.Name = "tbResultsPL6"
        Me.tbResultsPL6.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsPL6.StylePriority.UseBorders = False
        Me.tbResultsPL6.StylePriority.UsePadding = False
        Me.tbResultsPL6.StylePriority.UseTextAlignment = False
        Me.tbResultsPL6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsPL6.Weight = 1.0287406095910991R
        '
        'tbResultsVelocity6
        '
        Me.tbResultsVelocity6.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVelocity6.Name = "tbResultsVelocity6"
        Me.tbResultsVelocity6.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVelocity6.StylePriority.UseBorders = False
        Me.tbResultsVelocity6.StylePriority.UsePadding = False
        Me.tbResultsVelocity6.StylePriority.UseTextAlignment = False
        Me.tbResultsVelocity6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVelocity6.Weight = 1.0287405858552072R
        '
        'tbResultsReynolds6
        '
        Me.tbResultsReynolds6.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsReynolds6.Name = "tbResultsReynolds6"
        Me.tbResultsReynolds6.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsReynolds6.StylePriority.UseBorders = False
        Me.tbResultsReynolds6.StylePriority.UsePadding = False
        Me.tbResultsReynolds6.StylePriority.UseTextAlignment = False
        Me.tbResultsReynolds6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsReynolds6.Weight = 1.0287405225594988R
        '
        'XrTableRow11
        '
        Me.XrTableRow11.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbResultsMassFlow7, Me.tbResultsVolumeFlow7, Me.tbResultsError7, Me.tbResultsPL7, Me.tbResultsVelocity7, Me.tbResultsReynolds7})
        Me.XrTableRow11.Name = "XrTableRow11"
        Me.XrTableRow11.Weight = 1.0R
        '
        'tbResultsMassFlow7
        '
        Me.tbResultsMassFlow7.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.tbResultsMassFlow7.Name = "tbResultsMassFlow7"
        Me.tbResultsMassFlow7.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsMassFlow7.StylePriority.UseBorders = False
        Me.tbResultsMassFlow7.StylePriority.UsePadding = False
        Me.tbResultsMassFlow7.StylePriority.UseTextAlignment = False
        Me.tbResultsMassFlow7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsMassFlow7.Weight = 1.0287406190854513R
        '
        'tbResultsVolumeFlow7
        '
        Me.tbResultsVolumeFlow7.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVolumeFlow7.Name = "tbResultsVolumeFlow7"
        Me.tbResultsVolumeFlow7.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVolumeFlow7.StylePriority.UseBorders = False
        Me.tbResultsVolumeFlow7.StylePriority.UsePadding = False
        Me.tbResultsVolumeFlow7.StylePriority.UseTextAlignment = False
        Me.tbResultsVolumeFlow7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVolumeFlow7.Weight = 1.0785183897516046R
        '
        'tbResultsError7
        '
        Me.tbResultsError7.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsError7.Name = "tbResultsError7"
        Me.tbResultsError7.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsError7.StylePriority.UseBorders = False
        Me.tbResultsError7.StylePriority.UsePadding = False
        Me.tbResultsError7.StylePriority.UseTextAlignment = False
        Me.tbResultsError7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsError7.Weight = 0.9789628357601571R
        '
        'tbResultsPL7
        '
        Me.tbResultsPL7.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsPL7.Name = "tbResultsPL7"
        Me.tbResultsPL7.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsPL7.StylePriority.UseBorders = False
        Me.tbResultsPL7.StylePriority.UsePadding = False
        Me.tbResultsPL7.StylePriority.UseTextAlignment = False
        Me.tbResultsPL7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsPL7.Weight = 1.0287406095910991R
        '
        'tbResultsVelocity7
        '
        Me.tbResultsVelocity7.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVelocity7.Name = "tbResultsVelocity7"
        Me.tbResultsVelocity7.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVelocity7.StylePriority.UseBorders = False
        Me.tbResultsVelocity7.StylePriority.UsePadding = False
        Me.tbResultsVelocity7.StylePriority.UseTextAlignment = False
        Me.tbResultsVelocity7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVelocity7.Weight = 1.0287405858552072R
        '
        'tbResultsReynolds7
        '
        Me.tbResultsReynolds7.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsReynolds7.Name = "tbResultsReynolds7"
        Me.tbResultsReynolds7.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsReynolds7.StylePriority.UseBorders = False
        Me.tbResultsReynolds7.StylePriority.UsePadding = False
        Me.tbResultsReynolds7.StylePriority.UseTextAlignment = False
        Me.tbResultsReynolds7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsReynolds7.Weight = 1.0287405225594988R
        '
        'XrTableRow10
        '
        Me.XrTableRow10.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tbResultsMassFlow8, Me.tbResultsVolumeFlow8, Me.tbResultsError8, Me.tbResultsPL8, Me.tbResultsVelocity8, Me.tbResultsReynolds8})
        Me.XrTableRow10.Name = "XrTableRow10"
        Me.XrTableRow10.Weight = 1.0R
        '
        'tbResultsMassFlow8
        '
        Me.tbResultsMassFlow8.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.tbResultsMassFlow8.Name = "tbResultsMassFlow8"
        Me.tbResultsMassFlow8.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsMassFlow8.StylePriority.UseBorders = False
        Me.tbResultsMassFlow8.StylePriority.UsePadding = False
        Me.tbResultsMassFlow8.StylePriority.UseTextAlignment = False
        Me.tbResultsMassFlow8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsMassFlow8.Weight = 1.0287406190854513R
        '
        'tbResultsVolumeFlow8
        '
        Me.tbResultsVolumeFlow8.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVolumeFlow8.Name = "tbResultsVolumeFlow8"
        Me.tbResultsVolumeFlow8.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVolumeFlow8.StylePriority.UseBorders = False
        Me.tbResultsVolumeFlow8.StylePriority.UsePadding = False
        Me.tbResultsVolumeFlow8.StylePriority.UseTextAlignment = False
        Me.tbResultsVolumeFlow8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVolumeFlow8.Weight = 1.0785183897516046R
        '
        'tbResultsError8
        '
        Me.tbResultsError8.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsError8.Name = "tbResultsError8"
        Me.tbResultsError8.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsError8.StylePriority.UseBorders = False
        Me.tbResultsError8.StylePriority.UsePadding = False
        Me.tbResultsError8.StylePriority.UseTextAlignment = False
        Me.tbResultsError8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsError8.Weight = 0.9789628357601571R
        '
        'tbResultsPL8
        '
        Me.tbResultsPL8.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsPL8.Name = "tbResultsPL8"
        Me.tbResultsPL8.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsPL8.StylePriority.UseBorders = False
        Me.tbResultsPL8.StylePriority.UsePadding = False
        Me.tbResultsPL8.StylePriority.UseTextAlignment = False
        Me.tbResultsPL8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsPL8.Weight = 1.0287406095910991R
        '
        'tbResultsVelocity8
        '
        Me.tbResultsVelocity8.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsVelocity8.Name = "tbResultsVelocity8"
        Me.tbResultsVelocity8.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsVelocity8.StylePriority.UseBorders = False
        Me.tbResultsVelocity8.StylePriority.UsePadding = False
        Me.tbResultsVelocity8.StylePriority.UseTextAlignment = False
        Me.tbResultsVelocity8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsVelocity8.Weight = 1.0287405858552072R
        '
        'tbResultsReynolds8
        '
        Me.tbResultsReynolds8.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tbResultsReynolds8.Name = "tbResultsReynolds8"
        Me.tbResultsReynolds8.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 35, 0, 0, 100.0!)
        Me.tbResultsReynolds8.StylePriority.UseBorders = False
        Me.tbResultsReynolds8.StylePriority.UsePadding = False
        Me.tbResultsReynolds8.StylePriority.UseTextAlignment = False
        Me.tbResultsReynolds8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.tbResultsReynolds8.Weight = 1.0287405225594988R
        '
        'XrTable2
        '
        Me.XrTable2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(2.43508!, 222.724!)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 0, 0, 0, 100.0!)
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow3, Me.XrTableRow9, Me.XrTableRow8, Me.XrTableRow7, Me.XrTableRow6, Me.XrTableRow5, Me.XrTableRow4})
        Me.XrTable2.SizeF = New System.Drawing.SizeF(356.8723!, 144.8864!)
        Me.XrTable2.StylePriority.UseFont = False
        Me.XrTable2.StylePriority.UsePadding = False
        Me.XrTable2.StylePriority.UseTextAlignment = False
        Me.XrTable2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableRow3
        '
        Me.XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell11, Me.tbCustomerName})
        Me.XrTableRow3.Name = "XrTableRow3"
        Me.XrTableRow3.Weight = 1.0R
        '
        'XrTableCell11
        '
        Me.XrTableCell11.Name = "XrTableCell11"
        Me.XrTableCell11.Text = "Customer Name"
        Me.XrTableCell11.Weight = 0.8875306937918184R
        '
        'tbCustomerName
        '
        Me.tbCustomerName.Name = "tbCustomerName"
        Me.tbCustomerName.Weight = 1.2364622749024152R
        '
        'XrTableRow9
        '
        Me.XrTableRow9.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell23, Me.tbCustomerContact})
        Me.XrTableRow9.Name = "XrTableRow9"
        Me.XrTableRow9.Weight = 1.0R
        '
        'XrTableCell23
        '
        Me.XrTableCell23.Name = "XrTableCell23"
        Me.XrTableCell23.Text = "Contact"
        Me.XrTableCell23.Weight = 0.8875306937918184R
        '
        'tbCustomerContact
        '
        Me.tbCustomerContact.Name = "tbCustomerContact"
        Me.tbCustomerContact.Weight = 1.2364622749024152R
        '
        'XrTableRow8
        '
        Me.XrTableRow8.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell21, Me.tbCustomerCompany})
        Me.XrTableRow8.Name = "XrTableRow8"
        Me.XrTableRow8.Weight = 1.0R
        '
        'XrTableCell21
        '
        Me.XrTableCell21.Name = "XrTableCell21"
        Me.XrTableCell21.Text = "Company"
        Me.XrTableCell21.Weight = 0.8875306937918184R
        '
        'tbCustomerCompany
        '
        Me.tbCustomerCompany.Name = "tbCustomerCompany"
        Me.tbCustomerCompany.Weight = 1.2364622749024152R
        '
        'XrTableRow7
        '
        Me.XrTableRow7.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell19, Me.tbCustomerAddress1})
        Me.XrTableRow7.Name = "XrTableRow7"
        Me.XrTableRow7.Weight = 1.0R
        '
        'XrTableCell19
        '
        Me.XrTableCell19.Name = "XrTableCell19"
        Me.XrTableCell19.Text = "Address"
        Me.XrTableCell19.Weight = 0.8875306937918184R
        '
        'tbCustomerAddress1
        '
        Me.tbCustomerAddress1.Name = "tbCustomerAddress1"
        Me.tbCustomerAddress1.Weight = 1.2364622749024152R
        '
        'XrTableRow6
        '
        Me.XrTableRow6.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell17, Me.tbCustomerAddress2})
        Me.XrTableRow6.Name = "XrTableRow6"
        Me.XrTableRow6.Weight = 1.0R
        '
        'XrTableCell17
        '
        Me.XrTableCell17.Name = "XrTableCell17"
        Me.XrTableCell17.Weight = 0.8875306937918184R
        '
        'tbCustomerAddress2
        '
        Me.tbCustomerAddress2.Name = "tbCustomerAddress2"
        Me.tbCustomerAddress2.Weight = 1.2364622749024152R
        '
        'XrTableRow5
        '
        Me.XrTableRow5.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell15, Me.tbCustomerPhone})
        Me.XrTableRow5.Name = "XrTableRow5"
        Me.XrTableRow5.Weight = 1.0R
        '
        'XrTableCell15
        '
        Me.XrTableCell15.Name = "XrTableCell15"
        Me.XrTableCell15.Text = "Phone Number"
        Me.XrTableCell15.Weight = 0.8875306937918184R
        '
        'tbCustomerPhone
        '
        Me.tbCustomerPhone.Name = "tbCustomerPhone"
        Me.tbCustomerPhone.Weight = 1.2364622749024152R
        '
        'XrTableRow4
        '
        Me.XrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell13, Me.tbCustomerFax})
        Me.XrTableRow4.Name = "XrTableRow4"
        Me.XrTableRow4.Weight = 1.0R
        '
        'XrTableCell13
        '
        Me.XrTableCell13.Name = "XrTableCell13"
        Me.XrTableCell13.Text = "Fax Number"
        Me.XrTableCell13.Weight = 0.8875306937918184R
        '
        'tbCustomerFax
        '
        Me.tbCustomerFax.Name = "tbCustomerFax"
        Me.tbCustomerFax.Weight = 1.2364622749024152R
        '
        'AppVersion
        '
        Me.AppVersion.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppVersion.LocationFloat = New DevExpress.Utils.PointFloat(442.4128!, 1019.474!)
        Me.AppVersion.Name = "AppVersion"
        Me.AppVersion.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.AppVersion.SizeF = New System.Drawing.SizeF(301.5873!, 22.66052!)
        Me.AppVersion.StylePriority.UseFont = False
        Me.AppVersion.StylePriority.UseTextAlignment = False
        Me.AppVersion.Text = "v1.002.4"
        Me.AppVersion.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrPictureBox1
        '
        Me.XrPictureBox1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox1.Image = CType(resources.GetObject("XrPictureBox1.Image"), System.Drawing.Image)
        Me.XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(2.20588!, 0.0!)
        Me.XrPictureBox1.Name = "XrPictureBox1"
        Me.XrPictureBox1.SizeF = New System.Drawing.SizeF(745.7108!, 62.9902!)
        Me.XrPictureBox1.StylePriority.UseBorders = False
        '
        'XrChart1
        '
        Me.XrChart1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.XrChart1.BorderColor = System.Drawing.Color.Black
        Me.XrChart1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisX.WholeRange.AutoSideMargins = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.WholeRange.AutoSideMargins = True
        XyDiagram1.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        Me.XrChart1.Diagram = XyDiagram1
        Me.XrChart1.LocationFloat = New DevExpress.Utils.PointFloat(3.178914E-05!, 411.8828!)
        Me.XrChart1.Name = "XrChart1"
        Series1.Name = "Series 1"
        Series1.View = LineSeriesView1
        Series2.Name = "Series 2"
        Series2.View = LineSeriesView2
        Me.XrChart1.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2}
        Me.XrChart1.SeriesTemplate.View = LineSeriesView3
        Me.XrChart1.SizeF = New System.Drawing.SizeF(747.9166!, 331.9633!)
        Me.XrChart1.StylePriority.UseBackColor = False
        Me.XrChart1.StylePriority.UseBorders = False
        '
        ' TopMargin
        '
        Me.TopMargin.HeightF = 25.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        ' BottomMargin
        '
        Me.BottomMargin.HeightF = 25.0!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XtraReport1
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin})
        Me.Margins = New System.Drawing.Printing.Margins(50, 50, 25, 25)
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.Version = "13.2"
        CType(Me.XrTable4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
