''' <summary>
''' Shared module that holds the application-wide form inputs and results objects, plus the helpers
''' that turn user-unit values into the fixed internal scales the calculations use and back again.
''' Most converters look up the selected unit string from FormVariables in a DB parameter table,
''' multiply by one of that row's factors going in and divide by the same factor coming out, and in
''' most of them the result stays 0 when no row matches. FindEquation picks a flow equation number
''' from the fluid medium and flow unit type and stores it in Results. The water-density helpers and
''' GetWaterProperties supply reference water data. CalcLiquidPv feeds CheckForError50_51, which
''' sets cavitation and freezing flags on the Results entry for a flowing condition, so
''' FormVariables must be filled before any of these are called.
''' </summary>
Public Module modPublic
#Region "I/O Enumeration"
    Public Enum IO
        Standard
        ExactSize
        OtherDP
        DensityInput
        SGsInput
        SGfInput
        SGbInput
        MWInput
        OtherDPinput
        Input
        Locked
        Calculated
        Hidden
        Blank
    End Enum
#End Region
#Region "Conditions Enumeration"
    ''' <summary>
    ''' Min, Norm and Max index Results.Item and select the form's flowing inputs; Base selects the
    ''' form's base conditions in CalcLiquidPv.
    ''' </summary>
    Public Enum Condition
        Min
        Norm
        Max
        Base
        None
    End Enum
#End Region

#Region "Global Variables"
    ''' <summary>
    ''' FormVariables and Results are single shared instances: every function here reads units and
    ''' inputs from FormVariables and writes flags, debug entries or the equation number into
    ''' Results.
    ''' </summary>
    Public FormVariables As New clsFormVariables 'Contains Data Specific to Parent Form
    Public Results As New clsResults 'Contains Each Data Type for Each Condition
    ''' <summary>
    ''' Only GetWaterProperties fills this; it stays 0 until that has run and found a "Water" row.
    ''' </summary>
    Public MW_WATER As Single
    ''' <summary>
    ''' Built from the user's Documents folder and ends in a backslash, so report file names can be
    ''' appended directly.
    ''' </summary>
    Public ReportsFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\EllenixCalc Reports\"
    Public VisibleCboFluidName As Boolean
    Public VisibleTxtFluidName As Boolean
    Public InstallShieldProductCode As String = "{E9A177CA-3038-45AB-82FA-E1F6C4903092}"
#End Region

#Region "Variables"
    ''' <summary>
    ''' Critical properties of water, copied from the liquid table by GetWaterProperties.
    ''' </summary>
    Dim m_Zc_water As Single
    Dim m_Tc_water As Single
    Dim m_Pc_water As Single
    Dim m_Acentric_water As Single
    ''' <summary>
    ''' Passed as the condition argument of the debug entries written by g_pwb and g_pw60F.
    ''' </summary>
    Dim m_Condition As Single
#End Region

#Region "Functions"
    ''' <summary>
    ''' Liquid gives 1 for volume units and 2 for mass. Steam and gas give 3 for mass, 5 for actual
    ''' volume and 4 for standard or normal volume, except a custom gas entered by density, which
    ''' gives 6. Any other medium, or a custom gas with another input type, leaves the number at 0.
    ''' </summary>
    Public Function FindEquation() As Integer
        Dim Equation As Integer
        ' Without a flow unit or a medium no equation can be chosen, so 0 is stored and returned.
        If FormVariables.UnitsFlow = "" Or FormVariables.FluidMedium = "" Then
            Results.FlowEquation = 0
            Return 0
        End If
        Dim Index As Integer
        'Determine Flow Unit Type
        For Index = 0 To DB.FlowParameters.GetUpperBound(0)
            If DB.FlowParameters(Index).Units = FormVariables.UnitsFlow Then Exit For
        Next
        Dim Volume As Boolean
        Volume = DB.FlowParameters(Index).Volume
        Dim StdVol As Boolean
        ' Standard and normal flow units share the same standard-volume equations.
        If FormVariables.StandardFlowUnits = True Or FormVariables.NormalFlowUnits = True Then StdVol = True
        Select Case FormVariables.FluidMedium
            Case "Liquid"
                If Volume Then
                    If StdVol Then
                        Equation = 1
                    Else
                        Equation = 1
                    End If
                Else 'Standard Weight Equation
                    Equation = 2
                End If
            Case "Steam"
                If Volume Then
                    If StdVol Then
                        Equation = 4
                    Else
                        Equation = 5
                    End If
                Else 'Standard Weight Equation
                    Equation = 3
                End If
            Case "Gas"
                If Volume Then
                    If StdVol Then
                        If FormVariables.CustomFluidProperties Then ' Custom Gas
                            Select Case FormVariables.CustomFluidDataInputType
                                Case "DENSITY"
                                    Equation = 6
                                Case "SG"
                                    Equation = 4
                                Case "MW"
                                    Equation = 4
                            End Select
                        Else 'Other Gas is Standard Condition
                            Equation = 4
                        End If
                    Else
                        Equation = 5
                    End If
                Else 'Standard Weight Equation
                    Equation = 3
                End If
        End Select
        Results.FlowEquation = Equation
        Return Equation
    End Function
    
    ''' <summary>
    ''' Inverse of ConvertToK for the selected temperature unit; for example, 293.15 K shown in °F
    ''' is 1.8 × 20 + 32 = 68. An unrecognised unit string leaves the result at 0.
    ''' </summary>
    Public Function ConvertKtoSelectedUnits(Value As Single) As Single
        Select Case FormVariables.UnitsTemperature
            Case "°F"
                ConvertKtoSelectedUnits = 1.8 * (Value - 273.15) + 32
            Case "°C"
                ConvertKtoSelectedUnits = Value - 273.15
            Case "K"
                ConvertKtoSelectedUnits = Value
            Case "R"
                ConvertKtoSelectedUnits = 1.8 * (Value - 273.15) + 491.67
        End Select
    End Function
    ''' <summary>
    ''' 68 °F gives (68 − 32) / 1.8 + 273.15 = 293.15. Unit strings must match exactly, including
    ''' the degree sign, or 0 is returned.
    ''' </summary>
    Public Function ConvertToK(Value As Single) As Single
        Select Case FormVariables.UnitsTemperature
            Case "°F"
                ConvertToK = (Value - 32) / 1.8 + 273.15
            Case "°C"
                ConvertToK = Value + 273.15
            Case "K"
                ConvertToK = Value
            Case "R"
                ConvertToK = (Value - 491.67) / 1.8 + 273.15
        End Select
    End Function
    ''' <summary>
    ''' Converts from the selected unit to °F; 527.67 R gives 527.67 − 459.67 = 68. An unrecognised
    ''' unit returns 0.
    ''' </summary>
    Public Function ConvertToF(Value As Single) As Single
        Select Case FormVariables.UnitsTemperature
            Case "°F"
                ConvertToF = Value
            Case "°C"
                ConvertToF = 1.8 * Value + 32
            Case "K"
                ConvertToF = 1.8 * (Value - 273.15) + 32
            Case "R"
                ConvertToF = Value - 459.67
        End Select
    End Function
    ''' <summary>
    ''' Rankine is the scale that CalcLiquidPv and the freezing check work in; 20 °C gives 1.8 × 20
    ''' + 491.67 = 527.67.
    ''' </summary>
    Public Function ConvertToR(Value As Single) As Single
        Select Case FormVariables.UnitsTemperature
            Case "°F"
                ConvertToR = Value + 459.67
            Case "°C"
                ConvertToR = 1.8 * Value + 491.67
            Case "K"
                ConvertToR = 1.8 * (Value - 273.15) + 491.67
            Case "R"
                ConvertToR = Value
        End Select
    End Function

    ''' <summary>
    ''' Dividing by the row's C5 reverses the final multiply in ConvertToPSIA. The result is 0 when
    ''' the table is missing or no row matches.
    ''' </summary>
    Public Function ConvertPSIAtoSelectedUnits(Value As Single) As Single
        Dim Index As Integer
        
        If DB.PressureParameters Is Nothing Then Exit Function
        For Index = 0 To DB.PressureParameters.GetUpperBound(0)
            If FormVariables.UnitsPressure = DB.PressureParameters(Index).Units Then
                ConvertPSIAtoSelectedUnits = Value / DB.PressureParameters(Index).C5
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Inverse of ConvertDPToPSI: the psi value is multiplied by the same 27.67990459 that function
    ''' divides by, then divided by the selected unit's C3. The result is 0 when the table is
    ''' missing or no row matches.
    ''' </summary>
    Public Function ConvertPSIAtoSelectedDPUnits(Value As Single) As Single
        Dim Index As Integer
        
        If DB.DPpressureParameters Is Nothing Then Exit Function
        For Index = 0 To DB.DPpressureParameters.GetUpperBound(0)
            If FormVariables.UnitsDP = DB.DPpressureParameters(Index).Units Then
                Value = Value * 27.67990459
                ConvertPSIAtoSelectedDPUnits = Value / DB.DPpressureParameters(Index).C3
                Exit Function
            End If
        Next
    End Function

    Public Function ConvertToPSIA(Value As Single) As Single
        ' Converts Pressure to PSIA Based on User Input Units
        Dim BasePressure As Single
        Dim M As Integer
        Dim US As Integer
        Dim Index As Integer
        
        ' For gauge units the base pressure is first put into the user's unit, so the single
        ' multiply by C5 below turns the sum into an absolute value. For example, with a C5 of 1,
        ' a reading of 10 and a US base of 14.7 give 24.7.
        If FormVariables.PressureGauge Then
            BasePressure = FormVariables.BasePressure
            ' A metric base value is also divided by 6.89475728, while a US base is divided by C5
            ' alone.
            If FormVariables.BaseUnitSelection = "Metric" Then
                For M = 0 To DB.PressureParameters.GetUpperBound(0)
                    If FormVariables.UnitsPressure = DB.PressureParameters(M).Units Then
                        BasePressure = BasePressure / DB.PressureParameters(M).C5 / 6.89475728
                        Exit For
                    End If
                Next
            Else
                For US = 0 To DB.PressureParameters.GetUpperBound(0)
                    If FormVariables.UnitsPressure = DB.PressureParameters(US).Units Then
                        BasePressure = BasePressure / DB.PressureParameters(US).C5
                        Exit For
                    End If
                Next
            End If
            Value = Value + BasePressure
        End If
        ' Negative results are clamped to 0, and a unit with no row returns 0.
        For Index = 0 To DB.PressureParameters.GetUpperBound(0)
            If FormVariables.UnitsPressure = DB.PressureParameters(Index).Units Then
                ConvertToPSIA = Value * DB.PressureParameters(Index).C5
                If ConvertToPSIA < 0 Then ConvertToPSIA = 0
                Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' C3 scales a differential pressure in the selected unit to the internal scale.
    ''' ConvertInH2OToDP divides by the same factor, so the two round-trip. There is no check for a
    ''' missing table here.
    ''' </summary>
    Public Function ConvertDPtoInOfH2O(Value As Single) As Single
        Dim Index As Integer
        For Index = 0 To DB.DPpressureParameters.GetUpperBound(0)
            If FormVariables.UnitsDP = DB.DPpressureParameters(Index).Units Then
                ConvertDPtoInOfH2O = Value * DB.DPpressureParameters(Index).C3
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Applies the same C3 scaling as ConvertDPtoInOfH2O, then divides by 27.67990459;
    ''' ConvertPSIAtoSelectedDPUnits reverses both steps.
    ''' </summary>
    Public Function ConvertDPToPSI(Value As Single) As Single
        Dim Index As Integer
        For Index = 0 To DB.DPpressureParameters.GetUpperBound(0)
            If FormVariables.UnitsDP = DB.DPpressureParameters(Index).Units Then
                ConvertDPToPSI = (Value * DB.DPpressureParameters(Index).C3) / (27.67990459)
                Exit For
            End If
        Next
    End Function
    Public Function ConvertInH2OToDP(Value As Single) As Single
        Dim Index As Integer
        For Index = 0 To DB.DPpressureParameters.GetUpperBound(0)
            If FormVariables.UnitsDP = DB.DPpressureParameters(Index).Units Then
                ConvertInH2OToDP = Value / DB.DPpressureParameters(Index).C3
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Dividing by the selected density unit's C4 reverses ConvertDensityToLbmFt3, which multiplies
    ''' by it. The result is 0 when no row matches.
    ''' </summary>
    Public Function ConvertDensityToSelectedUnits(Value As Single) As Single
        Dim Index As Integer
        For Index = 0 To DB.DensityParameters.GetUpperBound(0)
            If FormVariables.UnitsDensity = DB.DensityParameters(Index).Units Then
                ConvertDensityToSelectedUnits = Value / DB.DensityParameters(Index).C4
                Exit For
            End If
        Next
    End Function
    Public Function ConvertDensityToLbmFt3(Value As Single) As Single
        Dim Index As Integer
        For Index = 0 To DB.DensityParameters.GetUpperBound(0)
            If FormVariables.UnitsDensity = DB.DensityParameters(Index).Units Then
                ConvertDensityToLbmFt3 = Value * DB.DensityParameters(Index).C4
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Uses two lookups: the first multiplies by the selected unit's C4 to reach the common scale,
    ''' and the second divides by the C4 of the row whose FileID is 3. If the selected unit has no
    ''' row, TempDensity stays 0 and so does the result.
    ''' </summary>
    Public Function ConvertDensityToKg_m3(Value As Single) As Single
        Dim Index As Integer
        Dim TempDensity As Single
        Dim Kg_m3 As Integer
        For Index = 0 To DB.DensityParameters.GetUpperBound(0)
            If FormVariables.UnitsDensity = DB.DensityParameters(Index).Units Then
                'Need to go to Lbm/Ft3
                TempDensity = Value * DB.DensityParameters(Index).C4
                Exit For
            End If
        Next
        For Kg_m3 = 0 To DB.DensityParameters.GetUpperBound(0)
            If DB.DensityParameters(Kg_m3).FileID = 3 Then
                'Then convert from lbm/ft^3 to kg/m^3
                ConvertDensityToKg_m3 = TempDensity / DB.DensityParameters(Kg_m3).C4
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Divides by the row's C1 × C2, as ConvertFlowToFt3m_Lbm does, then also multiplies by
    ''' 0.016666667, which is dividing by 60.
    ''' </summary>
    Public Function ConvertFlowToFt3s_Lbms(Value As Single) As Single
        Dim C1 As Single
        Dim C2 As Single
        Dim Index As Integer
        For Index = 0 To DB.FlowParameters.GetUpperBound(0)
            If FormVariables.UnitsFlow = DB.FlowParameters(Index).Units Then
                C1 = DB.FlowParameters(Index).C1
                C2 = DB.FlowParameters(Index).C2
                Exit For
            End If
        Next
        Return Value / (C1 * C2) * 0.016666667 'Convert to Ft3/s
    End Function
    ''' <summary>
    ''' Convert_Lbm_to_SelectedUnit reverses this division for mass units by multiplying by the same
    ''' C1 × C2.
    ''' </summary>
    Public Function ConvertFlowToFt3m_Lbm(Value As Single) As Single
        Dim C1 As Single
        Dim C2 As Single
        Dim Index As Integer
        If DB.FlowParameters Is Nothing Then Return Value / (C1 * C2)
        For Index = 0 To DB.FlowParameters.GetUpperBound(0)
            If FormVariables.UnitsFlow = DB.FlowParameters(Index).Units Then
                C1 = DB.FlowParameters(Index).C1
                C2 = DB.FlowParameters(Index).C2
                Exit For
            End If
        Next
        Return Value / (C1 * C2)
    End Function

    ''' <summary>
    ''' Mass units multiply by C1 × C2. Volume units also divide by the given density times the
    ''' density unit's C4, so DensityValue must be in the selected density unit. For example,
    ''' FlowValue 10, C1 × C2 of 2, density 5 and C4 of 1 give 10 × 2 / 5 = 4.
    ''' </summary>
    Public Function Convert_Lbm_to_SelectedUnit(FlowValue As Single, DensityValue As Single) As Single
        Dim C1 As Single
        Dim C2 As Single
        Dim Volume As Boolean
        Dim Index As Integer
        Dim C4 As Single
        If DB.FlowParameters IsNot Nothing Then
            For Index = 0 To DB.FlowParameters.GetUpperBound(0)
                If FormVariables.UnitsFlow = DB.FlowParameters(Index).Units Then
                    C1 = DB.FlowParameters(Index).C1
                    C2 = DB.FlowParameters(Index).C2
                    Volume = DB.FlowParameters(Index).Volume
                    Exit For
                End If
            Next
        End If
        If DB.DensityParameters IsNot Nothing Then
            For Index = 0 To DB.DensityParameters.GetUpperBound(0)
                ' This density unit match ignores case; the other lookups in this module compare
                ' strings exactly.
                If UCase(FormVariables.UnitsDensity) = UCase(DB.DensityParameters(Index).Units) Then
                    C4 = DB.DensityParameters(Index).C4
                    Exit For
                End If
            Next
        End If

        If Volume Then  'Convert to Selected Unit Value
            Convert_Lbm_to_SelectedUnit = (FlowValue * C1 * C2) / (DensityValue * C4)
        Else    'Convert Lbm to Selected Unit
            Convert_Lbm_to_SelectedUnit = FlowValue * (C1 * C2)
        End If
    End Function
    ''' <summary>
    ''' Water density at the form's base temperature and pressure, read from a non-saturated
    ''' clsSteam instance, multiplied by 0.06242796 and also logged to the debug list.
    ''' </summary>
    Public Function g_pwb() As Single
        Dim T As Single
        Dim P As Single
        Dim Water As New clsSteam
        ' A metric base is read as °C and its pressure is scaled by 0.001. Otherwise the base is
        ' °F converted to kelvin and the pressure is scaled by 0.006894757.
        If FormVariables.BaseUnitSelection = "Metric" Then
            T = FormVariables.BaseTemperature + 273.15 'K
            P = FormVariables.BasePressure * 0.001 'MPa
        Else
            T = (FormVariables.BaseTemperature - 32) / 1.8 + 273.15
            P = FormVariables.BasePressure * 0.006894757
        End If
        Water.Saturated = False
        Water.TemperatureK = T
        Water.PressureMPa = P
        g_pwb = (Water.Density * 0.06242796)
        Results.DebugListAdd("", m_Condition, "pwb (Density Water @ Base)", g_pwb)
    End Function
    ''' <summary>
    ''' Same calculation as g_pwb, but at the fixed point set below regardless of the form's base
    ''' settings; its debug entry carries the same label as g_pwb's.
    ''' </summary>
    Public Function g_pw60F() As Single
        Dim T As Single
        Dim P As Single
        Dim Water As New clsSteam
        T = 288.7056 '60°F to K
        P = 0.1015598 'PSIA to MPa
        Water.Saturated = False
        Water.TemperatureK = T
        Water.PressureMPa = P
        g_pw60F = (Water.Density * 0.06242796)
        Results.DebugListAdd("", m_Condition, "pwb (Density Water @ Base)", g_pw60F)
    End Function
    ''' <summary>
    ''' Reads the first liquid-table row whose Name1 is "Water"; Name2 is not checked. This must run
    ''' before MW_WATER is read. With no table or no such row, the fields keep their previous
    ''' values.
    ''' </summary>
    Public Sub GetWaterProperties()
        Dim Index As Integer
        If DB.LiquidProperties Is Nothing Then Exit Sub
        For Index = 0 To DB.LiquidProperties.GetUpperBound(0)
            If DB.LiquidProperties(Index).Name1 = "Water" Then
                m_Acentric_water = DB.LiquidProperties(Index).AcentricFactor
                m_Pc_water = DB.LiquidProperties(Index).Pc
                m_Tc_water = DB.LiquidProperties(Index).Tc
                m_Zc_water = DB.LiquidProperties(Index).Zc
                MW_WATER = DB.LiquidProperties(Index).MolWeight
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Picks a display format by magnitude: 0.5 allows up to 8 decimals, 42.123456 gives "42.1235",
    ''' 1234.567 gives "1234.57", and 12345.6 becomes a whole number via CInt. Zero and negatives
    ''' fall in the first branch and are shown in scientific notation.
    ''' </summary>
    Public Function FormatNumber(Value As Single) As String
        If Value < 0.001 Then
            FormatNumber = Format(Value, "0.#####e+00")
        ElseIf Value < 1 Then
            FormatNumber = Format(Value, "0.########")
        ElseIf Value < 100 Then
            FormatNumber = Format(Value, "0.####")
        ElseIf Value < 10000 Then
            FormatNumber = Format(Value, "0.##")
        ElseIf Value < 1000000000 Then
            FormatNumber = CInt(Value)
        Else
            FormatNumber = Format(Value, "0.####e+00")
        End If
    End Function
    ''' <summary>
    ''' Rounds a numeric string to Digits significant figures, with Digits clamped to 1 to 11. It
    ''' returns "-1" when the result strays from the input by more than ±50% for 1 digit, ±10% for
    ''' 2, or ±1% otherwise. Any runtime error returns "0", for example a non-numeric string, or a
    ''' zero input that makes the final ratio divide by zero.
    ''' </summary>
    Public Function FormatSigFig(Number As String, ByVal Digits As Short) As String
        On Error GoTo L1
        Dim Value As Decimal
        Dim InputString As String
        Dim FormattedNumber As String
        Dim Position As Integer
        Dim ZeroPosition As Integer
        Dim LeftDigits As String

        Value = Number
        InputString = CStr(Math.Abs(Value))
        If Digits < 1 Then Digits = 1
        If Digits > 11 Then Digits = 11

        ' Position is the 1-based index of the decimal separator, dot or comma, or 0 when there is
        ' none.
        Position = InStr(InputString, ".")
        If Position = 0 Then Position = InStr(InputString, ",")
        If InStr(InputString, "E") > 0 Then 'Scientific Notation
            FormattedNumber = Format(Number, "scientific")
        ElseIf Math.Abs(Value) < 1 Then
            For ZeroPosition = 1 To InputString.Length
                LeftDigits = Mid(InputString, ZeroPosition, 1)
                If LeftDigits <> "0" And LeftDigits <> "." And LeftDigits <> "," Then Exit For
            Next
            Value = Math.Round(Value, Digits + ZeroPosition - Position - 1)
            FormattedNumber = Value.ToString
        ElseIf Position > 0 And Position <= Digits Then
            Value = Math.Round(Value, Digits - Position + 1)
            FormattedNumber = Value.ToString
        Else
            FormattedNumber = CLng(Number)
        End If
        ' Results longer than 11 characters are redisplayed in scientific notation with Digits − 1
        ' decimals, capped at 5.
        If FormattedNumber.Length > 11 Then
            Value = FormattedNumber
            Select Case Digits
                Case 0
                    FormattedNumber = Format(Value, "0e+00")
                Case 1
                    FormattedNumber = Format(Value, "0e+00")
                Case 2
                    FormattedNumber = Format(Value, "0.0e+00")
                Case 3
                    FormattedNumber = Format(Value, "0.00e+00")
                Case 4
                    FormattedNumber = Format(Value, "0.000e+00")
                Case 5
                    FormattedNumber = Format(Value, "0.0000e+00")
                Case Else
                    FormattedNumber = Format(Value, "0.00000e+00")
            End Select
        End If
        ' In the 2-digit example, 0.0046 / 0.004567 ≈ 1.007 lies within 0.9 to 1.1, so "0.0046" is
        ' returned.
        Value = FormattedNumber
        Value = Value / CDec(Number)
        Select Case Digits
            Case 1
                If Value > 1.5 Or Value < 0.5 Then Return "-1"
            Case 2
                If Value > 1.1 Or Value < 0.9 Then Return "-1"
            Case Else
                If Value > 1.01 Or Value < 0.99 Then Return "-1"
        End Select
        Return FormattedNumber
