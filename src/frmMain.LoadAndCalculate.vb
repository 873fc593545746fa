' This is the main form's logic for loading, navigation, periodic calculation and chart tracking.
' On load it fills the database-backed tables, builds the unit combo lists from the DB parameter
' arrays and restores the user's last choices from My.Settings, which frmMain_Disposed writes back
' on exit. Next and Back buttons move through xTabControl1 pages and keep the nav bar in step;
' some pages open only after the fluid, sensor and graph steps are valid. Timer1 repeatedly reads
' the form into FormVariables, runs Calculate over the Min, Norm, Max and Base conditions into
' modPublic.Results, and refreshes the display. Mouse moves over the chart interpolate series
' values at the cursor to place crosshair lines and fill the cursor labels.
Imports DevExpress.XtraCharts

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Parameter arrays and version numbers are read from this instance only after clsLoadDB.Fill
    ''' has run in the Load handler.
    ''' </summary>
    Dim DB As New DB
    ''' <summary>
    ''' With an upper bound of 100, each of these arrays holds 101 values, indexes 0 to 100.
    ''' </summary>
    Public DPcurveArray(100) As Single
    Public RDcurveArray(100) As Single
    ''' <summary>
    ''' Results are treated as stale until this is set; btnNext blocks the last page while it is
    ''' False, and ClearAll resets it.
    ''' </summary>
    Public ValidNavBarResults As Boolean = False
    Public GraphPointsArray As New ArrayList
    Public MeterSelectionArray As New ArrayList
    Public IO_FileID As Integer = 1


    ''' <summary>
    ''' The order of steps matters. The database is filled before anything reads DB, and the update
    ''' version is built from DB numbers. The combo lists are filled before saved indexes are
    ''' applied to them, and ClearAll runs last so the form opens on the first page.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'initialize Loaddb class
        Dim ldb As New clsLoadDB

        'initialize global results 
        GridControl2.DataSource = modPublic.Results.CreateTable()

        ' If the fill fails the app cannot work, so Timer1 is stopped before the message is shown
        ' and End then ends the process at once.
        Try
            ' Fill DB from database
            ldb.Fill()


            Me.Text = Me.Text & "   v" & System.Windows.Forms.Application.ProductVersion & "." & DB.VersionMajor & "." & DB.VersionMinor


        Catch ex As Exception
            Me.Text = Me.Text & Application.ProductVersion & DB.VersionMajor
            Timer1.Enabled = False
            MsgBox("Error Loading Database.  Application can not be opened.  Make sure the Database is not opened by another application." & vbNewLine & vbNewLine & ex.Message)
            End
        End Try

        ' This must run after the fill, because the update version takes its build and revision
        ' from DB.VersionMajor and DB.VersionMinor.
        SetAutoUpdaterVersionAndCheckForUpdates()

        cboBaseUnitSelection.SelectedIndex = 0
        ' Each list is emptied before it is filled, so a combo's index i lines up with entry i of
        ' its DB parameter array.
        cboFluidMedium.Items.Clear()
        cboUnitsFlow.Items.Clear()
        cboUnitsPressure.Items.Clear()
        cboVaporPressure.Items.Clear()
        cboUnitsTemperature.Items.Clear()
        cboUnitsDensity.Items.Clear()
        cboUnitsViscosity.Items.Clear()
        cboUnitsVelocity.Items.Clear()
        cboUnitsDP.Items.Clear()
        cboBase.Items.Clear()

        cboFluidMedium.Items.AddRange(StringConst.ConstFluidMediumList)
        cboBase.Items.AddRange(StringConst.constBaseConditions)
        ' Items are added in this fixed order, so SelectedIndex 0 picks Peng_Robinson as the
        ' default Z method.
        cboZmethod.Items.Add(LE_Calc_Z.CalcMethod.Peng_Robinson.ToString)
        cboZmethod.Items.Add(LE_Calc_Z.CalcMethod.Peng_Robinson_Gassem.ToString)
        cboZmethod.Items.Add(LE_Calc_Z.CalcMethod.Redlich_Kwong.ToString)
        cboZmethod.Items.Add(LE_Calc_Z.CalcMethod.Soave_Redlich_Kwong.ToString)
        cboZmethod.Items.Add(LE_Calc_Z.CalcMethod.API_SRK.ToString)
        cboZmethod.Items.Add(LE_Calc_Z.CalcMethod.Patel_Teja.ToString)
        cboZmethod.Items.Add(LE_Calc_Z.CalcMethod.Esmaeilzadeh_Roshanfekr.ToString)
        cboZmethod.SelectedIndex = 0
        cboBase.Text = "Actual"

        ' If any loop throws, a generic message is shown and the lists after it stay unfilled.
        Try

            ' for each pressure unit available populate the combo list
            For i As Integer = 0 To DB.PressureParameters.GetUpperBound(0)
                ' Pressure and vapor pressure share one unit list, so their saved indexes point at
                ' the same positions.
                cboUnitsPressure.Items.Add(DB.PressureParameters(i).Units)
                cboVaporPressure.Items.Add(DB.PressureParameters(i).Units)
            Next

            ' for each differential pressure unit available populate the combo list
            For i As Integer = 0 To DB.DPpressureParameters.GetUpperBound(0)
                cboUnitsDP.Items.Add(DB.DPpressureParameters(i).Units)
            Next

            ' for each velocity unit available populate the combo list
            For i As Integer = 0 To DB.VelocityParameters.GetUpperBound(0)
                cboUnitsVelocity.Items.Add(DB.VelocityParameters(i).Units)
            Next

            ' for each density unit available populate the combo list
            For i As Integer = 0 To DB.DensityParameters.GetUpperBound(0)
                cboUnitsDensity.Items.Add(DB.DensityParameters(i).Units)
            Next

            ' for each viscosity unit available populate the combo list
            For i As Integer = 0 To DB.ViscosityParameters.GetUpperBound(0)
                cboUnitsViscosity.Items.Add(DB.ViscosityParameters(i).Units)
            Next

            ' for each flow unit available populate the combo list
            For i As Integer = 0 To DB.FlowParameters.GetUpperBound(0)
                cboUnitsFlow.Items.Add(DB.FlowParameters(i).Units)
                ' cboFlowUnitConversion receives the same flow units, in the same order as
                ' cboUnitsFlow.
                cboFlowUnitConversion.Items.Add(DB.FlowParameters(i).Units)
            Next
            ' Index 9 is set only for the moment; it is replaced from My.Settings.FlowUnit a few
            ' lines later.
            cboUnitsFlow.SelectedIndex = 9


            cboUnitsTemperature.Items.AddRange(StringConst.constTemperatureUnitsList)


        Catch ex As Exception
            MsgBox("Error")
        End Try

        ' Saved indexes are restored from the values frmMain_Disposed stored. Each must fall
        ' inside its list, or the assignment throws. The fluid medium is always reset to the first
        ' entry, not to its saved setting.
        cboFluidMedium.SelectedIndex = 0
        cboUnitsFlow.SelectedIndex = My.Settings.FlowUnit
        cboUnitsViscosity.SelectedIndex = My.Settings.ViscosityUnit
        cboUnitsPressure.SelectedIndex = My.Settings.PressureUnit
        cboVaporPressure.SelectedIndex = My.Settings.VaporPressureUnit
        cboUnitsTemperature.SelectedIndex = My.Settings.TemperatureUnit
        cboUnitsDensity.SelectedIndex = My.Settings.DensityUnit
        cboUnitsVelocity.SelectedIndex = My.Settings.VelocityUnit
        cboUnitsDP.SelectedIndex = My.Settings.DPUnit
        cboFluidType.SelectedIndex = 0

        chkShowLegend.Checked = My.Settings.ShowLegend
        chkShowFlowRange.Checked = My.Settings.ShowEnteredRange
        chkShowSuggestedRange.Checked = My.Settings.ShowSuggestedRange
        chkShowReynolds.Checked = My.Settings.ShowReynolds

        ' ClearAll empties the project and customer fields and shows nav group 0, tab 0.
        ClearAll()

        ' The default is formatted with "0.00", so the box shows "14.73".
        txtPressureBase.Text = Format(14.73, "0.00")
    End Sub

    Public Sub InitSkins()
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("Office 2010 Blue")
    End Sub

    ''' <summary>
    ''' The skin is applied before InitializeComponent so the controls are created with it. The
    ''' first nav link is then clicked in code to run its handler, so the form opens with that link
    ''' selected.
    ''' </summary>
    Public Sub New()

        InitSkins()

        ' This call is required by the designer.
        InitializeComponent()
        barManager.ForceInitialize()

        navBarControl.Items(0).Links(0).PerformClick()
        UpdateController1.UpdateLocation = "https://www.applifeupdate.com"
    End Sub

    ''' <summary>
    ''' Clears only the process and fluid inputs, and hides the fluid-name controls. Project and
    ''' customer fields are kept, unlike ClearAll.
    ''' </summary>
    Private Sub NewCalc()
        txtFlowMin.Text = ""
        txtFlowMax.Text = ""
        txtPressureNorm.Text = ""
        txtTemperatureNorm.Text = ""


        txtDensityNorm.Text = ""
        txtViscosityNorm.Text = ""
        txtMW.Text = ""
        txtSpgNorm.Text = ""
        txtSpgBase.Text = ""
        txtZnorm.Text = ""
        txtZbase.Text = ""

        'reset fluidname stuff
        cboFluidType.SelectedIndex = -1
        cboFluidNameVisible(False)
        txtFluidNameVisible(False)
        chkCustomFluid.Checked = False


        cboBase.Text = "Actual"
    End Sub

    ''' <summary>
    ''' Resets every entry, the meter model and the results-valid flag, so the Results page needs
    ''' the graph to be viewed again. It then returns to nav group 0, tab 0.
    ''' </summary>
    Private Sub ClearAll()
        cboFluidType.SelectedIndex = -1
        cboFluidName.SelectedIndex = -1
        cboFlowUnitConversion.Items.Clear()
        txtFlowMax.Text = ""
        txtFlowMin.Text = ""
        txtPressureNorm.Text = ""
        txtTemperatureNorm.Text = ""
        txtProjectName.Text = ""
        txtTagNumber.Text = ""
        txtDate.Text = ""
        txtSaleRep.Text = ""
        txtCustomerName.Text = ""
        txtContact.Text = ""
        txtCompany.Text = ""
        txtAddress1.Text = ""
        txtAddress2.Text = ""
        txtPhone.Text = ""
        txtFax.Text = ""
        chkCustomFluid.Checked = False
        ValidNavBarResults = False
        modPublic.Results.MeterModel = ""

        UpdateNavBar(0, 0)
    End Sub

    ''' <summary>
    ''' Saves the current combo and checkbox choices to My.Settings for the next Load to restore. A
    ''' flow unit index of -1 (nothing selected) is stored as 0. The other combo indexes are stored
    ''' as they are.
    ''' </summary>
    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        My.Settings.FluidMedium = cboFluidMedium.SelectedIndex
        If cboUnitsFlow.SelectedIndex = -1 Then
            My.Settings.FlowUnit = 0
        Else
            My.Settings.FlowUnit = cboUnitsFlow.SelectedIndex
        End If
        My.Settings.ViscosityUnit = cboUnitsViscosity.SelectedIndex
        My.Settings.TemperatureUnit = cboUnitsTemperature.SelectedIndex
        My.Settings.DensityUnit = cboUnitsDensity.SelectedIndex
        My.Settings.DPUnit = cboUnitsDP.SelectedIndex
        My.Settings.VelocityUnit = cboUnitsVelocity.SelectedIndex
        My.Settings.ViscosityUnit = cboUnitsViscosity.SelectedIndex
        My.Settings.PressureUnit = cboUnitsPressure.SelectedIndex
        My.Settings.VaporPressureUnit = cboVaporPressure.SelectedIndex
        My.Settings.ShowLegend = chkShowLegend.Checked
        My.Settings.ShowEnteredRange = chkShowFlowRange.Checked
        My.Settings.ShowSuggestedRange = chkShowSuggestedRange.Checked
        My.Settings.ShowReynolds = chkShowReynolds.Checked

        ' End the application
        Application.DoEvents()
        ' Closing this form ends the whole application.
        Application.Exit()
    End Sub

    Private Sub SetAutoUpdaterVersionAndCheckForUpdates()
        ' AutoUpdater version number excludes build and revision numbers
        Dim major As Integer
        Dim minor As Integer
        Dim build As Integer
        Dim revision As Integer

        ' Split version into components
        Dim versions() As String = Application.ProductVersion.Split(New Char() {"."c})
        If versions.GetUpperBound(0) >= 1 Then
            ' The string parts are converted to Integer by implicit conversion, so a part that is
            ' not numeric throws here.
            major = versions(0)
            minor = versions(1)
        End If

        build = DB.VersionMajor
        revision = DB.VersionMinor
        UpdateController1.Version = New Version(major, minor, build, revision)

        ' AutoStart lets the status-strip display start its update check on its own.
        Me.StatusStripUpdateDisplay1.AutoStart = True
    End Sub

    ''' <summary>
    ''' The popup is not shown from inside this event; Timer2 is armed so it opens on a later tick
    ''' instead.
    ''' </summary>
    Private Sub StatusStripUpdateDisplay1_UpdateReady(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusStripUpdateDisplay1.UpdateReady
        Timer2.Enabled = True
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Timer2 turns itself off first, so it fires once for each UpdateReady event.
        Timer2.Enabled = False
        Me.StatusStripUpdateDisplay1.ShowDetailsPopup()
    End Sub

    ''' <summary>
    ''' The status item shows only its image when its text is "Error", and both image and text
    ''' otherwise. Any failure in these property changes is ignored.
    ''' </summary>
    Private Sub CheckForUpdateError()
        On Error Resume Next
        If StatusStripUpdateDisplay1.Text = "Error" Then
            If StatusStripUpdateDisplay1.DisplayStyle <> ToolStripItemDisplayStyle.Image Then
                StatusStripUpdateDisplay1.DisplayStyle = ToolStripItemDisplayStyle.Image
            End If
        Else
            If StatusStripUpdateDisplay1.DisplayStyle <> ToolStripItemDisplayStyle.ImageAndText Then
                StatusStripUpdateDisplay1.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the same details popup that Timer2 shows, but on demand.
    ''' </summary>
    Private Sub CheckForUpdatesToolStripMenuItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles CheckForUpdatesToolStripMenuItem.ItemClick
        On Error Resume Next
        Me.StatusStripUpdateDisplay1.ShowDetailsPopup()
    End Sub

