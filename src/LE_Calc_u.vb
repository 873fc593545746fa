Imports Coriolis.modPublic

''' <summary>
''' Viscosity for one condition; the property returns the cached Results value, not m_u.
''' </summary>
Public Class LE_Calc_u

#Region "Properties & Variables"

    Private m_u As Single 'API 520 : p74 (Section 3: Eq#3: vb =  opVisFormula*1000 * 6.78085)
    Private m_Condition As Condition

    Public ReadOnly Property u As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then
                Exit Property
            End If
            Results.DebugAddEqOrder("u PROPERTY")

            Return Results.Item(m_Condition).Viscosity
        End Get

    End Property

#End Region

#Region "Calculate Methods"

    Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition

        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then
            Exit Sub
        End If
        Results.DebugAddEqOrder("u New" & vbTab & CStr(m_Condition))

        If Results.Item(m_Condition).Viscosity = Nothing Then
            Calculate_u()
            Results.Item(m_Condition).Viscosity = m_u
        End If
        Calculate_u()

    End Sub

    Private Sub Calculate_u()

        ' Custom viscosities are used as entered: the unit division at the end is skipped, and
        ' Condition.Base gets 0.
        If FormVariables.CustomFluidProperties Then

            'Collect value
            Select Case m_Condition
                Case Condition.Min : m_u = FormVariables.ViscosityMin
                Case Condition.Norm : m_u = FormVariables.ViscosityNorm
                Case Condition.Max : m_u = FormVariables.ViscosityMax
            End Select

            Select Case FormVariables.FluidMedium
                Case "Gas" 'Do Nothing
                Case "Liquid"
                    'Do Nothing
            End Select

        Else

            'Set all dependency variables to ensure that the same happens regardless of where they are read from the settingsEx page.
            Dim A As Single : Dim B As Single : Dim C As Single : Dim D As Single
            Dim Tf As Single
            Dim Pf As Single
            ' Condition.Base has no case, so Tf stays 0 for it.
            Select Case m_Condition
                Case Condition.Min : Tf = ConvertToR(FormVariables.TemperatureMin)
                Case Condition.Norm : Tf = ConvertToR(FormVariables.TemperatureNorm)
                Case Condition.Max : Tf = ConvertToR(FormVariables.TemperatureMax)
            End Select

            'Collect Viscosity Parameters 
            Dim i As Integer

            Select Case FormVariables.FluidMedium
                Case "Gas"

                    'Collect Ai, Bi, Ci
                    If Not DB.GasProperties Is Nothing Then
                        ' The first row matching type and name supplies the coefficients. With no
                        ' match all stay 0, so gas viscosity is 0. The gas formula is quadratic in
                        ' Tf (°R).
                        For i = 0 To DB.GasProperties.GetUpperBound(0)
                            If FormVariables.FluidType = DB.GasProperties(i).Name1 And _
                               FormVariables.FluidName = DB.GasProperties(i).Name2 Then
                                A = DB.GasProperties(i).Gas_A
                                B = DB.GasProperties(i).Gas_B
                                C = DB.GasProperties(i).Gas_C
                                Exit For
                            End If
                        Next i
                    End If

                    'Calculate Gas Viscosity
                    m_u = A + B * Tf + C * Tf ^ 2
                    Results.DebugListAdd("7.1.2", m_Condition, "Gas Viscosity", m_u)

                Case "Liquid"

                    'Collect Ai, Bi, Ci, Di
                    If Not DB.LiquidProperties Is Nothing Then
                        For i = 0 To DB.LiquidProperties.GetUpperBound(0)
                            If FormVariables.FluidType = DB.LiquidProperties(i).Name1 And _
                               FormVariables.FluidName = DB.LiquidProperties(i).Name2 Then
                                A = DB.LiquidProperties(i).Liq_A
                                B = DB.LiquidProperties(i).Liq_B
                                C = DB.LiquidProperties(i).Liq_C
                                D = DB.LiquidProperties(i).Liq_D
                                Exit For
                            End If
                        Next i
                    End If

                    'Calculate Liquid Viscosity
                    m_u = A + B / Tf + C * Tf + D * Tf ^ 2 '# IN EXCEL = EXP(N30*(((-1+(1*N33))^(O30))+P30)/N33+2*Q30*N33)
                    ' The liquid sum is the base-10 log of viscosity, so a sum of 0.3 gives 10^0.3
                    ' ≈ 2.0. With no database match the sum is 0 and viscosity becomes 1, not 0.
                    m_u = 10 ^ m_u
                    Results.DebugListAdd("7.1.1", m_Condition, "Liquid Viscosity", m_u)

                Case "Steam"

                    Dim mySteam As New clsSteam

                    'Select as per condition
                    Select Case m_Condition
                        Case Condition.Min
                            ' Steam reuses Tf in kelvin, replacing the Rankine value set above.
                            Tf = ConvertToK(FormVariables.TemperatureMin)
                            Pf = ConvertToPSIA(FormVariables.PressureMin)
                        Case Condition.Norm
                            Tf = ConvertToK(FormVariables.TemperatureNorm)
                            Pf = ConvertToPSIA(FormVariables.PressureNorm)
                        Case Condition.Max
                            Tf = ConvertToK(FormVariables.TemperatureMax)
                            Pf = ConvertToPSIA(FormVariables.PressureMax)

                    End Select

                    ' psi to MPa: 100 psia × 0.006894757 ≈ 0.689 MPa.
                    Pf = Pf * 0.006894757

                    If FormVariables.FluidType = "Saturated Steam" Then

                        mySteam.Saturated = True

                        'Saturated Steam:
                        'If the user input is Pressure, set the pressure;
                        'if it is Temperature, set the temperature.
                        If FormVariables.FluidName = "Temperature" Then 'If Variables = Temperature ======> Use Temperature
                            ' Saturated steam sets only one state variable; a FluidName other than
                            ' Temperature or Pressure sets neither.
                            mySteam.TemperatureK = Tf    'Pressure will be calculated.

                        ElseIf FormVariables.FluidName = "Pressure" Then 'If Variables = Pressure ============> Use Pressure
                            mySteam.PressureMPa = Pf    'Temperature will be calculated
                        End If
                    Else

                        mySteam.Saturated = False
                        'Superheated Steam/specific:
                        'since both are user input =set both variables
                        mySteam.PressureMPa = Pf
                        mySteam.TemperatureK = Tf

                    End If

                    'Calculate Viscosity
                    m_u = mySteam.Viscosity
                    m_u *= 1000 'Convert to general formula measurement.

            End Select

            ' The first row whose Units equals the selected viscosity unit divides m_u by its C7;
            ' with no matching row m_u stays in formula units.
            If Not DB.ViscosityParameters Is Nothing Then
                For i = 0 To DB.ViscosityParameters.GetUpperBound(0)
                    If FormVariables.UnitsViscosity = DB.ViscosityParameters(i).Units Then
                        m_u /= DB.ViscosityParameters(i).C7 'The user input value can be used directly in the equations; no conversion from FPS to CP is needed.
                        Exit For
                    End If
                Next i
            End If
        End If

    End Sub

#End Region

End Class
