' Runs the main form's step-by-step workflow. Navigation-bar items line up by index with tab
' pages, and later pages stay locked until fluid data, a sensor and graph results exist.
' LinkClicked checks those prerequisites, then UpdateNavBar hides every page, shows the pages of
' the chosen group, selects the page and repaints the item icons through UpdateNavBarControlIcons;
' clicking a tab repaints them the same way. ValidNavBarResults is the shared state: the first
' group's pages clear it and showing the graph group sets it. The remaining members handle the
' fluid-data and pressure-reference radio buttons, rebuild the flow-unit conversion list, copy the
' controls into a clsFormVariables, and build the meter report from the on-screen chart for an
' embedded view or a preview window.
Option Explicit On
Imports System.Data.OleDb
Imports Coriolis.frmMain
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraCharts.Wizard
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraPrinting.Control
Imports System.Windows.Forms
Imports System.Drawing
Imports DevExpress.XtraEditors.Repository


Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Expands or collapses a group only when the lbIndex and lbHitTest labels report a click on a
    ''' group caption; clicks on links or empty space leave the group as it is.
    ''' </summary>
    Private Sub navBarControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles navBarControl.Click

        ' Without a numeric index in lbIndex there is no group to address, so the handler stops
        ' before indexing Groups.
        If Not IsNumeric(lbIndex.Text) Then Exit Sub
        Dim aGroupIndex As Integer = CInt(lbIndex.Text)


        ' Toggles the group: an expanded group collapses and a collapsed one expands, but only for
        ' a caption hit.
        If navBarControl.Groups(aGroupIndex).Expanded And lbHitTest.Text = "GroupCaption" Then
            navBarControl.Groups(aGroupIndex).Expanded = False

        ElseIf navBarControl.Groups(aGroupIndex).Expanded = False And lbHitTest.Text = "GroupCaption" Then
            navBarControl.Groups(aGroupIndex).Expanded = True

        End If

    End Sub

    ''' <summary>
    ''' Passes the nav-bar hit info under the pointer to ShowHitInfo on every mouse move.
    ''' </summary>
    Private Sub navBarControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles navBarControl.MouseMove
        Dim p As New Point(e.X, e.Y)
        ShowHitInfo(navBarControl.CalcHitInfo(p), p)
    End Sub

    Private Sub navBarControl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles navBarControl.MouseLeave
        ' Passes Nothing and Point.Empty to ShowHitInfo once the pointer leaves the control.
        ShowHitInfo(Nothing, Point.Empty)
    End Sub

    Private Sub navBarControl_LinkClicked(ByVal sender As System.Object, _
                                      ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navBarControl.LinkClicked

        Dim GroupIndex, TabPageIndex As Integer


        ' The link's position in the nav bar's whole item collection, not its position within the
        ' group, is used as the tab page index, so items and pages must stay in the same order.
        TabPageIndex = e.Link.Item.Collection.IndexOf(e.Link.Item)
        GroupIndex = e.Link.Group.Collection.IndexOf(e.Link.Group)

        ' Pages 2, 5 and 6 and above are gated, while pages 0, 1, 3 and 4 always open. Each failed
        ' check sends the user to the page that supplies the missing input instead of the clicked
        ' one.
        If TabPageIndex = 2 Or TabPageIndex >= 5 Then

            If Not ValidFluidEntry() Then
                MsgBox("Please enter all Fluid Properties before viewing this page.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                UpdateNavBar(0, 0)
                Exit Sub
            End If

            If Not ValidSensorSelection() Then
                MsgBox("Please select a Sensor before viewing this page.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                UpdateNavBar(0, 1)
                LoadMeterSelectionGrid()
                Exit Sub
            End If

            ' Only items 5 and above also need graph results. For example, clicking item 6 before
            ' the graph was viewed opens item 2 in group 1, and UpdateNavBar then sets
            ' ValidNavBarResults.
            If TabPageIndex >= 5 And Not ValidNavBarResults Then
                MsgBox("Please view Graph Results before viewing this page.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                UpdateNavBar(1, 2)
                UpdateGraphTabPage()
                Exit Sub
            End If

        End If

        ' UpdateNavBar already clears ValidNavBarResults for group 0 and sets it for group 1
        ' before the page-specific work below.
        UpdateNavBar(GroupIndex, TabPageIndex)

        ' Items 3 and 4 need no extra loading. Item 5 renders the report into the embedded print
        ' control, and item 6 opens a separate preview window.
        Select Case TabPageIndex

            Case 0

                ValidNavBarResults = False

            Case 1

                LoadMeterSelectionGrid()
                ValidNavBarResults = False

            Case 2

                UpdateGraphTabPage()

            Case 3

            Case 4

            Case 5

                MeterFormQuickView()

            Case 6

                MeterFormPrintPreview()

        End Select


    End Sub

    ''' <summary>
    ''' Shows only the pages of one group, selects the requested page and repaints the item icons.
    ''' On Error Resume Next makes any missing page or item index fail silently instead of raising
    ''' an error.
    ''' </summary>
    Private Sub UpdateNavBar(ByVal GroupIndex As Integer, ByVal TabPageIndex As Integer)
        On Error Resume Next

        Dim i As Integer

        ' Hides all nine pages. Only items 0 to 6 are reset to no icon and the default dark
        ' colour.
        For i = 0 To 8
            xTabControl1.TabPages(i).PageVisible = False
            If i <= 6 Then
                navBarControl.Items(i).SmallImageIndex = -1
                navBarControl.Items(i).Appearance.ForeColor = Color.FromArgb(30, 57, 91)
            End If
        Next

        ' Groups map to pages as 0 to pages 0 and 1, 1 to page 2, 2 to pages 3 and 4, and 3 to
        ' pages 5 and 8. Group 0 clears ValidNavBarResults and group 1 sets it, so the flag
        ' follows which group was last shown.
        Select Case GroupIndex
            Case 0
                ValidNavBarResults = False
                xTabControl1.TabPages(0).PageVisible = True
                xTabControl1.TabPages(1).PageVisible = True
            Case 1
                xTabControl1.TabPages(2).PageVisible = True
                ValidNavBarResults = True
            Case 2
                xTabControl1.TabPages(3).PageVisible = True
                xTabControl1.TabPages(4).PageVisible = True
            Case 3
                xTabControl1.TabPages(5).PageVisible = True
                xTabControl1.TabPages(8).PageVisible = True
        End Select

        ' Index 6 leaves the tab selection alone, because no group makes page 6 visible and that
        ' item opens a preview window instead.
        If TabPageIndex <> 6 Then xTabControl1.SelectedTabPageIndex = TabPageIndex

        UpdateNavBarControlIcons(TabPageIndex)

        ' Run after the icons are repainted, so the clicked item ends up blue on top of the reset
        ' colours.
        navBarControl.Items(TabPageIndex).Appearance.ForeColor = Color.Blue

    End Sub

    ''' <summary>
    ''' Keeps the nav bar in step when the user switches tabs directly. On Error Resume Next hides
    ''' any index that has no matching item.
    ''' </summary>
    Private Sub xTabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles xTabControl1.Click

        On Error Resume Next

        Dim i As Integer

        ' Resets items 0 to 7, then marks the item whose index equals the selected tab.
        For i = 0 To 7
            navBarControl.Items(i).SmallImageIndex = -1
            navBarControl.Items(i).Appearance.ForeColor = Color.FromArgb(30, 57, 91)
        Next
        UpdateNavBarControlIcons(xTabControl1.SelectedTabPageIndex)
        navBarControl.Items(xTabControl1.SelectedTabPageIndex).Appearance.ForeColor = Color.Blue

        ' Tab 1 reloads the meter grid and tab 5 rebuilds the embedded report, just as clicking
        ' those nav items does.
        If xTabControl1.SelectedTabPageIndex = 1 Then
            LoadMeterSelectionGrid()
        End If


        If xTabControl1.SelectedTabPageIndex = 5 Then
            MeterFormQuickView()
        End If

    End Sub

    ''' <summary>
    ''' Marks each completed step with image 1 and the current step with image 0; callers have
    ''' already reset every item to -1 (no image).
    ''' </summary>
    Private Sub UpdateNavBarControlIcons(ByVal SelectedNavBarControlIndex As Integer)

        If ValidFluidEntry() Then
            navBarControl.Items(0).SmallImageIndex = 1
        End If

        If ValidSensorSelection() Then
            navBarControl.Items(1).SmallImageIndex = 1
        End If

        If ValidNavBarResults Then
            navBarControl.Items(2).SmallImageIndex = 1
        End If

        If ValidProjectInfo() Then
            navBarControl.Items(3).SmallImageIndex = 1
        End If

        If ValidCustomerInfo() Then
            navBarControl.Items(4).SmallImageIndex = 1
        End If

        ' Tab page 8 has no nav item of its own, so it is marked through item 5.
        If SelectedNavBarControlIndex = 8 Then SelectedNavBarControlIndex = 5

        ' Set after the completed-step icons, so the current item always shows image 0 even when
        ' its step is complete.
        navBarControl.Items(SelectedNavBarControlIndex).SmallImageIndex = 0

    End Sub


    ''' <summary>
    ''' Rebuilds the flow-unit conversion dropdown. It classifies the selected flow unit as volume
    ''' or mass and as metric or not, then lists the units of the other kind (mass for volume,
    ''' volume for mass) in the same system.
    ''' </summary>
    Private Sub UpdateFlowUnitsOptionTab()


        Dim strFlowUnitText As String
        Dim flowID As Integer

        Dim volumeFlowMeasurement As Boolean = False
        Dim metricFlowMeasurement As Boolean

        metricFlowMeasurement = False
        strFlowUnitText = ""

        'Save orignal conversion selection
        strFlowUnitText = cboFlowUnitConversion.Text

        'Clean out conversion dropdown
        cboFlowUnitConversion.Items.Clear()

        'Determine if the selected flow units is metric or volume
        If DB.FlowParameters IsNot Nothing Then

            Dim IndexFlowParameters As Integer

            ' Classification uses the first DB.FlowParameters row whose Units equals
            ' FormVariables.UnitsFlow. If no row matches, the unit is treated as mass and
            ' non-metric.
            For IndexFlowParameters = 0 To DB.FlowParameters.GetUpperBound(0)
                If DB.FlowParameters(IndexFlowParameters).Units = modPublic.FormVariables.UnitsFlow Then
                    If DB.FlowParameters(IndexFlowParameters).Volume Then volumeFlowMeasurement = True

                    If DB.FlowParameters(IndexFlowParameters).Metric Then
                        metricFlowMeasurement = True
                        Exit For
                    Else
                        metricFlowMeasurement = False
                        Exit For
                    End If
                End If
            Next

        End If


        If volumeFlowMeasurement Then
            lblMassVolumeSelected.Text = "Volume"
            lblMassVolumeConversion.Text = "Mass"
        Else
            lblMassVolumeSelected.Text = "Mass"
            lblMassVolumeConversion.Text = "Volume"
        End If

        ' The label shows cboUnitsFlow.Text, while the classification above reads
        ' modPublic.FormVariables.UnitsFlow.
        lblFlowRateUnitSelection.Text = cboUnitsFlow.Text


        If DB.FlowParameters IsNot Nothing Then
            Dim IndexFlowParameters As Integer

            For IndexFlowParameters = 0 To DB.FlowParameters.GetUpperBound(0)
                '' If flow measurement is different (meaning mass or flow) then add unit
                If (DB.FlowParameters(IndexFlowParameters).Volume <> volumeFlowMeasurement) And (DB.FlowParameters(IndexFlowParameters).Metric = metricFlowMeasurement) Then
                    cboFlowUnitConversion.Items.Add(DB.FlowParameters(IndexFlowParameters).Units)
                End If
            Next
        End If

        ' The earlier choice is kept only if it still appears in the rebuilt list.
        If cboFlowUnitConversion.Items.Contains(strFlowUnitText) Then cboFlowUnitConversion.SelectedItem = strFlowUnitText

        ' When nothing is selected, a default FileID is chosen per class: 16 for mass non-metric,
        ' 23 for mass metric, 1 for volume non-metric and 4 for volume metric.
        If cboFlowUnitConversion.Text = "" Then
            If Not volumeFlowMeasurement And Not metricFlowMeasurement Then flowID = 16
            If Not volumeFlowMeasurement And metricFlowMeasurement Then flowID = 23
            If volumeFlowMeasurement And Not metricFlowMeasurement Then flowID = 1
            If volumeFlowMeasurement And metricFlowMeasurement Then flowID = 4

            If DB.FlowParameters IsNot Nothing Then
                Dim IndexFlowParameters As Integer
                For IndexFlowParameters = 0 To DB.FlowParameters.GetUpperBound(0)
                    ' The loop does not stop at a match, so the last row with that FileID wins. If
                    ' no row has it, the dropdown stays blank.
                    If DB.FlowParameters(IndexFlowParameters).FileID = flowID Then cboFlowUnitConversion.SelectedItem = DB.FlowParameters(IndexFlowParameters).Units
                Next
            End If

        End If

    End Sub


    ''' <summary>
    ''' In density mode, blue labels mark the inputs in use and black ones the unused inputs.
    ''' Density and, for any medium other than Liquid, the two Z fields are enabled; the SG and MW
    ''' fields are disabled.
    ''' </summary>
    Private Sub rdoDensity_CheckedChanged(sender As Object, e As EventArgs) Handles rdoDensity.CheckedChanged

        lblViscosity.ForeColor = Color.Blue
        lblDensity.ForeColor = Color.Blue
        lblSG.ForeColor = Color.Black
        lblZ.ForeColor = Color.Blue
        lblMW.ForeColor = Color.Black
        lblZ.ForeColor = Color.Blue

        DisableTextBox(txtSpgNorm, Nothing, Nothing, False)
        DisableTextBox(txtSpgBase, Nothing, Nothing, False)

        EnableTextBox(txtDensityNorm, Nothing, Nothing)
        If cboFluidMedium.Text <> "Liquid" Then
            EnableTextBox(txtZnorm, Nothing, Nothing)
            EnableTextBox(txtZbase, Nothing, Nothing)
        End If
        DisableTextBox(txtMW, Nothing, Nothing, False)

    End Sub

    ''' <summary>
    ''' In SG mode, both SG fields are enabled and density is disabled. For non-liquid media, an
    ''' empty Z field is filled with "1" before being enabled.
    ''' </summary>
    Private Sub rdoSG_CheckedChanged(sender As Object, e As EventArgs) Handles rdoSG.CheckedChanged

        lblViscosity.ForeColor = Color.Blue
        lblDensity.ForeColor = Color.Black
        lblSG.ForeColor = Color.Blue
        lblZ.ForeColor = Color.Blue
        lblMW.ForeColor = Color.Black
        lblZ.ForeColor = Color.Blue

        EnableTextBox(txtSpgNorm, Nothing, Nothing)
        EnableTextBox(txtSpgBase, Nothing, Nothing)

        DisableTextBox(txtDensityNorm, Nothing, Nothing, False)
        If cboFluidMedium.Text <> "Liquid" Then
            If txtZnorm.Text = "" Then txtZnorm.Text = "1"
            If txtZbase.Text = "" Then txtZbase.Text = "1"
            EnableTextBox(txtZnorm, Nothing, Nothing)
            EnableTextBox(txtZbase, Nothing, Nothing)
        End If
        DisableTextBox(txtMW, Nothing, Nothing, False)

    End Sub

    ''' <summary>
    ''' In MW mode, only the MW field and, for non-liquid media, the Z fields are enabled; empty Z
    ''' fields default to "1" here as well.
    ''' </summary>
    Private Sub rdoMW_CheckedChanged(sender As Object, e As EventArgs) Handles rdoMW.CheckedChanged

        lblViscosity.ForeColor = Color.Blue
        lblDensity.ForeColor = Color.Black
        lblSG.ForeColor = Color.Black
        lblZ.ForeColor = Color.Blue
        lblMW.ForeColor = Color.Blue
        lblZ.ForeColor = Color.Blue

        DisableTextBox(txtSpgNorm, Nothing, Nothing, False)
        DisableTextBox(txtSpgBase, Nothing, Nothing, False)
        DisableTextBox(txtDensityNorm, Nothing, Nothing, False)
        If cboFluidMedium.Text <> "Liquid" Then
            If txtZnorm.Text = "" Then txtZnorm.Text = "1"
            If txtZbase.Text = "" Then txtZbase.Text = "1"
            EnableTextBox(txtZnorm, Nothing, Nothing)
            EnableTextBox(txtZbase, Nothing, Nothing)
        End If
        EnableTextBox(txtMW, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Absolute is handled on Click while gauge is handled on CheckedChanged; both write a suffix
    ''' into PopupContainerEdit1 and close the popup.
    ''' </summary>
    Private Sub rdoAbsolute_Click(sender As Object, e As EventArgs) Handles rdoAbsolute.Click

        If rdoAbsolute.Checked = True Then
            PopupContainerEdit1.Text = "(A)"
            ' OwnerEdit is Nothing when no editor currently hosts the popup, so ClosePopup is only
            ' called when there is an owner.
            If Not PopupContainerControl1.OwnerEdit Is Nothing Then
                PopupContainerControl1.OwnerEdit.ClosePopup()
            End If
        End If

    End Sub

    Private Sub rdoGauge_CheckedChanged(sender As Object, e As EventArgs) Handles rdoGauge.CheckedChanged

        If rdoGauge.Checked = True Then
            PopupContainerEdit1.Text = "(G)"
            If Not PopupContainerControl1.OwnerEdit Is Nothing Then
                PopupContainerControl1.OwnerEdit.ClosePopup()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the form state into myFormVariables. It also shows or hides btnEditBase as a side
    ''' effect.
    ''' </summary>
    Private Sub ReadForm(ByRef myFormVariables As clsFormVariables)
        With myFormVariables


            .CustomFluidProperties = chkCustomFluid.Checked

            ' If none of the three buttons is checked, CustomFluidDataInputType keeps its previous
            ' value.
            If rdoDensity.Checked Then
                .CustomFluidDataInputType = "DENSITY"
            ElseIf rdoSG.Checked Then
                .CustomFluidDataInputType = "SG"
            ElseIf rdoMW.Checked Then
                .CustomFluidDataInputType = "MW"
            End If

            ' A hidden cboBase means actual flow, so both flags are False. Text other than the
            ' three listed cases leaves the flags and btnEditBase unchanged.
            If cboBase.Visible = True Then
                Select Case cboBase.Text
                    Case "Actual"
                        .StandardFlowUnits = False
                        .NormalFlowUnits = False
                        btnEditBase.Visible = False
                    Case "Standard"
                        .StandardFlowUnits = True
                        .NormalFlowUnits = False
                        btnEditBase.Visible = True
                    Case "Normal"
                        .StandardFlowUnits = False
                        .NormalFlowUnits = True
                        btnEditBase.Visible = True
                End Select
            Else
                .StandardFlowUnits = False
                .NormalFlowUnits = False
            End If


            ' Any index other than 0 or 1, including -1 for no selection, leaves BaseUnitSelection
            ' unchanged.
            Select Case cboBaseUnitSelection.SelectedIndex
                Case 0
                    .BaseUnitSelection = "SI"
                Case 1
                    .BaseUnitSelection = "Metric"
            End Select


            .FluidMedium = cboFluidMedium.Text
            .FluidType = cboFluidType.Text
            ' The fluid name comes from whichever editor is flagged visible, with the text box
            ' taking priority, or is blank if neither is.
            If VisibleTxtFluidName = True Then
                .FluidName = txtFluidName.Text
            ElseIf VisibleCboFluidName = True Then
                .FluidName = cboFluidName.Text
            Else
                .FluidName = ""
            End If


            .UnitsFlow = cboUnitsFlow.Text
            .UnitsPressure = cboUnitsPressure.Text
            .UnitsVaporPressure = cboVaporPressure.Text
            .UnitsTemperature = cboUnitsTemperature.Text
            .UnitsDensity = cboUnitsDensity.Text
            .UnitsViscosity = cboUnitsViscosity.Text
            .UnitsDP = cboUnitsDP.Text
            .UnitsVelocity = cboUnitsVelocity.Text
            .Z_CalcMethod = cboZmethod.SelectedIndex


            .BaseTemperature = ConvertSingle(txtTemperatureBase)
            .BasePressure = ConvertSingle(txtPressureBase)
            .BaseSPG = ConvertSingle(txtSpgBase)
            .FlowMin = ConvertSingle(txtFlowMin)
            .FlowMax = ConvertSingle(txtFlowMax)
            .PressureNorm = ConvertSingle(txtPressureNorm)
            .TemperatureNorm = ConvertSingle(txtTemperatureNorm)
            .DensityNorm = ConvertSingle(txtDensityNorm)
            .SpgNorm = ConvertSingle(txtSpgNorm)
            .ViscosityNorm = ConvertSingle(txtViscosityNorm)

            ' txtZnorm holds compressibility for gas and vapour pressure for liquid. For any other
            ' medium, neither field is written.
            If cboFluidMedium.Text = "Gas" Then
                .CompressibilityNorm = ConvertSingle(txtZnorm)
            ElseIf cboFluidMedium.Text = "Liquid" Then
                .VaporPressure = ConvertSingle(txtZnorm)
            End If

            If rdoGauge.Checked Then
                .PressureGauge = True
            Else
                .PressureGauge = False
            End If

            ''' these variables can be entered by the user, not yet added to coriolis!!!!!
            .SpecificHeatRatio = ConvertSingle(txtSpecificHeatRatio)
            .MW = ConvertSingle(txtMW)


            '''Get Model from the GridView
            Dim aClsMeterSelection As clsMeterSelection
            ' Accepts the focused row only if its handle is a valid index into
            ' MeterSelectionArray. A negative or out-of-range handle leaves every Coriolis field
            ' unchanged.
            If MeterSelectionArray.Count > 0 And GridView1.FocusedRowHandle >= 0 And GridView1.FocusedRowHandle < MeterSelectionArray.Count Then
                aClsMeterSelection = MeterSelectionArray.Item(GridView1.FocusedRowHandle)
                .CoriolisMinFlow = aClsMeterSelection.MinFlow
                .CoriolisMaxFlow = aClsMeterSelection.MaxFlow
                .CoriolisModel = aClsMeterSelection.Model.ToString


                If DB.CoriolisProperties IsNot Nothing Then
                    Dim IndexCoriolisProperties As Integer

                    ' The first CoriolisProperties row whose ModelNo equals the model text sets
                    ' CoriolisID. With no match, CoriolisID keeps its old value.
                    For IndexCoriolisProperties = 0 To DB.CoriolisProperties.GetUpperBound(0)
                        If (DB.CoriolisProperties(IndexCoriolisProperties).ModelNo = .CoriolisModel) Then
                            .CoriolisID = DB.CoriolisProperties(IndexCoriolisProperties).ID
                            Exit For
                        End If
                    Next
                End If
            End If

            ' Every min and max is set to its normal value, giving a single operating point.
            ' CompressibilityNorm is copied even for liquids, where this call did not set it.
            .PressureMin = .PressureNorm
            .PressureMax = .PressureNorm
            .TemperatureMin = .TemperatureNorm
            .TemperatureMax = .TemperatureNorm

            .DensityMin = .DensityNorm
            .DensityMax = .DensityNorm

            .SpgMin = .SpgNorm
            .SpgMax = .SpgNorm

            .ViscosityMin = .ViscosityNorm
            .ViscosityMax = .ViscosityNorm

            .CompressibilityMin = .CompressibilityNorm
            .CompressibilityMax = .CompressibilityNorm

        End With
    End Sub

    Private Sub MeterFormQuickView()


        Dim rpt As New XtraReport1


        'Pop Header and Normalized Range
        FillReport(rpt)

        ' DataSnapshot turns the chart's points into static data before Assign copies the chart
        ' into the report.
        ChartControl1.Chart.DataSnapshot()
        rpt.XrChart1.Chart.Assign(ChartControl1.Chart)
        rpt.XrChart1.BackColor = Color.Gainsboro
        rpt.XrChart1.FillStyle.FillMode = FillMode.Solid
        rpt.XrChart1.Series("User Entered Flow Range").Visible = False

        Dim diagram As XYDiagram = rpt.XrChart1.Diagram

        diagram.AxisX.Strips(0).Visible = False
        diagram.AxisX.ConstantLines(3).Visible = False
        diagram.AxisX.ConstantLines(4).Visible = False

        diagram.AxisX.Range.SideMarginsEnabled = False
        rpt.XrChart1.Legend.Visible = False

        ' CreateDocument runs before the printing system is handed to PrintControl1, so the
        ' control has finished pages to display.
        rpt.CreateDocument()

        PrintControl1.ShowPageMargins = False
        PrintControl1.AutoZoom = True
        PrintControl1.PrintingSystem = rpt.PrintingSystem

    End Sub

    ''' <summary>
    ''' Builds the same report as MeterFormQuickView but shows it in the preview window with margin
    ''' lines hidden. Changes to the chart setup need to be made in both methods.
    ''' </summary>
    Private Sub MeterFormPrintPreview()

        Dim rpt As New XtraReport1


        'Pop Header and Normalized Range
        FillReport(rpt)

        ChartControl1.Chart.DataSnapshot()
        rpt.XrChart1.Chart.Assign(ChartControl1.Chart)
        rpt.XrChart1.BackColor = Color.Gainsboro
        rpt.XrChart1.FillStyle.FillMode = FillMode.Solid

        rpt.ShowPreviewMarginLines = False

        rpt.XrChart1.Series("User Entered Flow Range").Visible = False


        Dim diagram As XYDiagram = rpt.XrChart1.Diagram

        diagram.AxisX.Strips(0).Visible = False
        diagram.AxisX.ConstantLines(3).Visible = False
        diagram.AxisX.ConstantLines(4).Visible = False

        diagram.AxisX.Range.SideMarginsEnabled = False
        rpt.XrChart1.Legend.Visible = False

        ' Opens the preview window.
        rpt.ShowPreview()

    End Sub

End Class