#Region "Navigation"
    ''' <summary>
    ''' The target tab is the current tab plus one, and nothing happens past tab 5. Each target tab
    ''' maps to a nav bar group. Tab 2 needs valid fluid entry and a sensor selection. Tab 5 checks
    ''' fluid entry, then sensor, then viewed graph results, and on the first failure sends the user
    ''' back to the page that fixes it (tab 0, 1 or 2).
    ''' </summary>
    Private Sub btnNext(ByVal sender As Object, ByVal e As EventArgs) Handles btnNextSensor.Click, btnNextTransmitter.Click, btnNextFluid.Click, btnNextMeterSelection.Click, btnNextResultsGraph.Click, btnNextGeneral.Click, btnNextCustomer.Click
        Dim navBarPageIndex As Integer
        Dim tabPageIndex As Integer = xTabControl1.SelectedTabPageIndex + 1
        If tabPageIndex > 5 Then
            Exit Sub
        End If
        Select Case tabPageIndex
            Case 0
                navBarPageIndex = 0
            Case 1
                navBarPageIndex = 0
                LoadMeterSelectionGrid()
            Case 2
                ' Not with Or evaluates both validity functions, even when the first one already
                ' fails.
                If Not ValidFluidEntry() Or Not ValidSensorSelection() Then
                    MsgBox("Please enter all Fluid Properties and" + Chr(13) + Chr(10) + "select a Sensor before viewing this page.", vbExclamation)
                    UpdateNavBar(0, 0)
                    Exit Sub
                Else
                    navBarPageIndex = 1
                    UpdateGraphTabPage()
                End If
            Case 3
                navBarPageIndex = 2
            Case 4
                navBarPageIndex = 2
            Case 5
                If Not ValidFluidEntry() Then
                    MsgBox("Please enter all Fluid Properties before viewing this page.", vbExclamation)
                    UpdateNavBar(0, 0)
                    Exit Sub
                End If

                If Not ValidSensorSelection() Then
                    MsgBox("Please select a Sensor before viewing this page.", vbExclamation)
                    ' The meter grid is reloaded along with the move to tab 1, so the user can
                    ' pick a sensor right away.
                    UpdateNavBar(0, 1)
                    LoadMeterSelectionGrid()
                    Exit Sub
                End If
                If Not ValidNavBarResults Then
                    MsgBox("Please view Graph Results before viewing this page.", vbExclamation)
                    ' The graph is refreshed when the user is sent to tab 2, so they can view it
                    ' and make the results valid.
                    UpdateNavBar(1, 2)
                    UpdateGraphTabPage()
                    Exit Sub
                End If
                ' The quick view is built only after all three checks pass.
                navBarPageIndex = 3
                MeterFormQuickView()
        End Select
        UpdateNavBar(navBarPageIndex, tabPageIndex)
    End Sub

    ''' <summary>
    ''' Moves back one tab with no validity checks and maps that tab to its nav group: tabs 0–1 to
    ''' group 0, 2 to group 1, 3–6 to group 2, 7–8 to group 3 and 9–11 to group 4. Nothing happens
    ''' before tab 0.
    ''' </summary>
    Private Sub btnPrevious(ByVal sender As Object, ByVal e As EventArgs) Handles btnBackSensor.Click, btnBackTransmitter.Click, btnBackMeterSelection.Click, btnBackResultsGraph.Click,
                                                                          btnBackGeneral.Click, btnBackCustomer.Click
        Dim navBarPageIndex As Integer
        Dim tabPageIndex As Integer = xTabControl1.SelectedTabPageIndex - 1
        If tabPageIndex < 0 Then Exit Sub

        Select Case tabPageIndex
            Case 0, 1
                navBarPageIndex = 0
            Case 2 : navBarPageIndex = 1
            Case 3, 4, 5, 6 : navBarPageIndex = 2
            Case 7, 8 : navBarPageIndex = 3
            Case 9, 10, 11 : navBarPageIndex = 4
        End Select
        UpdateNavBar(navBarPageIndex, tabPageIndex)
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        ClearAll()
    End Sub

    Private Sub btnFillDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFillDate.Click
        ' Fills in the current date in the system's short date format.
        txtDate.Text = Today.ToShortDateString
    End Sub
#End Region
#Region "Timers"
#Region "Graphing Timer"
    ''' <summary>
    ''' Each tick runs one full cycle: refresh the UI, capture the inputs, calculate, display,
    ''' rebuild the results table and show any error lists. The Static snapshot keeps one instance
    ''' across ticks and is refilled from the form at the end of each tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Static FormVariablesSnapShot As clsFormVariables = New clsFormVariables
        Dim CurrentFormVariables As clsFormVariables = New clsFormVariables

        UpdateUI()

        ReadForm(CurrentFormVariables)
        ' FormVariables must hold this tick's inputs before Calculate runs, because Calculate
        ' reads its units, pressures and Z method.
        FormVariables = CurrentFormVariables
        Calculate()
        DisplayResults()
        ' The table is rebuilt after Calculate and DisplayResults, so the bound grid shows this
        ' tick's values.
        modPublic.Results.FillResultsTable()

        ' Show error lists if they exist
        DisplayErrorLists()
        ReadForm(FormVariablesSnapShot)

    End Sub
#End Region

    ''' <summary>
    ''' Empties the results, then creates a calculator for each quantity and condition. Any effect
    ''' they have comes from their constructors. The DB.IO row flags decide which quantities are
    ''' calculated and which come from user input. Because of On Error Resume Next, a failing step
    ''' is skipped and the rest still run, so the results can be only partly filled.
    ''' </summary>
    Private Sub Calculate()
        On Error Resume Next
        modPublic.Results.Clear()
        ' The LE_Calc objects below are never referenced after construction.
        If DB.IO(IOrowIndex).DPnorm = IO.Calculated Then Dim LeCalc_hwNorm As New LE_Calc_hw(modPublic.Condition.Norm)
        If DB.IO(IOrowIndex).DPmin = IO.Calculated Then Dim LeCalc_hwMin As New LE_Calc_hw(modPublic.Condition.Min)
        If DB.IO(IOrowIndex).DPmax = IO.Calculated Then Dim LeCalc_hwMax As New LE_Calc_hw(modPublic.Condition.Max)
        Dim LeCalc_UnormSens As New LE_Calc_u(modPublic.Condition.Norm)
        Dim LeCalc_UminSens As New LE_Calc_u(modPublic.Condition.Min)
        Dim LeCalc_UmaxSens As New LE_Calc_u(modPublic.Condition.Max)
        Dim LeCalc_RDnorm As New LE_Calc_RD(modPublic.Condition.Norm)
        Dim LeCalc_RDmin As New LE_Calc_RD(modPublic.Condition.Min)
        Dim LeCalc_RDmax As New LE_Calc_RD(modPublic.Condition.Max)
        Dim LeCalc_VnormSens As New LE_Calc_Vf(modPublic.Condition.Norm)
        Dim LeCalc_VminSens As New LE_Calc_Vf(modPublic.Condition.Min)
        Dim LeCalc_VmaxSens As New LE_Calc_Vf(modPublic.Condition.Max)
        If DB.IO(IOrowIndex).Density = IO.Calculated Then
            Dim LeCalc_RhoNorm As New LE_Calc_Density(modPublic.Condition.Norm)
            Dim LeCalc_RhoMin As New LE_Calc_Density(modPublic.Condition.Min)
            Dim LeCalc_RhoMax As New LE_Calc_Density(modPublic.Condition.Max)
        End If
        If DB.IO(IOrowIndex).SGf = IO.Calculated Then
            Dim LeCalc_SGnorm As New LE_Calc_SG(modPublic.Condition.Norm)
            Dim LeCalc_SGmin As New LE_Calc_SG(modPublic.Condition.Min)
            Dim LeCalc_SGmax As New LE_Calc_SG(modPublic.Condition.Max)
        End If

        ' Liquids do not need Z
        If cboFluidMedium.Text = "Liquid" Then
        Else

            'test to see if the IO value is Calculated, if it is Z is calculated.
            'otherwise it'll come from the user input.
            If DB.IO(IOrowIndex).Z = IO.Calculated Then

                ' Z is calculated for all four conditions, including Base, using the method chosen
                ' in the form.
                Dim LeCalc_Z_Min As New LE_Calc_Z(modPublic.Condition.Min, FormVariables.Z_CalcMethod)
                Dim LeCalc_Z_Norm As New LE_Calc_Z(modPublic.Condition.Norm, FormVariables.Z_CalcMethod)
                Dim LeCalc_Z_Max As New LE_Calc_Z(modPublic.Condition.Max, FormVariables.Z_CalcMethod)
                Dim LeCalc_Z_Base As New LE_Calc_Z(modPublic.Condition.Base, FormVariables.Z_CalcMethod)

            Else

                ' With user-entered Z, only Norm and Base are set. Val reads the leading number,
                ' so a blank box gives 0 and "0.95x" gives 0.95.
                modPublic.Results(modPublic.Condition.Norm).Z = Val(txtZnorm.Text)
                modPublic.Results(modPublic.Condition.Base).Z = Val(txtZbase.Text)

            End If

        End If
        ' Base specific gravity is handled on its own flag, outside the liquid/gas branch, so it
        ' applies to both media.
        If DB.IO(IOrowIndex).SGb = IO.Calculated Then Dim LeCalc_SGbase As New LE_Calc_SG(modPublic.Condition.Base)
        If DB.IO(IOrowIndex).k = IO.Calculated Then Dim LeCalc_kNorm As New LE_Calc_k_IsentropicExp(modPublic.Condition.Norm)


        Dim PressureDPval As Single
        With Results
            ' With normal flow units, any condition whose absolute pressure is zero or below has
            ' its differential (hw) set to 0.
            If modPublic.FormVariables.NormalFlowUnits Then
                If modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMin) <= 0 Then
                    .Item(modPublic.Condition.Min).hw = 0
                End If
                If modPublic.ConvertToPSIA(modPublic.FormVariables.PressureNorm) <= 0 Then
                    .Item(modPublic.Condition.Norm).hw = 0
                End If
                If modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMax) <= 0 Then
                    .Item(modPublic.Condition.Max).hw = 0
                End If
            End If


            ' The differential is capped by the line pressure. If the pressure in psia is at or
            ' below hw converted to psi, hw is reset to pressure × 27.67990459 / C3 of the DP unit
            ' row that matches the chosen unit. If no row matches, hw is left as it is. Only the
            ' Min check also requires the pressure to be zero or above.
            PressureDPval = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMin)
            If PressureDPval <= modPublic.ConvertDPToPSI(modPublic.Results(modPublic.Condition.Min).hw) And PressureDPval >= 0 Then
                For i As Integer = 0 To DB.DPpressureParameters.GetUpperBound(0)
                    If modPublic.FormVariables.UnitsDP = DB.DPpressureParameters(i).Units Then
                        .Item(modPublic.Condition.Min).hw = PressureDPval * 27.67990459 / DB.DPpressureParameters(i).C3
                        Exit For
                    End If
                Next
            End If

            PressureDPval = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureNorm)
            If PressureDPval <= modPublic.ConvertDPToPSI(modPublic.Results(modPublic.Condition.Norm).hw) Then
                For i As Integer = 0 To DB.DPpressureParameters.GetUpperBound(0)
                    If modPublic.FormVariables.UnitsDP = DB.DPpressureParameters(i).Units Then
                        .Item(modPublic.Condition.Norm).hw = PressureDPval * 27.67990459 / DB.DPpressureParameters(i).C3
                        Exit For
                    End If
                Next
            End If

            PressureDPval = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMax)
            If PressureDPval <= modPublic.ConvertDPToPSI(modPublic.Results(modPublic.Condition.Max).hw) Then
                For i As Integer = 0 To DB.DPpressureParameters.GetUpperBound(0)
                    If modPublic.FormVariables.UnitsDP = DB.DPpressureParameters(i).Units Then
                        .Item(modPublic.Condition.Max).hw = PressureDPval * 27.67990459 / DB.DPpressureParameters(i).C3
                        Exit For
                    End If
                Next
            End If
        End With

        ' set some things to "0" that should not show a value
        If modPublic.Results(modPublic.Condition.Min).Error50 Or modPublic.Results(modPublic.Condition.Min).FlowRate = 0 Then
            ' This runs last, so a condition with an Error50 flag or zero flow shows RD and hw as
            ' 0, even after the pressure cap above.
            modPublic.Results(modPublic.Condition.Min).RD = 0
            modPublic.Results(modPublic.Condition.Min).hw = 0
        End If
        If modPublic.Results(modPublic.Condition.Norm).Error50 Or modPublic.Results(modPublic.Condition.Norm).FlowRate = 0 Then
            modPublic.Results(modPublic.Condition.Norm).RD = 0
            modPublic.Results(modPublic.Condition.Norm).hw = 0
        End If
        If modPublic.Results(modPublic.Condition.Max).Error50 Or modPublic.Results(modPublic.Condition.Max).FlowRate = 0 Then
            modPublic.Results(modPublic.Condition.Max).RD = 0
            modPublic.Results(modPublic.Condition.Max).hw = 0
        End If

    End Sub

    ''' <summary>
    ''' Moves crosshair lines to the cursor. The X line is placed at the cursor's flow, and each Y
    ''' line at its series value interpolated at that flow. Series 0, 1, 2 and 7 and the five
    ''' constant lines are fixed by position, so the chart must be built with them in that order.
    ''' When the cursor leaves the diagram, all five lines are hidden.
    ''' </summary>
    Private Sub chart_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ChartControl1.MouseMove

        'Get a ChartControl control's XYDiagram instance.
        Dim xy As XYDiagram = ChartControl1.Diagram

        'To Move a pair of cross line (vertical and horizontal) to the point under the cursor in each pane with series,
        'all graph within a pane must have the same x values

        ' When the chart's control's MouseMove event fires, calculate a pair of cross lines values.

        'Calculate cross lines coordinates.
        Dim newDiagramCoordinates As DiagramCoordinates = xy.PointToDiagram(e.Location)

        Dim seriesUncertainty = ChartControl1.Series(0)
        Dim seriesDP = ChartControl1.Series(2)
        Dim seriesUminus = ChartControl1.Series(1)
        Dim seriesRe = ChartControl1.Series(7)

        Dim cl As ConstantLine = xy.AxisX.ConstantLines(0)
        Dim cl2 As ConstantLine = xy.AxisY.ConstantLines(0)
        Dim cl3 As ConstantLine = xy.AxisY.ConstantLines(1)
        Dim cl4 As ConstantLine = xy.SecondaryAxesY.Item(0).ConstantLines(0)
        Dim cl5 As ConstantLine = xy.SecondaryAxesY.Item(1).ConstantLines(0)

        If newDiagramCoordinates Is Nothing OrElse newDiagramCoordinates.IsEmpty Then
            cl.Visible = False
            cl2.Visible = False
            cl3.Visible = False
            cl4.Visible = False
            cl5.Visible = False
            Exit Sub
        End If

        'Set constant line(s) value(s) using diagram coordinates.
        UpdateConstantLine(cl, newDiagramCoordinates.NumericalArgument)
        UpdateConstantLine(cl2, GetSeriesValue(seriesUncertainty, newDiagramCoordinates.NumericalArgument))
        UpdateConstantLine(cl3, GetSeriesValue(seriesUminus, newDiagramCoordinates.NumericalArgument))
        UpdateConstantLine(cl4, GetSeriesValue(seriesDP, newDiagramCoordinates.NumericalArgument))
        UpdateConstantLine(cl5, GetSeriesValue(seriesRe, newDiagramCoordinates.NumericalArgument))

        ' Shown with a ± sign and two decimals; for example, 0.4567 becomes "±0.46".
        lblCursorError.Text = Format(GetSeriesValue(ChartControl1.Series(0), newDiagramCoordinates.NumericalArgument), "±0.00")
        lblCursorFlow.Text = Format(newDiagramCoordinates.NumericalArgument, "0.000")
        lblCursorDP.Text = Format(GetSeriesValue(seriesDP, newDiagramCoordinates.NumericalArgument), "0.000")
        lblCursorReynolds.Text = Format(GetSeriesValue(seriesRe, newDiagramCoordinates.NumericalArgument), "0")

        'Used to calculate velocity at the cursor point
        Dim LeCalc_VF As New LE_Calc_Vf(modPublic.Condition.Min)
        ' Velocity is computed from the label text, so it uses the flow rounded to three decimals
        ' (12.3456 is passed as "12.346"). The Min-condition calculator is always used.
        Dim vel As Single = LeCalc_VF.CalculateVelocity(lblCursorFlow.Text)
        lblCursorVelocity.Text = Format(vel, "0.000")
    End Sub

    ''' <summary>
    ''' The title uses "00.00", so 3.456 shows as "03.46".
    ''' </summary>
    Private Sub UpdateConstantLine(constantLine As ConstantLine, value As Double)
        constantLine.Visible = True
        constantLine.AxisValue = value
        constantLine.Title.Text = value.ToString("00.00")
    End Sub

    ''' <summary>
    ''' Finds the flow at which the series first reaches TargetY. It walks consecutive point pairs
    ''' and interpolates linearly in the first pair that matches or crosses the target. For example,
    ''' points (0,10) and (10,20) with a target of 15 give a fraction of 0.5 and a flow of 5. With
    ''' fewer than two points, or no crossing, it returns NaN.
    ''' </summary>
    Private Function GetFlowValue(series As Series, TargetY As Double) As Double
        Dim XCoord1 As Double
        Dim Ycord1 As Double
        Dim XCoord2 As Double
        Dim Ycord2 As Double
        Dim interPolatedY As Double

        For i As Integer = 0 To series.Points.Count - 2
            Ycord1 = series.Points(i).Values(0)
            Ycord2 = series.Points(i + 1).Values(0)
            XCoord1 = series.Points(i).NumericalArgument
            XCoord2 = series.Points(i + 1).NumericalArgument

            If Ycord1 = TargetY Then
                Return XCoord1
            ElseIf (Ycord1 > TargetY And Ycord2 < TargetY) Or (Ycord1 < TargetY And Ycord2 > TargetY) Then
                interPolatedY = (TargetY - Ycord1) / (Ycord2 - Ycord1)
                Return (XCoord2 - XCoord1) * interPolatedY + XCoord1
            End If
        Next
        ' Not Found 
        Return Double.NaN
    End Function

    ''' <summary>
    ''' Interpolates the series value at TargetX, assuming the points run in increasing X. For
    ''' example, points (2,1) and (4,5) at X 3 give a fraction of 0.5 and a value of 3. A target
    ''' outside the points' X range, or a series with fewer than two points, returns NaN.
    ''' </summary>
    Private Function GetSeriesValue(series As Series, TargetX As Double) As Double
        Dim XCoord1 As Double
        Dim Ycord1 As Double
        Dim XCoord2 As Double
        Dim Ycord2 As Double
        Dim interPolatedx As Double

        For i As Integer = 0 To series.Points.Count - 2
            Ycord1 = series.Points(i).Values(0)
            Ycord2 = series.Points(i + 1).Values(0)
            XCoord1 = series.Points(i).NumericalArgument
            XCoord2 = series.Points(i + 1).NumericalArgument

            If XCoord1 = TargetX Then
                Return Ycord1
            ElseIf (XCoord1 < TargetX AndAlso XCoord2 > TargetX) Then
                interPolatedx = (TargetX - XCoord1) / (XCoord2 - XCoord1)
                Return (Ycord2 - Ycord1) * interPolatedx + Ycord1
            End If
        Next
        ' Not Found 
        Return Double.NaN
    End Function

#End Region
End Class
