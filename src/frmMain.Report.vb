' Fills the printable report with project and customer details, the fluid and operating inputs,
' and an eight-column results table spanning the minimum to the maximum flow rate, mostly copied
' from form controls. The eight flow points are spaced in roughly equal sevenths of the range. For
' each point the code fills flow in both mass and volume terms, error, pressure loss, velocity and
' Reynolds number. The two end columns of most rows come from the form's min and max labels, while
' the six inner ones are computed or read from chart series. GetFlowRateMassVolumeConversion makes
' the second flow column, using the normal density and the C1 and C2 factors of the unit chosen in
' cboFlowUnitConversion. Each numeric column is formatted in full before
' LineUpDecimalPointsInColumn aligns it as one group.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Preview
Imports DevExpress.XtraCharts
Imports DevExpress.XtraGrid

Imports System.Data.SqlClient
Imports System.Math

Imports Coriolis.modPublic

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Report"
    '========================================================================
    '     FORM: frmMain
    ' FUNCTION: fillReport()
    '   DESCR: Fills the Report with data
    ' CREATED: 30Mar10
    ' MODIFIED: 01Feb12 - Cleaned up
    '========================================================================
    Private Sub FillReport(ByRef report As XtraReport1)
        ' Built for the Min condition and used only for the six inner velocity cells; the end
        ' cells take the min and max velocity labels instead.
        Dim velocityCalc As LE_Calc_Vf
        Dim flowMin As Single, flowMax As Single
        Dim flowRange As Single
        ' Both arrays have entries 0 to 8. Entry 0 is never used, so entries 1 to 8 map directly
        ' to report columns 1 to 8.
        Dim flowPoint(8) As Single
        Dim customFluid As String
        Dim Volume As Boolean = False
        Dim Metric As Boolean
        Dim Gauge As String
        Dim PressureLossSeries As DevExpress.XtraCharts.Series
        Dim ReynoldsSeries As DevExpress.XtraCharts.Series
        Dim columnText(8) As String
        ' Stays Nothing when no flow parameter's Units matches the conversion combo's text, so the
        ' converted column's units cell then gets no units text.
        Dim FlowRateUnits As String

        ' Metric and Volume stay False unless a flow parameter matching FormVariables.UnitsFlow
        ' sets them.
        Metric = False

        ' The end points come from the Results for the Max and Min conditions, not from the
        ' txtFlowMin and txtFlowMax text shown in the inputs section.
        flowMax = Results(Condition.Max).FlowRate
        flowMin = Results(Condition.Min).FlowRate

        ' When min equals max the range is 0 and all eight flow points equal flowMin.
        flowRange = flowMax - flowMin
        velocityCalc = New LE_Calc_Vf(Condition.Min)

        ' Called before the loop below reads cboFlowUnitConversion.Text, so the loop sees the
        ' combo's state after this update.
        Call UpdateFlowUnitsOptionTab()
        ' This code locates the units of the secondary unit flow
        If Not DB.FlowParameters Is Nothing Then
            ' The loop does not stop at a match, so if several parameters share the combo's text,
            ' the last one found wins. The value stored is simply that same text.
            For ii = 0 To DB.FlowParameters.GetUpperBound(0)
                If DB.FlowParameters(ii).Units = cboFlowUnitConversion.Text Then
                    FlowRateUnits = DB.FlowParameters(ii).Units
                End If
            Next ii
        End If

        ' This code computes the flow range from flowMin to flowMax
        flowPoint(1) = flowMin
        ' The factors are k/7 rounded to four places. For min 10 and max 80 the range is 70,
        ' giving 20.003, 29.999, 40.002, 49.998, 60.001 and 69.997, with point 8 set to exactly 80
        ' rather than computed.
        flowPoint(2) = (flowRange * 0.1429) + flowMin
        flowPoint(3) = (flowRange * 0.2857) + flowMin
        flowPoint(4) = (flowRange * 0.4286) + flowMin
        flowPoint(5) = (flowRange * 0.5714) + flowMin
        flowPoint(6) = (flowRange * 0.7143) + flowMin
        flowPoint(7) = (flowRange * 0.8571) + flowMin
        flowPoint(8) = flowMax

        ' This code was used for calculating the flowpoint at certain error curve series (order of the series in the Chart Control1)
        PressureLossSeries = ChartControl1.Series(2)
        ' Series are picked by their position in ChartControl1. Index 2 gives pressure loss, index
        ' 7 gives Reynolds and index 0, used below, gives error, so reordering the chart's series
        ' changes what the report shows.
        ReynoldsSeries = ChartControl1.Series(7)

        ' This code locates the good unit for flowrate
        If Not DB.FlowParameters Is Nothing Then
            ' Finds the first parameter whose Units equals the form's flow unit and stops there.
            ' If none matches, both flags stay False and the unit is treated as a non-metric mass
            ' unit below.
            For ii = 0 To DB.FlowParameters.GetUpperBound(0)

                If DB.FlowParameters(ii).Units = FormVariables.UnitsFlow Then
                    ' Volume is only ever set True here, never reset, and it decides which report
                    ' column receives the raw flow points.
                    If DB.FlowParameters(ii).Volume = True Then
                        Volume = True
                    End If
                    If DB.FlowParameters(ii).Metric = False Then
                        Exit For
                    Else
                        Metric = True
                        Exit For
                    End If

                End If
            Next ii
        End If

        ' This code was made for the report to check if the switch is absolute or gauge
        If rdoAbsolute.Checked = True Then
            ' The letter is appended after a space to the pressure units cell. For example, units
            ' text "psi" with rdoAbsolute checked becomes "psi a".
            Gauge = "a"
        Else
            Gauge = "g"
        End If

        ' This code was for the report to mention if the fluid is custom
        If chkCustomFluid.Checked = True Then
            ' Printed as-is in the tbInputCustom cell.
            customFluid = "Yes"
        Else
            customFluid = "No"
        End If

        ' This instruction displays or not the label fluid name
        If VisibleCboFluidName = True Or VisibleTxtFluidName = True Then
            ' The label shows when either fluid name control is visible. Its text and the value
            ' beside it are set in the With block below, and neither is written when both controls
            ' are hidden.
            report.tbInputFluidNameLabel.Visible = True
        Else
            report.tbInputFluidNameLabel.Visible = False
        End If

        ' Every tb* member below is a cell on the passed report, which is filled in place.
        With report
            'Project Info
            .AppVersion.Text = "v" & System.Windows.Forms.Application.ProductVersion & "." & DB.VersionMajor & "." & DB.VersionMinor
            .tbProjectName.Text = txtProjectName.Text
            .tbProjectTag.Text = txtTagNumber.Text
            .tbProjectDate.Text = txtDate.Text
            .tbProjectRep.Text = txtSaleRep.Text

            .tbCustomerName.Text = txtCustomerName.Text
            .tbCustomerContact.Text = txtContact.Text
            .tbCustomerCompany.Text = txtCompany.Text
            .tbCustomerAddress1.Text = txtAddress1.Text
            .tbCustomerAddress2.Text = txtAddress2.Text
            .tbCustomerPhone.Text = txtPhone.Text
            .tbCustomerFax.Text = txtFax.Text

            'Inputs
            .tbInputFluidMedium.Text = cboFluidMedium.Text
            ' The type shown as "Other" on the form is printed as "User Defined".
            If cboFluidType.Text = "Other" Then
                .tbInputFluidType.Text = "User Defined"
            Else
                .tbInputFluidType.Text = cboFluidType.Text
            End If
            ' When both name controls are visible the text box wins, and the label reads "Fluid
            ' Name" rather than copying lblFluidName.
            If VisibleTxtFluidName = True Then
                .tbInputFluidName.Text = txtFluidName.Text
                .tbInputFluidNameLabel.Text = "Fluid Name"
            ElseIf VisibleCboFluidName = True Then
                .tbInputFluidNameLabel.Text = lblFluidName.Text
                .tbInputFluidName.Text = cboFluidName.Text

            End If
            ' Min and max share the same units combo, so both units cells always match.
            .tbInputFlowMin.Text = txtFlowMin.Text
            .tbInputFlowMinUnits.Text = cboUnitsFlow.Text
            .tbInputFlowMax.Text = txtFlowMax.Text
            .tbInputFlowMaxUnits.Text = cboUnitsFlow.Text
            .tbInputPressure.Text = txtPressureNorm.Text
            ' Pressure units carry the gauge or absolute letter worked out above.
            .tbInputPressureUnits.Text = cboUnitsPressure.Text & " " & Gauge
            .tbInputTemperature.Text = txtTemperatureNorm.Text
            .tbInputTemperatureUnits.Text = cboUnitsTemperature.Text
            .tbInputViscosity.Text = txtViscosityNorm.Text
            .tbInputViscosityUnits.Text = cboUnitsViscosity.Text
            .tbInputDensity.Text = txtDensityNorm.Text
            .tbInputDensityUnits.Text = cboUnitsDensity.Text
            .tbInputSPG.Text = txtSpgNorm.Text
            .tbInputVaporPressure.Text = txtZnorm.Text
            .tbInputSelectedMeter.Text = Results.MeterModel
            .tbInputCustom.Text = customFluid

            'Mass/Volume Flow Rates
            If Volume = True Then
                ' For a volume unit the raw flow points go into the volume column, formatted to
                ' three significant figures, and the converted values go into the mass column.
                columnText(1) = FormatSigFig(flowPoint(1), 3)
                columnText(2) = FormatSigFig(flowPoint(2), 3)
                columnText(3) = FormatSigFig(flowPoint(3), 3)
                columnText(4) = FormatSigFig(flowPoint(4), 3)
                columnText(5) = FormatSigFig(flowPoint(5), 3)
                columnText(6) = FormatSigFig(flowPoint(6), 3)
                columnText(7) = FormatSigFig(flowPoint(7), 3)
                columnText(8) = FormatSigFig(flowPoint(8), 3)

                ' The eight strings are aligned as one group, after all are formatted and before
                ' any is copied to a cell. columnText is reused for every column, so each block
                ' refills entries 1 to 8 before this call.
                LineUpDecimalPointsInColumn(columnText)
                .tbResultsVolumeFlow1.Text = columnText(1)
                .tbResultsVolumeFlow2.Text = columnText(2)
                .tbResultsVolumeFlow3.Text = columnText(3)
                .tbResultsVolumeFlow4.Text = columnText(4)
                .tbResultsVolumeFlow5.Text = columnText(5)
                .tbResultsVolumeFlow6.Text = columnText(6)
                .tbResultsVolumeFlow7.Text = columnText(7)
                .tbResultsVolumeFlow8.Text = columnText(8)
                ' The raw column's units come from lblUnitFlow, and the converted column's units
                ' come from FlowRateUnits.
                .tbResultsVolumeFlowUnits.Text = lblUnitFlow.Text

                ' Each point goes through the mass/volume conversion and is then rounded to three
                ' significant figures.
                columnText(1) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(1), Volume, Metric), 3)
                columnText(2) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(2), Volume, Metric), 3)
                columnText(3) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(3), Volume, Metric), 3)
                columnText(4) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(4), Volume, Metric), 3)
                columnText(5) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(5), Volume, Metric), 3)
                columnText(6) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(6), Volume, Metric), 3)
                columnText(7) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(7), Volume, Metric), 3)
                columnText(8) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(8), Volume, Metric), 3)
                LineUpDecimalPointsInColumn(columnText)
                .tbResultsMassFlow1.Text = columnText(1)
                .tbResultsMassFlow2.Text = columnText(2)
                .tbResultsMassFlow3.Text = columnText(3)
                .tbResultsMassFlow4.Text = columnText(4)
                .tbResultsMassFlow5.Text = columnText(5)
                .tbResultsMassFlow6.Text = columnText(6)
                .tbResultsMassFlow7.Text = columnText(7)
                .tbResultsMassFlow8.Text = columnText(8)
                .tbResultsMassFlowUnits.Text = FlowRateUnits
            Else
                ' A mass unit, or a unit with no matching parameter, puts the raw points in the
                ' mass column and the converted values in the volume column, mirroring the branch
                ' above.
                columnText(1) = FormatSigFig(flowPoint(1), 3)
                columnText(2) = FormatSigFig(flowPoint(2), 3)
                columnText(3) = FormatSigFig(flowPoint(3), 3)
                columnText(4) = FormatSigFig(flowPoint(4), 3)
                columnText(5) = FormatSigFig(flowPoint(5), 3)
                columnText(6) = FormatSigFig(flowPoint(6), 3)
                columnText(7) = FormatSigFig(flowPoint(7), 3)
                columnText(8) = FormatSigFig(flowPoint(8), 3)
                LineUpDecimalPointsInColumn(columnText)

                .tbResultsMassFlow1.Text = columnText(1)
                .tbResultsMassFlow2.Text = columnText(2)
                .tbResultsMassFlow3.Text = columnText(3)
                .tbResultsMassFlow4.Text = columnText(4)
                .tbResultsMassFlow5.Text = columnText(5)
                .tbResultsMassFlow6.Text = columnText(6)
                .tbResultsMassFlow7.Text = columnText(7)
                .tbResultsMassFlow8.Text = columnText(8)
                .tbResultsMassFlowUnits.Text = lblUnitFlow.Text

                ' These are the same conversion calls as in the volume branch; only the
                ' destination cells differ.
                columnText(1) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(1), Volume, Metric), 3)
                columnText(2) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(2), Volume, Metric), 3)
                columnText(3) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(3), Volume, Metric), 3)
                columnText(4) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(4), Volume, Metric), 3)
                columnText(5) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(5), Volume, Metric), 3)
                columnText(6) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(6), Volume, Metric), 3)
                columnText(7) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(7), Volume, Metric), 3)
                columnText(8) = FormatSigFig(GetFlowRateMassVolumeConversion(flowPoint(8), Volume, Metric), 3)
                LineUpDecimalPointsInColumn(columnText)

                .tbResultsVolumeFlow1.Text = columnText(1)
                .tbResultsVolumeFlow2.Text = columnText(2)
                .tbResultsVolumeFlow3.Text = columnText(3)
                .tbResultsVolumeFlow4.Text = columnText(4)
                .tbResultsVolumeFlow5.Text = columnText(5)
                .tbResultsVolumeFlow6.Text = columnText(6)
                .tbResultsVolumeFlow7.Text = columnText(7)
                .tbResultsVolumeFlow8.Text = columnText(8)
                .tbResultsVolumeFlowUnits.Text = FlowRateUnits
            End If

            'Accuracy "Typical Error" (%)
            .tbResultsError1.Text = lblMinError.Text
            ' The error row is the only one not passed through LineUpDecimalPointsInColumn. The
            ' inner cells read Series(0) at each flow point with a literal ± prefix, so 0.25
            ' prints as "±0.25".
            .tbResultsError2.Text = Format(GetSeriesValue(ChartControl1.Series(0), flowPoint(2)), "±0.00")
            .tbResultsError3.Text = Format(GetSeriesValue(ChartControl1.Series(0), flowPoint(3)), "±0.00")
            .tbResultsError4.Text = Format(GetSeriesValue(ChartControl1.Series(0), flowPoint(4)), "±0.00")
            .tbResultsError5.Text = Format(GetSeriesValue(ChartControl1.Series(0), flowPoint(5)), "±0.00")
            .tbResultsError6.Text = Format(GetSeriesValue(ChartControl1.Series(0), flowPoint(6)), "±0.00")
            .tbResultsError7.Text = Format(GetSeriesValue(ChartControl1.Series(0), flowPoint(7)), "±0.00")
            .tbResultsError8.Text = lblMaxError.Text

            'Pressure Loss  (delta-P)

            columnText(1) = lblMinDP.Text
            ' The end cells are the label texts, already formatted elsewhere, and the inner cells
            ' use four significant figures. All eight are then aligned together, so the label text
            ' is aligned along with the computed values.
            columnText(2) = FormatSigFig(GetSeriesValue(PressureLossSeries, flowPoint(2)), 4)
            columnText(3) = FormatSigFig(GetSeriesValue(PressureLossSeries, flowPoint(3)), 4)
            columnText(4) = FormatSigFig(GetSeriesValue(PressureLossSeries, flowPoint(4)), 4)
            columnText(5) = FormatSigFig(GetSeriesValue(PressureLossSeries, flowPoint(5)), 4)
            columnText(6) = FormatSigFig(GetSeriesValue(PressureLossSeries, flowPoint(6)), 4)
            columnText(7) = FormatSigFig(GetSeriesValue(PressureLossSeries, flowPoint(7)), 4)
            columnText(8) = lblMaxDP.Text
            LineUpDecimalPointsInColumn(columnText)
            .tbResultsPL1.Text = columnText(1)
            .tbResultsPL2.Text = columnText(2)
            .tbResultsPL3.Text = columnText(3)
            .tbResultsPL4.Text = columnText(4)
            .tbResultsPL5.Text = columnText(5)
            .tbResultsPL6.Text = columnText(6)
            .tbResultsPL7.Text = columnText(7)
            .tbResultsPL8.Text = columnText(8)

            'Velocity 
            columnText(1) = lblMinVelocity.Text
            ' Velocity is computed directly rather than read from a chart series, using the
            ' calculator built for the Min condition.
            columnText(2) = FormatSigFig(velocityCalc.CalculateVelocity(flowPoint(2)), 4)
            columnText(3) = FormatSigFig(velocityCalc.CalculateVelocity(flowPoint(3)), 4)
            columnText(4) = FormatSigFig(velocityCalc.CalculateVelocity(flowPoint(4)), 4)
            columnText(5) = FormatSigFig(velocityCalc.CalculateVelocity(flowPoint(5)), 4)
            columnText(6) = FormatSigFig(velocityCalc.CalculateVelocity(flowPoint(6)), 4)
            columnText(7) = FormatSigFig(velocityCalc.CalculateVelocity(flowPoint(7)), 4)
            columnText(8) = lblMaxVelocity.Text
            LineUpDecimalPointsInColumn(columnText)
            .tbResultsVelocity1.Text = columnText(1)
            .tbResultsVelocity2.Text = columnText(2)
            .tbResultsVelocity3.Text = columnText(3)
            .tbResultsVelocity4.Text = columnText(4)
            .tbResultsVelocity5.Text = columnText(5)
            .tbResultsVelocity6.Text = columnText(6)
            .tbResultsVelocity7.Text = columnText(7)
            .tbResultsVelocity8.Text = columnText(8)

            'Reynolds Numbers
            columnText(1) = lblMinReynolds.Text
            ' Reynolds values use a fixed single decimal rather than significant figures, so
            ' 12345.67 prints as "12345.7".
            columnText(2) = Format(GetSeriesValue(ReynoldsSeries, flowPoint(2)), "0.0")
            columnText(3) = Format(GetSeriesValue(ReynoldsSeries, flowPoint(3)), "0.0")
            columnText(4) = Format(GetSeriesValue(ReynoldsSeries, flowPoint(4)), "0.0")
            columnText(5) = Format(GetSeriesValue(ReynoldsSeries, flowPoint(5)), "0.0")
            columnText(6) = Format(GetSeriesValue(ReynoldsSeries, flowPoint(6)), "0.0")
            columnText(7) = Format(GetSeriesValue(ReynoldsSeries, flowPoint(7)), "0.0")
            columnText(8) = lblMaxReynolds.Text
            LineUpDecimalPointsInColumn(columnText)
            .tbResultsReynolds1.Text = columnText(1)
            .tbResultsReynolds2.Text = columnText(2)
            .tbResultsReynolds3.Text = columnText(3)
            .tbResultsReynolds4.Text = columnText(4)
            .tbResultsReynolds5.Text = columnText(5)
            .tbResultsReynolds6.Text = columnText(6)
            .tbResultsReynolds7.Text = columnText(7)
            .tbResultsReynolds8.Text = columnText(8)

            'Results Units
            .tbResultsPLUnits.Text = cboUnitsDP.Text
            .tbResultsVelocityUnits.Text = cboUnitsVelocity.Text
        End With ' Report
    End Sub  'fillReport


