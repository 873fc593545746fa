' Builds the chart on the graph tab and drives the fluid-selection and chart-option controls of
' the main form. UpdateGraphTabPage first calls CalculateDPcurve, which fills DPcurveArray and
' RDcurveArray with 101 samples spread from 0.5% to 120% of Results.MeterRangeMax. It then walks
' the same flow grid, adding error-band, pressure-loss and RD points to GraphPointsArray, finds
' two cut-off flows from the bound series, and rebinds the chart to that list. The fluid-medium,
' fluid-type and custom-fluid handlers rebuild the type, name and flow-unit lists from the DB
' property tables. They show or hide the name controls through txtFluidNameVisible and
' cboFluidNameVisible, which keep VisibleTxtFluidName and VisibleCboFluidName in step with the
' controls. A change of pressure-drop units reruns GridClick and then the whole graph update.
Imports system.Math
Imports DevExpress.XtraCharts

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Rebuilds every chart point on each call. The order matters: the flow range is read from
    ''' Results before CalculateDPcurve clears Results, and the cut-off flows are read from the
    ''' series only after the curve points are bound and refreshed.
    ''' </summary>
    Private Sub UpdateGraphTabPage()

        Dim Accuracy As Single

        Dim Diagram As XYDiagram
        Dim Series1 As Series, ConstantLine1 As ConstantLine
        Dim ConstantLine2 As ConstantLine
        Dim i As Integer, StepDP As Single
        Dim StepFlow As Single
        Dim CurrentError As Single, ErrorHigh As Single
        Dim ZST As Single, MeterTurndown As Single
        Dim FlowMaxFt3m As Single, FlowMinFt3m  As Single
        Dim FlowMinStrip As Single, FlowMaxStrip As Single
        Dim CurrentFlowStrip As Double
        Dim DPlimit  As Double, CutOffFlow  As Double
        Dim ZeroStabilityTerm As Single
        Dim MaxRange As Single
        Dim FlowLmh2o As Double
        Dim Loop1 As Integer
        Dim GraphFlow As Single
        Dim PressurePoint As Integer
        Dim EquationType As Integer
        Dim DensityRatio  As Single
        Dim Series3 As Series
        Dim MaxGraphFlow As Single
        Dim PointFlow As Single
        Dim PointValue As Single
        Dim UseDensity As Boolean
        Diagram = ChartControl1.Diagram
        ConstantLine1 = Diagram.AxisX.ConstantLines(3)
        ConstantLine2 = Diagram.AxisX.ConstantLines(4)
        Series1 = ChartControl1.Series(0)
        Series3 = ChartControl1.Series(2)
        PressurePoint = 0
        ' Both ends of the plotted flow grid are taken before CalculateDPcurve runs, because that
        ' call clears Results on every sample. Example: MeterRangeMax 1000 gives MaxRange 1200 and
        ' MaxGraphFlow 5, which despite its name is the low end of the grid.
        MaxRange = Results.MeterRangeMax * 1.2
        MaxGraphFlow = Results.MeterRangeMax * 0.005
        ' Every point is added again below, so the list is emptied first; otherwise points from
        ' earlier updates would pile up in the bound data.
        GraphPointsArray.Clear()
        'calculate DP and Re curve values
        Call CalculateDPcurve()
        ChartControl1.RefreshData()
        lblSensorPN.Text = Results.MeterModel
        lblMinFlow.Text = txtFlowMin.Text
        lblMaxFlow.Text = txtFlowMax.Text
        lblUnitFlow.Text = cboUnitsFlow.Text
        ' Falls back to the second velocity unit when nothing is chosen.
        If cboUnitsVelocity.Text = "" Or cboUnitsVelocity.SelectedIndex = -1 Then
            cboUnitsVelocity.SelectedIndex = 1
        End If

        'find MeterZeroStability  and MeterTurndown
        If Not DB.CoriolisProperties Is Nothing Then
            ' The first row whose ModelNo matches wins. If no row matches, or the table is
            ' Nothing, ZST, Accuracy and MeterTurndown stay 0, and every error value below comes
            ' out as 0.
            For i = 0 To DB.CoriolisProperties.GetUpperBound(0)
                If DB.CoriolisProperties(i).ModelNo = Results.MeterModel Then

                    ZST = DB.CoriolisProperties(i).ZeroStability
                    Accuracy = DB.CoriolisProperties(i).Accuracy
                    MeterTurndown = DB.CoriolisProperties(i).MaxLbm
                    Exit For
                End If
            Next
        End If

        'Find Abs Error
        ZeroStabilityTerm = ZST * MeterTurndown
        ' The user flow limits and both grid ends are converted to the same units, so the error
        ' formula divides by comparable flows.
        FlowMinFt3m = ConvertFlowToFt3m_Lbm(FormVariables.FlowMin)
        FlowMaxFt3m = ConvertFlowToFt3m_Lbm(FormVariables.FlowMax)

        'turn graph flow to Ft3m/m
        FlowMaxStrip = ConvertFlowToFt3m_Lbm(MaxGraphFlow)

        ' FlowMinStrip is taken from MaxRange, the high end, and FlowMaxStrip from MaxGraphFlow,
        ' the low end, so StepFlow below is positive and FlowLmh2o climbs from the low end.
        FlowMinStrip = ConvertFlowToFt3m_Lbm(MaxRange)
        ' Equation types 1, 4 and 5 scale all flows by the converted minimum density. Types 2 and
        ' 3, and any other returned value, leave them unscaled.
        EquationType = FindEquation()
        UseDensity = False
        Select Case EquationType
            Case Is = 1
                UseDensity = True
            Case Is = 2
                UseDensity = False
            Case Is = 3
                UseDensity = False
            Case Is = 4
                UseDensity = True
            Case Is = 5
                UseDensity = True
        End Select

        If UseDensity Then
            ' The same factor is applied to all four flows, so the two error labels and the
            ' plotted curve stay on one scale.
            DensityRatio = ConvertDensityToLbmFt3(FormVariables.DensityMin)

            FlowMinFt3m = FlowMinFt3m * DensityRatio
            FlowMaxFt3m = FlowMaxFt3m * DensityRatio
            FlowMaxStrip = FlowMaxStrip * DensityRatio
            FlowMinStrip = FlowMinStrip * DensityRatio

        End If
        ' Error is ZeroStabilityTerm divided by flow plus Accuracy. Example: ZeroStability 0.1 and
        ' MaxLbm 20 give ZeroStabilityTerm 2; at flow 10 with Accuracy 0.1 the error is 0.2 + 0.1 =
        ' 0.3. A zero flow gives Single Infinity rather than an exception.
        CurrentError = (ZeroStabilityTerm / FlowMinFt3m) + Accuracy
        ' The maximum flow is the larger divisor, so ErrorHigh is never above CurrentError when
        ' both flows are positive.
        ErrorHigh = (ZeroStabilityTerm / FlowMaxFt3m) + Accuracy

        'Set error values
        lblMinError.Text = Format(CurrentError, "±0.00")
        lblMaxError.Text = Format(ErrorHigh, "±0.00")
        'DP calculation

        StepDP = (MaxRange - MaxGraphFlow) / 100.0001
        ' StepFlow moves FlowLmh2o in converted units in lockstep with GraphFlow. Each point is
        ' plotted at GraphFlow in display units but its error is computed from the matching
        ' converted flow.
        StepFlow = (FlowMinStrip - FlowMaxStrip) / 100
        FlowLmh2o = FlowMaxStrip

        ' When MeterRangeMax is 0, both ends are 0 and the whole point block is skipped.
        ' CutOffFlow and CurrentFlowStrip then stay 0 when the constant lines are placed.
        If MaxRange <> 0 And MaxGraphFlow <> 0 Then
            ' The divisor 100.0001 in StepDP makes 100 steps end just below MaxRange, so the last
            ' grid value is still inside the loop. PressurePoint then runs 0 to 100, matching the
            ' 101 entries that CalculateDPcurve fills.
            For GraphFlow = MaxGraphFlow To MaxRange Step StepDP
                CurrentError = (ZeroStabilityTerm / FlowLmh2o) + Accuracy
                ' Ids 1 and 2 give a band symmetric about zero. Ids 3 and 8 take the pressure-loss
                ' and RD samples at the same index, so all four series share the flow grid.
                GraphPointsArray.Add(New clsChartPoint(1, GraphFlow, CurrentError))
                GraphPointsArray.Add(New clsChartPoint(2, GraphFlow, CurrentError * -1))

                GraphPointsArray.Add(New clsChartPoint(3, GraphFlow, DPcurveArray(PressurePoint)))
                GraphPointsArray.Add(New clsChartPoint(8, GraphFlow, RDcurveArray(PressurePoint)))
                PressurePoint = PressurePoint + 1
                FlowLmh2o = FlowLmh2o + StepFlow
            Next

            'Force series data refresh to be sure to work with right values
            ChartControl1.RefreshData()

            'Calculate Flow values where DP hits 30PSIA
            DPlimit = ConvertPSIAtoSelectedDPUnits(30)
            ' The NaN checks below handle the case where no crossing is returned.
            CutOffFlow = GetFlowValue(ChartControl1.Series(0), 0.5)
            CurrentFlowStrip = GetFlowValue(ChartControl1.Series(2), DPlimit)

            'Check if CutOffFlow troubles 
            If Double.IsNaN(CutOffFlow) Then
                If Series1.Points.Count <> 0 Then
                    Dim FirstPointY As Single = Series1.Points(0).Values(0)
                    Dim LastPointY As Single = Series1.Points(Series1.Points.Count - 1).Values(0)
                    ' With no crossing found, the position of the curve decides the value. A first
                    ' point already under 0.5 puts the cut-off at the low end, and a last point
                    ' still over 0.5 puts it at MaxRange. Any other shape leaves CutOffFlow as
                    ' NaN.
                    If FirstPointY < 0.5 Then
                        CutOffFlow = MaxGraphFlow
                    Else
                        If LastPointY > 0.5 Then CutOffFlow = MaxRange
                    End If
                End If
            End If

            'Check if CutOffFlowStrip troubles 
            If Double.IsNaN(CurrentFlowStrip) Then
                If Series3.Points.Count <> 0 Then
                    Dim FirstPointY As Single = Series3.Points(0).Values(0)
                    Dim LastPointY As Single = Series3.Points(Series3.Points.Count - 1).Values(0)
                    ' The same fallback for the pressure-loss series: a limit under the first
                    ' point gives the low end, and a limit over the last point gives MaxRange.
                    ' Otherwise CurrentFlowStrip stays NaN.
                    If DPlimit < FirstPointY Then
                        CurrentFlowStrip = MaxGraphFlow
                    Else
                        If DPlimit > LastPointY Then CurrentFlowStrip = MaxRange
                    End If
                End If
            End If


            ' Series ids 5 and 6 copy the error curve from the low end up to CutOffFlow and close
            ' it at plus and minus Accuracy. If CutOffFlow is NaN, the comparison is always False,
            ' so all 100 points read here are copied.
            If Series1.Points.Count <> 0 Then
                Loop1 = 0
                Do
                    PointFlow = Series1.Points(Loop1).Argument
                    PointValue = Series1.Points(Loop1).Values(0)
                    If PointFlow >= CutOffFlow Then
                        GraphPointsArray.Add(New clsChartPoint(5, CutOffFlow, Accuracy))
                        GraphPointsArray.Add(New clsChartPoint(6, CutOffFlow, Accuracy * -1))
                        Exit Do
                    Else
                        GraphPointsArray.Add(New clsChartPoint(5, PointFlow, PointValue))
                        GraphPointsArray.Add(New clsChartPoint(6, PointFlow, PointValue * -1))
                    End If

                    Loop1 = Loop1 + 1
                Loop While Loop1 <= 99
            End If


            ' Walks the pressure-loss series downward from index 99 and adds id 7 points above
            ' CurrentFlowStrip, ending at the exact limit point (CurrentFlowStrip, DPlimit). When
            ' CurrentFlowStrip is MaxRange or higher, or NaN, the comparison fails and nothing is
            ' added.
            If CurrentFlowStrip < MaxRange Then
                For Loop1 = 99 To 0 Step -1
                    PointFlow = Series3.Points(Loop1).Argument
                    PointValue = Series3.Points(Loop1).Values(0)
                    If PointFlow <= CurrentFlowStrip Then
                        GraphPointsArray.Add(New clsChartPoint(7, CurrentFlowStrip, DPlimit))
                        Exit For
                    Else
                        GraphPointsArray.Add(New clsChartPoint(7, PointFlow, PointValue))
                    End If
                Next
            End If
        End If

        ' These are the two lines that chkShowSuggestedRange shows and hides.
        ConstantLine1.AxisValue = CutOffFlow
        ConstantLine2.AxisValue = CurrentFlowStrip

        Dim DiagramChart1 As XYDiagram = ChartControl1.Diagram

        DiagramChart1.AxisX.ConstantLines(1).AxisValue = FormVariables.FlowMin
        DiagramChart1.AxisX.ConstantLines(2).AxisValue = FormVariables.FlowMax

        ' The strip is moved only when CutOffFlow is below CurrentFlowStrip. The limit written
        ' first depends on where the old MaxLimit lies, so MinLimit stays below MaxLimit after
        ' each assignment. If the old MaxLimit equals CutOffFlow exactly, neither branch runs and
        ' the strip keeps its old place.
        If CutOffFlow <> CurrentFlowStrip And CutOffFlow < CurrentFlowStrip Then
            If DiagramChart1.AxisX.Strips.Item(0).MaxLimit.AxisValue > CutOffFlow Then
                DiagramChart1.AxisX.Strips.Item(0).MinLimit.AxisValue = CutOffFlow
                DiagramChart1.AxisX.Strips.Item(0).MaxLimit.AxisValue = CurrentFlowStrip
            ElseIf DiagramChart1.AxisX.Strips.Item(0).MaxLimit.AxisValue < CutOffFlow Then
                DiagramChart1.AxisX.Strips.Item(0).MaxLimit.AxisValue = CurrentFlowStrip
                DiagramChart1.AxisX.Strips.Item(0).MinLimit.AxisValue = CutOffFlow
            End If

        End If

        DiagramChart1.AxisX.Title.Text = "Flow Rate  (" & lblUnitFlow.Text & ")"

        DiagramChart1.SecondaryAxesY.Item(0).Title.Text = "Pressure Loss  (" & cboUnitsDP.Text & ")"

        ' Id 4 gets two zero-height points at the user minimum and maximum flows.
        GraphPointsArray.Add(New clsChartPoint(4, FormVariables.FlowMin, 0))
        GraphPointsArray.Add(New clsChartPoint(4, FormVariables.FlowMax, 0))

        With ChartControl1
            ' The chart is rebound to the refilled list, so every series built above appears
            ' together.
            .DataSource = GraphPointsArray
            .CreateGraphics().Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills DPcurveArray and RDcurveArray at indexes 0 to 100. It does this by rewriting the
    ''' shared Results and FormVariables for each sample flow and building the RD and hw
    ''' calculations under Condition.Norm. It leaves FormVariables.FlowNorm at the last sample and
    ''' Results holding the last sample's state.
    ''' </summary>
    Private Sub CalculateDPcurve()
        Dim MeterID As Single
        Dim I As Integer
        Dim FlowIncr As Single
        Dim FlowNorm As Single
        Dim RE_Calc As LE_Calc_RD
        Dim DP_Calc As LE_Calc_hw
        Dim XLoop As Integer

        'Select Meter diameter according to the model and ID selected
        If Not DB.CoriolisProperties Is Nothing Then
            ' If no model matches, MeterID stays 0 and is passed on as the diameter.
            For I = 0 To DB.CoriolisProperties.GetUpperBound(0)
                ' If no model matches, MeterID stays 0 and that is passed on as the diameter.
                If DB.CoriolisProperties(I).ModelNo = Results.MeterModel Then
                    MeterID = DB.CoriolisProperties(I).ID
                    Exit For
                End If
            Next I
        End If

        'Avoid PSIA calculation failed
        Timer1.Enabled = False

        'Calculate DP vs Re curves data
        FlowIncr = (Results.MeterRangeMax * 1.2 - Results.MeterRangeMax * 0.005) / 100.0001

        FlowNorm = Results.MeterRangeMax * 0.005
        For XLoop = 0 To 100
            ' Results is cleared on each pass, so the diameter is written back after the clear
            ' every time.
            Results.Clear()
            FormVariables.FlowNorm = FlowNorm
            Results.D = MeterID
            FormVariables.CoriolisID = MeterID
            ' Both calculations are built only after the flow and diameter for this sample are
            ' set, and their RD and hw values are stored at the same index.
            RE_Calc = New LE_Calc_RD(Condition.Norm)
            RDcurveArray(XLoop) = RE_Calc.RD
            DP_Calc = New LE_Calc_hw(Condition.Norm)
            DPcurveArray(XLoop) = DP_Calc.hw
            FlowNorm = FlowNorm + FlowIncr
        Next

        ' Re-enabled only after all 101 samples are done, so Timer1 never runs while Results holds
        ' a sample midway through.
        Timer1.Enabled = True

    End Sub

    Private Sub chkCustomFluid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomFluid.CheckedChanged


        ' Checking unlocks manual entry. Type and medium are locked so a later list change cannot
        ' overwrite the custom values.
        If chkCustomFluid.Checked Then
            'Enable Z normal if the fluid is a liquid
            If cboFluidMedium.Text = "Liquid" Then EnableTextBox(txtZnorm, Nothing, Nothing)

            chkCustomFluid.BackColor = Color.Yellow
            'Clear all fields because the custom fluid is selected
            If cboFluidType.Text = "Other" Then
                txtViscosityNorm.Text = ""
                txtDensityNorm.Text = ""
                txtSpgNorm.Text = ""
                txtSpgBase.Text = ""
                txtZnorm.Text = ""
                txtZbase.Text = ""
                txtSpecificHeatRatio.Text = ""
                txtMW.Text = ""

                txtFluidName.Text = ""

            End If
            txtFluidNameVisible(True)
            lblFluidName.Visible = True
            lblFluidName.Text = "Fluid Name"

            If cboFluidType.Text = "Other" Then
                txtFluidName.Text = ""
            ElseIf cboFluidType.Text <> "" Then
                ' An existing type is renamed with a " - Modified" suffix, and an empty type
                ' leaves the name field blank.
                txtFluidName.Text = cboFluidType.Text & " - Modified"
            End If
            cboFluidNameVisible(False)
            cboFluidType.Enabled = False
            cboFluidMedium.Enabled = False
            ' Set after the clearing above, so even an "Other" fluid starts with a base Z of 1.
            txtZbase.Text = "1"
        Else
            Dim i As Integer
            chkCustomFluid.BackColor = Color.Transparent
            'Disable Z normal if the fluid is a liquid
            If cboFluidMedium.Text = "Liquid" Then DisableTextBox(txtZnorm, Nothing, Nothing, False)
            cboFluidType.Enabled = True
            cboFluidMedium.Enabled = True

            txtFluidNameVisible(False)
            lblFluidName.Visible = False
            txtFluidName.Text = ""

            ' Mark visible true if before we had a brand 
            Dim Props() As clsLiquidProperty = If(cboFluidMedium.Text = "Gas", DB.GasProperties, DB.LiquidProperties)
            ' Only the label and the visibility of the name list are restored, from the first
            ' active row of the current type that has a Name2; the list items themselves are not
            ' refilled here.
            For i = 0 To Props.GetUpperBound(0)
                If cboFluidType.Text = Props(i).Name1 Then
                    If Not Props(i).Name2 = "" And Props(i).Active Then
                        lblFluidName.Text = Props(i).Title
                        lblFluidName.Visible = True
                        cboFluidNameVisible(True)
                        Exit For
                    End If

                End If
            Next

        End If
    End Sub

    Private Sub chkUseDefaultZmethod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseDefaultZmethod.CheckedChanged
        If chkUseDefaultZmethod.Checked = True Then
            ' This parses as (Count = 0) = False, so index 0 is selected only when the list has
            ' items.
            If cboZmethod.Items.Count = 0 = False Then
                cboZmethod.SelectedIndex = 0 'SET TO NX19
            End If
            cboZmethod.Enabled = False
        Else
            cboZmethod.Enabled = True
        End If
    End Sub
    Private Sub chkShowLegend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowLegend.CheckedChanged
        ' Keeps the legend visibility equal to the check state.
        If chkShowLegend.Checked = True Then ChartControl1.Legend.Visible = True Else ChartControl1.Legend.Visible = False
    End Sub


    Private Sub chkShowFlowRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowFlowRange.CheckedChanged
        Dim Diagram1 As XYDiagram = ChartControl1.Diagram
        If chkShowFlowRange.Checked = True Then
            ChartControl1.Series("User Entered Flow Range").Visible = True
            Diagram1.AxisX.ConstantLines.Item(1).Visible = True
            Diagram1.AxisX.ConstantLines.Item(2).Visible = True

        Else
            ChartControl1.Series("User Entered Flow Range").Visible = False
            Diagram1.AxisX.ConstantLines.Item(1).Visible = False
            Diagram1.AxisX.ConstantLines.Item(2).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Secondary Y axis 1 is hidden along with the Reynolds series, while axis 0 carries the
    ''' pressure-loss title.
    ''' </summary>
    Private Sub chkShowReynolds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowReynolds.CheckedChanged
        Dim Diagram1 As XYDiagram = ChartControl1.Diagram
        If chkShowReynolds.Checked = True Then
            ChartControl1.Series("Reynolds").Visible = True
            Diagram1.SecondaryAxesY.Item(1).Visible = True

        Else
            ChartControl1.Series("Reynolds").Visible = False
            Diagram1.SecondaryAxesY.Item(1).Visible = False
        End If
    End Sub

    Private Sub chkShowSuggestedRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowSuggestedRange.CheckedChanged
        Dim Diagram1 As XYDiagram = ChartControl1.Diagram

        If chkShowSuggestedRange.Checked = True Then
            ChartControl1.Series("Above advised max DP").Visible = True
            Diagram1.AxisX.Strips.Item(0).Visible = True
            Diagram1.AxisX.ConstantLines(3).Visible = True
            Diagram1.AxisX.ConstantLines(4).Visible = True
        Else
            ChartControl1.Series("Above advised max DP").Visible = False
            Diagram1.AxisX.Strips.Item(0).Visible = False
            Diagram1.AxisX.ConstantLines(3).Visible = False
            Diagram1.AxisX.ConstantLines(4).Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Starts as Nothing, and VB string comparison treats Nothing as equal to "", so an empty
    ''' medium text on the first event does not rebuild the lists.
    ''' </summary>
    Dim PreviousFluidMedium As String
    Private Sub cboFluidMedium_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFluidMedium.SelectedIndexChanged
        Dim Loop1 As Integer
        Dim tmpStr As String, SelUnit As String
        Dim LoopID As Integer
        ' PreviousFluidMedium holds the previous medium, so the lists are only rebuilt when the
        ' medium text actually changes.
        If Not cboFluidMedium.Text = PreviousFluidMedium Then
            cboFluidType.Items.Clear()

            ' The current flow unit is saved before the unit list is cleared, so Liquid and Gas
            ' can reselect it when it is still offered.
            SelUnit = cboUnitsFlow.Text
            lblFluidName.Visible = False
            cboFluidName.Items.Clear()
            cboFluidNameVisible(False)
            Select Case cboFluidMedium.Text
                Case Is = "Liquid"
                    For Loop1 = 0 To DB.LiquidProperties.GetUpperBound(0)
                        If DB.LiquidProperties(Loop1).Active Then
                            ' Names are trimmed and added once each, because several rows can
                            ' share a Name1 and differ only in Name2.
                            tmpStr = DB.LiquidProperties(Loop1).Name1.Trim
                            If Not cboFluidType.Items.Contains(tmpStr) Then
                                cboFluidType.Items.Add(tmpStr)
                            End If
                        End If
                    Next Loop1
                    chkCustomFluid.Visible = True


                    cboUnitsFlow.Items.Clear()
                    For LoopID = 0 To DB.FlowParameters.GetUpperBound(0)
                        cboUnitsFlow.Items.Add(DB.FlowParameters(LoopID).Units)
                    Next LoopID
                    If cboUnitsFlow.Items.Contains(SelUnit) Then
                        cboUnitsFlow.SelectedItem = SelUnit
                    End If

                Case Is = "Gas"
                    For Loop1 = 0 To DB.GasProperties.GetUpperBound(0)
                        If DB.GasProperties(Loop1).Active Then
                            tmpStr = DB.GasProperties(Loop1).Name1.Trim
                            If Not cboFluidType.Items.Contains(tmpStr) Then
                                cboFluidType.Items.Add(tmpStr)
                            End If
                        End If
                    Next Loop1
                    chkCustomFluid.Visible = True


                    cboUnitsFlow.Items.Clear()
                    For LoopID = 0 To DB.FlowParameters.GetUpperBound(0)
                        cboUnitsFlow.Items.Add(DB.FlowParameters(LoopID).Units)
                    Next LoopID
                    If cboUnitsFlow.Items.Contains(SelUnit) Then
                        cboUnitsFlow.SelectedItem = SelUnit
                    End If

                ' Steam gets two fixed types and only the flow units whose Volume flag is False.
                Case Is = "Steam"
                    cboFluidType.Items.Add("Saturated Steam")
                    cboFluidType.Items.Add("Superheated Steam")


                    cboUnitsFlow.Items.Clear()
                    Dim SteamUnitIndex As Integer
                    For LoopID = 0 To DB.FlowParameters.GetUpperBound(0)
                        If DB.FlowParameters(LoopID).Volume = False Then
                            cboUnitsFlow.Items.Add(DB.FlowParameters(LoopID).Units)
                            ' The unit with FileID 2 becomes the default. If none has it,
                            ' SteamUnitIndex stays 0 and the first listed unit is chosen.
                            If DB.FlowParameters(LoopID).FileID = 2 Then SteamUnitIndex = cboUnitsFlow.Items.Count - 1
                        End If
                    Next LoopID
                    cboUnitsFlow.SelectedIndex = SteamUnitIndex

            End Select
        End If
        ' Stored after the rebuild in every case, so the next event compares against the medium
        ' just handled.
        PreviousFluidMedium = cboFluidMedium.Text
    End Sub

    Private Sub cboFluidType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFluidType.SelectedIndexChanged
        Dim i As Integer, j As Integer
        Dim ex As Exception


        ' Checking chkCustomFluid raises its handler when the box was unchecked, which clears the
        ' fields. Exit Sub skips the default name selection at the end.
        If cboFluidType.Text = "Other" Then
            txtFluidNameVisible(True)
            lblFluidName.Visible = True
            chkCustomFluid.Checked = True
            Exit Sub
        Else
            txtFluidNameVisible(False)
            cboFluidNameVisible(False)
            Select Case cboFluidMedium.Text
                Case Is = "Liquid"
                    cboFluidName.Items.Clear()
                    If DB.LiquidProperties Is Nothing Then
                        Exit Sub
                    End If
                    lblFluidName.Visible = False
                    cboFluidNameVisible(False)
                    ' Collects the Name2 of each active row whose Name1 equals the type text. The
                    ' label takes the Title of the last such row.
                    For i = 0 To DB.LiquidProperties.GetUpperBound(0)
                        If cboFluidType.Text = DB.LiquidProperties(i).Name1 Then
                            If Not DB.LiquidProperties(i).Name2 = "" And DB.LiquidProperties(i).Active Then
                                lblFluidName.Text = DB.LiquidProperties(i).Title
                                lblFluidName.Visible = True
                                cboFluidNameVisible(True)
                                cboFluidName.Items.Add(DB.LiquidProperties(i).Name2)
                            End If
                        End If
                    Next
                Case Is = "Gas"
                    cboFluidName.Items.Clear()
                    If DB.GasProperties Is Nothing Then
                        Exit Sub
                    End If
                    lblFluidName.Visible = False
                    cboFluidNameVisible(False)
                    For j = 0 To DB.GasProperties.GetUpperBound(0)
                        If cboFluidType.Text = DB.GasProperties(j).Name1 Then
                            If Not DB.GasProperties(j).Name2 = "" And DB.GasProperties(j).Active Then
                                lblFluidName.Text = DB.GasProperties(j).Title
                                lblFluidName.Visible = True
                                cboFluidNameVisible(True)
                                cboFluidName.Items.Add(DB.GasProperties(j).Name2)
                            End If
                        End If
                    Next
                ' Saturated steam asks whether the state is given by temperature or by pressure.
                ' Superheated steam has no second choice.
                Case Is = "Steam"
                    If cboFluidType.Text = "Saturated Steam" Then
                        lblFluidName.Text = "Input Type"
                        lblFluidName.Visible = True
                        cboFluidNameVisible(True)
                        cboFluidName.Items.Clear()
                        cboFluidName.Items.Add("Temperature")
                        cboFluidName.Items.Add("Pressure")
                    Else
                        lblFluidName.Visible = False
                        cboFluidNameVisible(False)
                    End If
            End Select
        End If
        ' Preselects the second entry, which is "Pressure" for saturated steam. A list with fewer
        ' than two items throws, and the empty Catch keeps the current selection.
        If VisibleCboFluidName Then
            Try
                cboFluidName.SelectedIndex = 1
            Catch ex
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets the text box and VisibleTxtFluidName together, so the flag matches the control.
    ''' </summary>
    Private Sub txtFluidNameVisible(ByVal state As Boolean)
        Select Case state
            Case Is = True
                txtFluidName.Visible = True
                VisibleTxtFluidName = True
            Case Is = False
                txtFluidName.Visible = False
                VisibleTxtFluidName = False
        End Select

    End Sub

    ''' <summary>
    ''' Keeps VisibleCboFluidName equal to the combo box visibility;
    ''' cboFluidType_SelectedIndexChanged reads that flag before choosing a default name.
    ''' </summary>
    Private Sub cboFluidNameVisible(ByVal state As Boolean)
        Select Case state
            Case Is = True
                cboFluidName.Visible = True
                VisibleCboFluidName = True
            Case Is = False
                cboFluidName.Visible = False
                VisibleCboFluidName = False
        End Select
    End Sub
    ''' <summary>
    ''' Setting the index raises cboBaseUnitSelection_SelectedIndexChanged when the index actually
    ''' changes, and that handler fills the base pressure and temperature.
    ''' </summary>
    Private Sub cboBase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBase.SelectedIndexChanged
        Select Case cboBase.Text
            Case Is = "Normal"
                cboBaseUnitSelection.SelectedIndex = 1
            Case Is = "Standard"
                cboBaseUnitSelection.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Each case overwrites the base fields with fixed defaults, so edits the user made to them are
    ''' lost: index 0 writes 14.73 psi and 60 °F, index 1 writes 101.325 kPa and 4 °C, and any other
    ''' index changes nothing.
    ''' </summary>
    Private Sub cboBaseUnitSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBaseUnitSelection.SelectedIndexChanged
        Select Case cboBaseUnitSelection.SelectedIndex
            Case Is = 0 'Imperial 
                lblBasePressure.Text = "psi"
                txtPressureBase.Text = Format(14.73, "0.00")
                lblBaseTemp.Text = "°F"
                txtTemperatureBase.Text = Format(60, "0")
                FormVariables.BaseUnitSelection = "SI"
            Case Is = 1   '"Metric"
                lblBasePressure.Text = "kPa"
                txtPressureBase.Text = Format(101.325, "0.000")
                lblBaseTemp.Text = "°C"
                txtTemperatureBase.Text = Format(4, "0")
                FormVariables.BaseUnitSelection = "Metric"

        End Select
    End Sub

    Private Sub cboUnitsFlow_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUnitsFlow.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The unit is stored before the grid and graph are recalculated, so both use the new unit, and
    ''' the pressure-loss axis title is taken from this combo box.
    ''' </summary>
    Private Sub cboUnitsDP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUnitsDP.SelectedIndexChanged
        FormVariables.UnitsDP = cboUnitsDP.Text
        Call GridClick()
        Call UpdateGraphTabPage()
    End Sub

End Class
