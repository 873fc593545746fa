' Drives the fluid-entry screen of the main form. UpdateUI sets captions, visibility and locking
' from the chosen medium, fluid type and fluid name, then calls GetIOindex to pick the DB.IO row
' that matches the custom-fluid, medium and input-type options, and applies that row's per-field
' IO states through UpdateUIobject. After a calculation, DisplayResults copies values from Results
' into the fields that row marks Calculated, gating each on RequiredInputsForSubCalcs for the
' matching condition. IOrowIndex is state shared by these methods, so GetIOindex must run before
' DB.IO is indexed with it. The Check functions compare a pressure drop against inlet pressure,
' vapor pressure and a fixed minimum.
Imports DevExpress.XtraEditors

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm


#Region "UI"

    ''' <summary>
    ''' Refreshes the whole fluid panel from the current combo and checkbox state, so it can be
    ''' called after any change on the form.
    ''' </summary>
    Private Sub UpdateUI()

        Select Case cboFluidMedium.Text
            Case "Liquid"
                ' For liquids, the Next button follows ValidFluidEntry on every refresh.
                If ValidFluidEntry() Then
                    btnNextFluid.Enabled = True
                Else
                    btnNextFluid.Enabled = False
                End If
            Case "Gas"
            Case "Steam"
        End Select

        ' The base-condition labels and edit button are shown for any medium text other than
        ' "Liquid", including an empty selection.
        If cboFluidMedium.Text = "Liquid" Then
            lblBase.Visible = False
            lblBasePressure.Visible = False
            lblBaseTemperature.Visible = False
            btnEditBase.Visible = False
        Else
            lblBase.Visible = True
            lblBasePressure.Visible = True
            lblBaseTemperature.Visible = True
            btnEditBase.Visible = True
        End If

        ' The SG caption names its reference fluid, air for gas and water for liquid, and is
        ' cleared otherwise. The Z group is hidden only for liquids.
        If cboFluidMedium.Text = "Gas" Then
            txtSGunits.Text = "(Based on Air)"
            GroupBoxZ.Visible = True
        ElseIf cboFluidMedium.Text = "Liquid" Then
            txtSGunits.Text = "(Based on Water)"
            GroupBoxZ.Visible = False
        Else
            txtSGunits.Text = ""
            GroupBoxZ.Visible = True
        End If

        ' Steam never uses custom properties, so the checkbox is cleared and hidden before the
        ' pressure and temperature boxes are set.
        If cboFluidMedium.Text = "Steam" Then

            chkCustomFluid.Checked = False
            chkCustomFluid.Visible = False

            ' For saturated steam, cboFluidName decides which of the pressure and temperature
            ' boxes is locked and which stays editable. Other steam types keep both boxes
            ' editable.
            If cboFluidType.Text = "Saturated Steam" Then

                Select Case cboFluidName.Text

                    Case "Temperature"
                        DisableTextBox(txtTemperatureNorm, Nothing, Nothing, True)
                        EnableTextBox(txtPressureNorm, Nothing, Nothing)

                    Case "Pressure"
                        DisableTextBox(txtPressureNorm, Nothing, Nothing, True)
                        EnableTextBox(txtTemperatureNorm, Nothing, Nothing)

                End Select

            Else

                EnableTextBox(txtPressureNorm, Nothing, Nothing)
                EnableTextBox(txtTemperatureNorm, Nothing, Nothing)

            End If

        Else

            chkCustomFluid.Visible = True
            EnableTextBox(txtPressureNorm, Nothing, Nothing)
            EnableTextBox(txtTemperatureNorm, Nothing, Nothing)

        End If

        ' Finds the first FlowParameters entry whose Units equal the selected flow units.
        ' Volumetric units show the base temperature, and show the base combo only for
        ' non-liquids. Mass units hide the base combo.
        If DB.FlowParameters IsNot Nothing Then

            For i As Integer = 0 To DB.FlowParameters.GetUpperBound(0)

                If DB.FlowParameters(i).Units = FormVariables.UnitsFlow Then

                    If DB.FlowParameters(i).Volume Then

                        If FormVariables.FluidMedium <> "Liquid" Then
                            cboBase.Visible = True
                        Else
                            cboBase.Visible = False
                        End If

                        txtTemperatureBase.Visible = True
                        lblBaseTemp.Visible = True

                    Else

                        cboBase.Visible = False

                    End If

                    Exit For

                End If

            Next

        End If

        ' Must run before the block below, which indexes DB.IO with the IOrowIndex this call sets.
        GetIOindex()

        ' Any exception here, such as DB.IO being Nothing or IOrowIndex out of range, is
        ' swallowed. The controls not yet reached keep their previous state.
        Try

            ' Both flow limits follow the single FlowRate column of the selected row.
            UpdateUIobject(txtFlowMin, CType(DB.IO(IOrowIndex).FlowRate, IO))
            UpdateUIobject(txtFlowMax, CType(DB.IO(IOrowIndex).FlowRate, IO))
            UpdateUIobject(txtViscosityNorm, CType(DB.IO(IOrowIndex).Viscosity, IO))
            UpdateUIobject(txtDensityNorm, CType(DB.IO(IOrowIndex).Density, IO))
            UpdateUIobject(txtSpgNorm, CType(DB.IO(IOrowIndex).SGf, IO))

            ' Gas reads the base SG state from the SGs column. Liquid and steam read it from SGb.
            If cboFluidMedium.Text = "Gas" Then
                UpdateUIobject(txtSpgBase, CType(DB.IO(IOrowIndex).SGs, IO))
            Else
                UpdateUIobject(txtSpgBase, CType(DB.IO(IOrowIndex).SGb, IO))
            End If

            If cboFluidMedium.Text <> "Liquid" Then
                UpdateUIobject(txtZnorm, CType(DB.IO(IOrowIndex).Z, IO))
            End If

            ' Base Z is hidden for steam, using FormVariables.FluidMedium rather than the combo
            ' text. Other media take the Z column.
            If FormVariables.FluidMedium = "Steam" Then
                txtZbase.Visible = False
            Else
                UpdateUIobject(txtZbase, CType(DB.IO(IOrowIndex).Z, IO))
            End If

            UpdateUIobject(txtMW, CType(DB.IO(IOrowIndex).MW, IO))
            UpdateUIobject(txtSpecificHeatRatio, CType(DB.IO(IOrowIndex).k, IO))

            ' For radio buttons UpdateUIobject only toggles visibility: Hidden hides them and any
            ' other state shows them.
            UpdateUIobject(rdoDensity, CType(DB.IO(IOrowIndex).DensityInput, IO))
            UpdateUIobject(rdoMW, CType(DB.IO(IOrowIndex).MWInput, IO))
            UpdateUIobject(rdoSG, CType(DB.IO(IOrowIndex).SGInput, IO))

            ' For liquids the Z row is reused for vapor pressure. The caption changes, the
            ' vapor-pressure combo appears and txtZnorm is forced visible.
            If cboFluidMedium.Text = "Liquid" Then
                lblZ.Text = "Vapor Pressure"
                cboVaporPressure.Visible = True
                txtZnorm.Visible = True
            Else
                lblZ.Text = "Compressibility (Z)"
                cboVaporPressure.Visible = False
                UpdateUIobject(lblZ, CType(DB.IO(IOrowIndex).Z, IO))
            End If

            UpdateUIobject(lblMW, CType(DB.IO(IOrowIndex).MW, IO))
            UpdateUIobject(lblHeatRatio, CType(DB.IO(IOrowIndex).k, IO))
            UpdateUIobject(lblK, CType(DB.IO(IOrowIndex).k, IO))

        Catch ex As Exception

        End Try

        ' When the fluid is not custom and the viscosity label is blue, the property labels go
        ' back to black.
        If chkCustomFluid.Checked = False And lblViscosity.ForeColor = Color.Blue Then

            lblViscosity.ForeColor = Color.Black
            lblDensity.ForeColor = Color.Black
            lblSG.ForeColor = Color.Black
            lblZ.ForeColor = Color.Black
            lblMW.ForeColor = Color.Black
            lblZ.ForeColor = Color.Black

        End If

    End Sub

    ''' <summary>
    ''' Maps an IO state onto a control. Input makes it editable. Locked and Calculated make it
    ''' read-only and grey. Hidden hides it. Blank makes it read-only and grey and clears its text.
    ''' The type checks are independent, so an object matching several types gets each treatment.
    ''' States other than these leave text boxes unchanged.
    ''' </summary>
    Private Sub UpdateUIobject(ByVal obj As Object, ByVal IOtype As IO)

        If TypeOf obj Is TextBox Then

            Dim tmpTB As TextBox = CType(obj, TextBox)

            Select Case IOtype

                Case IO.Input
                    tmpTB.BackColor = Color.White
                    tmpTB.ReadOnly = False
                    tmpTB.Visible = True

                Case IO.Locked, IO.Calculated
                    tmpTB.BackColor = Color.Gainsboro
                    tmpTB.ReadOnly = True
                    tmpTB.Visible = True

                Case IO.Hidden
                    tmpTB.ReadOnly = True
                    tmpTB.Visible = False

                Case IO.Blank
                    tmpTB.BackColor = Color.Gainsboro
                    tmpTB.ReadOnly = True
                    tmpTB.Visible = True
                    tmpTB.Text = ""

            End Select

        End If

        ' DevExpress editors go through EnableTextBox and DisableTextBox instead of setting
        ' colours directly. The last argument passed is False.
        If TypeOf obj Is TextEdit Then

            Dim tmpTE As TextEdit = CType(obj, TextEdit)

            Select Case IOtype

                Case IO.Input
                    EnableTextBox(tmpTE, Nothing, Nothing)
                    tmpTE.Visible = True

                Case IO.Locked, IO.Calculated
                    DisableTextBox(tmpTE, Nothing, Nothing, False)
                    tmpTE.Visible = True

                Case IO.Hidden
                    DisableTextBox(tmpTE, Nothing, Nothing, False)
                    tmpTE.Visible = False

                Case IO.Blank
                    DisableTextBox(tmpTE, Nothing, Nothing, False)
                    tmpTE.Text = ""
                    tmpTE.Visible = True

            End Select

        End If

        If TypeOf obj Is RadioButton Then

            Dim tmpRDO As RadioButton = CType(obj, RadioButton)

            Select Case IOtype

                Case IO.Hidden
                    tmpRDO.Visible = False
                Case Else
                    tmpRDO.Visible = True

            End Select

        End If

        If TypeOf obj Is CheckBox Then

            Dim tmpCB As CheckBox = CType(obj, CheckBox)

            Select Case IOtype

                Case IO.Hidden
                    tmpCB.Visible = False
                Case Else
                    tmpCB.Visible = True

            End Select

        End If

        ' Labels only follow Hidden. This lets a caption disappear together with its field.
        If TypeOf obj Is Label Then

            Dim tmpLbl As Label = CType(obj, Label)

            Select Case IOtype

                Case IO.Hidden
                    tmpLbl.Visible = False
                Case Else
                    tmpLbl.Visible = True

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Builds a five-part key from the form options and stores in IOrowIndex the first DB.IO row
    ''' whose Opt columns all match. Calibrated and CalcType are never assigned, so they stay False
    ''' and 0, and only rows with those values can match.
    ''' </summary>
    Private Sub GetIOindex()

        Dim Medium As Boolean
        Dim CustomFluid As Boolean
        Dim Calibrated As Boolean
        Dim CalcType As Short
        Dim InputType As Short

        CustomFluid = chkCustomFluid.Checked

        ' Gas and steam share the True value, so they select the same rows.
        If cboFluidMedium.Text = "Liquid" Then
            Medium = False
        Else
            Medium = True
        End If

        If CustomFluid Then

            ' A liquid cannot be entered by molecular weight, so an MW choice is switched to
            ' density.
            If Medium = False And rdoMW.Checked Then
                rdoDensity.Checked = True
            End If

            ' The SG of a gas or steam is the SGs input, of a liquid the SGf input. With no radio
            ' checked, density is forced.
            If rdoDensity.Checked Then
                InputType = IO.DensityInput
            ElseIf rdoSG.Checked Then

                Select Case Medium
                    Case True
                        InputType = IO.SGsInput
                    Case False
                        InputType = IO.SGfInput
                End Select

            ElseIf rdoMW.Checked Then
                InputType = IO.MWInput
            Else
                rdoDensity.Checked = True
                InputType = IO.DensityInput
            End If

        Else

            ' Non-custom fluids clear every radio button, and InputType becomes 0. Example: a
            ' stock gas matches the key (False, True, False, 0, 0).
            rdoDensity.Checked = False
            rdoMW.Checked = False
            rdoSG.Checked = False
            InputType = Nothing

        End If

        ' When no row matches, IOrowIndex keeps whatever value it held before.
        If DB.IO IsNot Nothing Then

            For i As Integer = 0 To DB.IO.GetUpperBound(0)

                If DB.IO(i).OptCustomFluid = CustomFluid And _
                        DB.IO(i).OptGas = Medium And _
                        DB.IO(i).OptCalibrated = Calibrated And _
                        DB.IO(i).OptCalcType = CalcType And _
                        DB.IO(i).OptInputType = InputType Then
                    IOrowIndex = i
                    Exit For
                End If

            Next

        End If

    End Sub

#End Region

#Region "Display Results"

    ''' <summary>
    ''' Writes calculated values back to the form. Under On Error Resume Next a failing statement,
    ''' for example one reading Results before a calculation, is skipped and the rest still run.
    ''' </summary>
    Private Sub DisplayResults()

        On Error Resume Next

        ' For saturated steam, the property named by FluidName drives the other one. An empty
        ' driving box clears the dependent box. Example: 14.69595 formatted with "0.000" gives
        ' "14.696".
        If FormVariables.FluidType = "Saturated Steam" Then

            If FormVariables.FluidName = "Temperature" Then

                If txtTemperatureNorm.Text = "" Then
                    txtPressureNorm.Text = ""
                Else
                    txtPressureNorm.Text = Format(Results(Condition.Norm).SteamR4Pressure, "0.000")
                End If

            End If

            If FormVariables.FluidName = "Pressure" Then

                If txtPressureNorm.Text = "" Then
                    txtTemperatureNorm.Text = ""
                Else
                    txtTemperatureNorm.Text = Format(Results(Condition.Norm).SteamR4Temperature, "0.0")
                End If

            End If

        End If

        ' Only fields whose DB.IO column holds IO.Calculated are overwritten here. Other fields keep what the
        ' user typed.
        If DB.IO(IOrowIndex).FlowRate = IO.Calculated Then

            If RequiredInputsForSubCalcs(Condition.Min) = True Then
                ' "0.####" drops trailing zeros, so 12.50 shows as "12.5" and 3.14159 as "3.1416".
                txtFlowMin.Text = Format(Results(Condition.Min).FlowRate, "0.####")
            Else
                txtFlowMin.Text = ""
            End If

            If RequiredInputsForSubCalcs(Condition.Norm) = True Then
            End If

            If RequiredInputsForSubCalcs(Condition.Max) = True Then
                txtFlowMax.Text = Format(Results(Condition.Max).FlowRate, "0.####")
            Else
                txtFlowMax.Text = ""
            End If

        End If

        ' Each property is refreshed only when it is Calculated and the inputs for its condition
        ' are present. Otherwise it is blanked, so a stale result is never left beside missing
        ' inputs.
        If DB.IO(IOrowIndex).Viscosity = IO.Calculated Then

            If RequiredInputsForSubCalcs(Condition.Norm) = True Then
                ' FormatSigFig receives the value as text and is asked for 4 significant figures
                ' here. SG fields below ask for 3.
                txtViscosityNorm.Text = FormatSigFig(Results(Condition.Norm).Viscosity.ToString, 4)
            Else
                txtViscosityNorm.Text = ""
            End If

        End If

        If DB.IO(IOrowIndex).Density = IO.Calculated Then

            If RequiredInputsForSubCalcs(Condition.Norm) = True Then
                txtDensityNorm.Text = FormatSigFig(Results(Condition.Norm).Density.ToString, 4)
            Else
                txtDensityNorm.Text = ""
            End If

        End If

        If DB.IO(IOrowIndex).SGf = IO.Calculated Then

            If RequiredInputsForSubCalcs(Condition.Norm) = True Then
                txtSpgNorm.Text = FormatSigFig(Results(Condition.Norm).SG.ToString, 3)
            Else
                txtSpgNorm.Text = ""
            End If

        End If

        ' The base SG box serves both the SGs (gas) and SGb columns, so either column being
        ' Calculated refreshes it from the Base condition.
        If DB.IO(IOrowIndex).SGs = IO.Calculated Or DB.IO(IOrowIndex).SGb = IO.Calculated Then

            If RequiredInputsForSubCalcs(Condition.Base) = True Then
                txtSpgBase.Text = FormatSigFig(Results(Condition.Base).SG.ToString, 3)
            Else
                txtSpgBase.Text = ""
            End If

        End If

        ' For stock liquids, txtZnorm holds vapor pressure, written from Results.Vp whatever the Z
        ' column says. Custom liquids keep the typed value.
        If cboFluidMedium.Text = "Liquid" Then

            If chkCustomFluid.Checked = False Then
                txtZnorm.Text = Format(Results.Vp, "0.0000")
            End If

        Else

            If DB.IO(IOrowIndex).Z = IO.Calculated Then

                If RequiredInputsForSubCalcs(Condition.Norm) = True Then
                    txtZnorm.Text = Format(Results(Condition.Norm).Z, "0.0000")
                Else
                    txtZnorm.Text = ""
                End If

                If RequiredInputsForSubCalcs(Condition.Base) = True Then
                    txtZbase.Text = Format(Results(Condition.Base).Z, "0.0000")
                Else
                    txtZbase.Text = ""
                End If

            End If

        End If

        ' Molecular weight is shown once any of the min, norm or max conditions is ready.
        If DB.IO(IOrowIndex).MW = IO.Calculated Then

            If RequiredInputsForSubCalcs(Condition.Min) = True Or _
                    RequiredInputsForSubCalcs(Condition.Norm) = True Or _
                    RequiredInputsForSubCalcs(Condition.Max) = True Then

                txtMW.Text = Format(Results.Mgas, "0.00")
            Else
                txtMW.Text = ""
            End If

        End If

        If DB.IO(IOrowIndex).k = IO.Calculated Then

            If RequiredInputsForSubCalcs(Condition.Min) = True Or _
                RequiredInputsForSubCalcs(Condition.Norm) = True Or _
                RequiredInputsForSubCalcs(Condition.Max) = True Then

                ' The ratio shown always comes from the Norm result, even when only Min or Max
                ' passes the check.
                txtSpecificHeatRatio.Text = Format(Results(Condition.Norm).k, "0.000")
            Else
                txtSpecificHeatRatio.Text = ""
            End If

        End If

        ' Reynolds numbers, differential pressures and velocities are written on every call with
        ' no input check.
        lblMinReynolds.Text = Format(Results(Condition.Min).RD, "0.0")
        lblMaxReynolds.Text = Format(Results(Condition.Max).RD, "0.0")
        lblMinDP.Text = FormatSigFig(CStr(Results(Condition.Min).hw), 4)
        lblMaxDP.Text = FormatSigFig(CStr(Results(Condition.Max).hw), 4)
        lblMinVelocity.Text = FormatSigFig(CStr(Results(Condition.Min).V), 4)
        lblMaxVelocity.Text = FormatSigFig(CStr(Results(Condition.Max).V), 4)

    End Sub

    Private Sub DisplayErrorLists()

    End Sub

#End Region

#Region "Check Inputs"

    ''' <summary>
    ''' The overall calculation needs a medium, and also a fluid type unless custom fluid is
    ''' checked.
    ''' </summary>
    Private Function RequiredInputsForCalcs() As Boolean

        Dim ReadyToCalc As Boolean = True

        If cboFluidMedium.SelectedIndex = -1 Then
            ReadyToCalc = False
        End If

        If cboFluidType.SelectedIndex = -1 And chkCustomFluid.Checked = False Then
            ReadyToCalc = False
        End If

        Return ReadyToCalc

    End Function

    ''' <summary>
    ''' Reports whether one operating condition has enough inputs. The custom test here uses
    ''' FormVariables.CustomFluidProperties, not the checkbox.
    ''' </summary>
    Public Function RequiredInputsForSubCalcs(ByVal m_condition As Condition) As Boolean

        Dim ReadyToCalc As Boolean = True

        If cboFluidMedium.SelectedIndex = -1 Then
            ReadyToCalc = False
        End If

        If cboFluidType.SelectedIndex = -1 And FormVariables.CustomFluidProperties = False Then
            ReadyToCalc = False
        End If

        Select Case m_condition

            Case Condition.Min

                ' Only the literal text "0" fails, so "0.0" passes this test.
                If txtFlowMin.Text = "0" Then
                    ReadyToCalc = False
                End If

                If txtFlowMin.Text = "" Then
                    ReadyToCalc = False
                End If

            Case Condition.Norm

                ' And binds tighter than Or, so this fails on empty text, or on a zero value when
                ' absolute pressure is chosen. A zero gauge pressure passes.
                If txtPressureNorm.Text = "" Or Val(txtPressureNorm.Text) = 0 And rdoAbsolute.Checked = True Then
                    ReadyToCalc = False
                End If

                If txtTemperatureNorm.Text = "" Then
                    ReadyToCalc = False
                End If

            Case Condition.Max

                If txtFlowMax.Text = "0" Then
                    ReadyToCalc = False
                End If

                If txtFlowMax.Text = "" Then
                    ReadyToCalc = False
                End If

            Case Condition.Base

                ' Base pressure is required only while its box is visible. Base temperature is
                ' always required.
                If txtPressureBase.Visible = True And txtPressureBase.Text = "" Then
                    ReadyToCalc = False
                End If

                If txtTemperatureBase.Text = "" Then
                    ReadyToCalc = False
                End If

        End Select

        Return ReadyToCalc

    End Function

#End Region

    ''' <summary>
    ''' Returns the text as a boxed Single, or Nothing when IsNumeric rejects it, so callers must
    ''' test for Nothing before using the value.
    ''' </summary>
    Private Function ConvertSingle(ByVal tmpTextBox As TextBox) As Object

        If IsNumeric(tmpTextBox.Text) Then
            Return CSng(tmpTextBox.Text)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Overload of the same conversion for DevExpress editors.
    ''' </summary>
    Private Function ConvertSingle(ByVal tmpTextBox As TextEdit) As Object

        If IsNumeric(tmpTextBox.Text) Then
            Return CSng(tmpTextBox.Text)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' True when the outlet pressure (inlet minus drop, both in psia) is at or below 10% of inlet.
    ''' Example: inlet 100 and drop 95 give 5 ≤ 10, so True. A drop of 50 gives 50 &gt; 10, so
    ''' False. An inlet of zero or less returns False.
    ''' </summary>
    Private Function CheckPLossLine(ByVal DP As Single) As Boolean

        Dim pdrop As Single = ConvertDPToPSI(DP)
        Dim inletP As Single = ConvertToPSIA(FormVariables.PressureNorm)

        CheckPLossLine = False

        If inletP > 0 Then
            If inletP - pdrop > 0.1 * inletP Then
                CheckPLossLine = False
            Else
                CheckPLossLine = True
            End If
        End If

    End Function

    ''' <summary>
    ''' True when DP is at least 30 converted into the selected DP units. Both values are compared
    ''' in those units.
    ''' </summary>
    Private Function CheckPdrop(ByVal DP As Single) As Boolean

        Dim minDP As Single = ConvertPSIAtoSelectedDPUnits(30)

        If DP < minDP Then
            CheckPdrop = False
        Else
            CheckPdrop = True
        End If

    End Function

    ''' <summary>
    ''' True when the outlet pressure is at or below 1.5 times the vapor pressure. Example: inlet
    ''' 50, drop 20 and vapor 25 give 30 ≤ 37.5, so True. A vapor pressure of zero or less returns
    ''' False.
    ''' </summary>
    Private Function CheckPLossVapor(ByVal DP As Single) As Boolean

        Dim pdrop As Single = ConvertDPToPSI(DP)
        Dim vaporP As Single = ConvertToPSIA(FormVariables.VaporPressure)
        Dim inletP As Single = ConvertToPSIA(FormVariables.PressureNorm)

        CheckPLossVapor = False

        If vaporP > 0 Then
            If inletP - pdrop > 1.5 * vaporP Then
                CheckPLossVapor = False
            Else
                CheckPLossVapor = True
            End If
        End If

    End Function

End Class
