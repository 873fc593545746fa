<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraReport1
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Required by the Visual Component Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents XrChart1 As DevExpress.XtraReports.UI.XRChart
    Friend WithEvents AppVersion As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbCustomerName As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow9 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell23 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbCustomerContact As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow8 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbCustomerCompany As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow7 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbCustomerAddress1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow6 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbCustomerAddress2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow5 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbCustomerPhone As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbCustomerFax As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow17 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell69 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell70 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell71 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell72 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell73 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell74 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbResultsMassFlowUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVolumeFlowUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsPLUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVelocityUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow16 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbResultsMassFlow1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVolumeFlow1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsError1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsPL1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVelocity1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsReynolds1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow15 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbResultsMassFlow2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVolumeFlow2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsError2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsPL2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVelocity2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsReynolds2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbResultsMassFlow4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVolumeFlow4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsError4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsPL4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVelocity4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsReynolds4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow12 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbResultsMassFlow5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVolumeFlow5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsError5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsPL5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVelocity5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsReynolds5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow14 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbResultsMassFlow6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVolumeFlow6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsError6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsPL6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVelocity6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsReynolds6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow11 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbResultsMassFlow7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVolumeFlow7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsError7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsPL7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVelocity7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsReynolds7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow10 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbResultsMassFlow8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVolumeFlow8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsError8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsPL8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVelocity8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsReynolds8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable3 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow18 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell75 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputFluidMedium As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow19 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell77 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputFluidType As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow20 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbInputFluidNameLabel As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputFluidName As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow21 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell81 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputFlowMin As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputFlowMinUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow22 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell83 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputVaporPressure As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputVaporPressureUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow23 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell85 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputCustom As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell94 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow24 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell87 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputSelectedMeter As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow30 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell111 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputFlowMax As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputFlowMaxUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow29 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell108 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputPressure As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputPressureUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow28 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell105 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputTemperature As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputTemperatureUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow27 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell102 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputViscosity As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputViscosityUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow26 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell99 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputDensity As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputDensityUnits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow25 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell96 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputSPG As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbInputSPGunits As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow31 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tbResultsMassFlow3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVolumeFlow3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsError3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsPL3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsVelocity3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbResultsReynolds3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTable4 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow32 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell120 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbProjectName As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow33 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell122 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbProjectTag As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow34 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell124 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbProjectDate As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow35 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell126 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tbProjectRep As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