#End Region


    '=====================================================================
    '     FORM: frmMain_PRIVATE
    ' FUNCTION: GetFlowRateMassVolumeConversion(ByVal FlowPt As Single, ByVal Volume As Boolean, ByVal Metric As Boolean) AS SINGLE
    '======================================================================
    Private Function GetFlowRateMassVolumeConversion(ByVal FlowPt As Single, ByVal Volume As Boolean, ByVal Metric As Boolean) As Single
        ' C1 and C2 start at 0. If no parameter matches the conversion combo they stay 0, and the
        ' final multiplication returns 0 for every point.
        Dim DensityConverter As Single
        Dim C1 As Single
        Dim C2 As Single
        ' The density is taken from FormVariables.DensityNorm up front, in lbm/ft3, as every flow
        ' unit's C1 and C2 count from ft3/min or lbm/min, metric units too.
        DensityConverter = modPublic.ConvertDensityToLbmFt3(modPublic.FormVariables.DensityNorm)

        ' This code locates the good unit for flowrate
        If Not DB.FlowParameters Is Nothing Then
            ' The loop keeps going after a match, so the last parameter with matching Units
            ' supplies C1 and C2.
            For ii = 0 To DB.FlowParameters.GetUpperBound(0)

                If DB.FlowParameters(ii).Units = cboFlowUnitConversion.Text Then
                    C1 = DB.FlowParameters(ii).C1
                    C2 = DB.FlowParameters(ii).C2

                End If
            Next ii
        End If

        ' The two volume branches run identical steps, as do the two mass branches, so only Volume
        ' affects the result and Metric does not.
        If Volume = True And Metric = True Then ' cboFlowUnitConversion = Ft3/min or Ft3/s in MODES or Nm3/h
            ' A volume unit's basis is multiplied by density to give mass. For example, 10 ft3/min
            ' at 62.4 lbm/ft3 gives 624 lbm/min before scaling.
            GetFlowRateMassVolumeConversion = modPublic.ConvertFlowToFt3m_Lbm(FlowPt) ' to gain Ft3/min or Ft3/s in Modes 
            GetFlowRateMassVolumeConversion = GetFlowRateMassVolumeConversion * DensityConverter ' to gain lbm/min, which C1 and C2 take to kg/h
        ElseIf Volume = True And Metric = False Then ' cboFlowUnitConversion = Ft3/min or Ft3/s in MODES or Nm3/h
            GetFlowRateMassVolumeConversion = modPublic.ConvertFlowToFt3m_Lbm(FlowPt)
            GetFlowRateMassVolumeConversion = GetFlowRateMassVolumeConversion * DensityConverter
        ElseIf Volume = False And Metric = True Then ' cboFlowUnitConversion = Lb/min or Lb/s in MODES or Kg/h or Kg/s 
            ' A mass unit's basis is divided by density to give volume. For example, 624 lbm/min
            ' at 62.4 lbm/ft3 gives 10 ft3/min.
            GetFlowRateMassVolumeConversion = modPublic.ConvertFlowToFt3m_Lbm(FlowPt)
            ' lbm/min to ft3/min, which C1 and C2 take to m3/h. A density of 0 makes this Single
            ' division return Infinity or NaN rather than throw.
            GetFlowRateMassVolumeConversion = GetFlowRateMassVolumeConversion / DensityConverter
        ElseIf Volume = False And Metric = False Then ' cboFlowUnitConversion = Lb/h in MODES 
            GetFlowRateMassVolumeConversion = modPublic.ConvertFlowToFt3m_Lbm(FlowPt)
            GetFlowRateMassVolumeConversion = GetFlowRateMassVolumeConversion / DensityConverter
        End If

        ' The basis value is scaled by the product of the selected unit's two factors, so the
        ' result is in the units named by cboFlowUnitConversion, which FillReport prints as
        ' FlowRateUnits.
        GetFlowRateMassVolumeConversion = GetFlowRateMassVolumeConversion * C1 * C2
    End Function  'GetFlowRateMassVolumeConversion
End Class