L1:
        Return "0"
    End Function
#End Region

#Region "Error Checking"
    ''' <summary>
    ''' Computes exp(A + B/T + C·ln T + D·T^E) with T in Rankine and constants from the row matching
    ''' both fluid type and name. With no matching row all constants stay 0, so the result is exp(0)
    ''' = 1. With no table it returns 0.
    ''' </summary>
    Public Function CalcLiquidPv(FlowingCondition As Condition) As Single
        'Vapor Pressure
        Dim AConstant As Single
        Dim BConstant As Single
        Dim CConstant As Single
        Dim DConstant As Single
        Dim EConstant As Single
        Dim Pv As Single
        Dim FlowingTemperature As Single
        Dim Index As Integer
        'Set Flowing Temperature to R
        Select Case FlowingCondition
            Case Condition.Min
                FlowingTemperature = ConvertToR(FormVariables.TemperatureMin)
            Case Condition.Norm
                FlowingTemperature = ConvertToR(FormVariables.TemperatureNorm)
            Case Condition.Max
                FlowingTemperature = ConvertToR(FormVariables.TemperatureMax)
            Case Condition.Base
                ' The base temperature is read as °C for a metric base and °F otherwise, whatever
                ' temperature unit the form has selected.
                If FormVariables.BaseUnitSelection = "Metric" Then      'Metric
                    FlowingTemperature = 1.8 * FormVariables.BaseTemperature + 491.67 'Convert °C to R
                Else
                    FlowingTemperature = FormVariables.BaseTemperature + 459.67 'Convert °F to R
                End If
        End Select
        If DB.LiquidProperties Is Nothing Then Exit Function
        'Find Constants A to E
        For Index = 0 To DB.LiquidProperties.GetUpperBound(0)
            If FormVariables.FluidType = DB.LiquidProperties(Index).Name1 And FormVariables.FluidName = DB.LiquidProperties(Index).Name2 Then
                AConstant = DB.LiquidProperties(Index).Pv_A
                BConstant = DB.LiquidProperties(Index).Pv_B
                CConstant = DB.LiquidProperties(Index).Pv_C
                DConstant = DB.LiquidProperties(Index).Pv_D
                EConstant = DB.LiquidProperties(Index).Pv_E
                Exit For
            End If
        Next
        'Calculate Vapor Pressure
        Pv = Math.Exp(AConstant + BConstant / (FlowingTemperature) + CConstant * Math.Log(FlowingTemperature, Math.E) + DConstant * (FlowingTemperature) ^ EConstant)
        Return Pv
    End Function
    ''' <summary>
    ''' Sets cavitation (Error50) and freezing (Error51) flags on the Results entry for Min, Norm or
    ''' Max, and returns True when either is set. Flags are only set here, never cleared. For Base,
    ''' the vapor pressure is computed and logged but no flag is set.
    ''' </summary>
    Public Function CheckForError50_51(FlowCondition As Condition) As Boolean
        'Error 50: Cavitation
        'Error 51: Freezing
        Dim Tmelt As Single
        Dim Index As Integer
        CheckForError50_51 = False
        Dim Pv As Single = CalcLiquidPv(FlowCondition)
        Results.DebugListAdd("", FlowCondition, "Pv", Pv)
        'Cavitation
        If FormVariables.CustomFluidProperties = False Then
            If FormVariables.FluidMedium = "Liquid" Then
                Select Case FlowCondition
                    Case Condition.Min
                        If ConvertToPSIA(FormVariables.PressureMin) < Pv Then
                            Results.Item(Condition.Min).Error50 = True
                            CheckForError50_51 = True
                        End If
                    Case Condition.Norm
                        If ConvertToPSIA(FormVariables.PressureNorm) < Pv Then
                            Results.Item(Condition.Norm).Error50 = True
                            CheckForError50_51 = True
                        End If
                    Case Condition.Max
                        If ConvertToPSIA(FormVariables.PressureMax) < Pv Then
                            Results.Item(Condition.Max).Error50 = True
                            CheckForError50_51 = True
                        End If
                End Select
            End If
        End If
        'Freezing
        If DB.LiquidProperties Is Nothing Then Exit Function
        ' Looks up the melting temperature from the same fluid-type and name row and compares it
        ' with the flowing temperature in Rankine. Without a matching row Tmelt stays 0, and no
        ' Rankine temperature at or above absolute zero falls below it.
        For Index = 0 To DB.LiquidProperties.GetUpperBound(0)
            If FormVariables.FluidType = DB.LiquidProperties(Index).Name1 And FormVariables.FluidName = DB.LiquidProperties(Index).Name2 Then
                Tmelt = DB.LiquidProperties(Index).Tmelt
                Exit For
            End If
        Next
        Select Case FlowCondition
            Case Condition.Min
                If ConvertToR(FormVariables.TemperatureMin) < Tmelt Then
                    Results.Item(Condition.Min).Error51 = True
                    CheckForError50_51 = True
                End If
            Case Condition.Norm
                If ConvertToR(FormVariables.TemperatureNorm) < Tmelt Then
                    Results.Item(Condition.Norm).Error51 = True
                    CheckForError50_51 = True
                End If
            Case Condition.Max
                If ConvertToR(FormVariables.TemperatureMax) < Tmelt Then
                    Results.Item(Condition.Max).Error51 = True
                    CheckForError50_51 = True
                End If
        End Select
    End Function
#End Region
End Module
