''' <summary>
''' Computes the density factor for one flowing condition, which is the square root or inverse
''' square root of a specific gravity, molecular weight or density. The expression is picked by the
''' equation number from FindEquation and by whether custom fluid properties were entered. Custom
''' input reads per-condition density or SPG straight from the form, converting to lbm/ft³ only
''' where it uses a calculated density. Otherwise SG or density comes from the sibling calculators.
''' The value is cached per condition in Results and computed by the constructor only while the
''' cached value is zero.
''' </summary>
Public Class LE_Calc_DensityFactor

    Private m_DensityFactor As Single
    Private m_Condition As Condition

    Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition

        If m_Condition = Condition.None Then Exit Sub

        ' Past the shared call limit the constructor leaves the cache untouched and the property
        ' returns 0.
        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("Density Factor New" & vbTab & CStr(m_Condition))

        If Results(m_Condition).DensityFactor = Nothing Then
            Calculate_DensityFactor()
            Results(m_Condition).DensityFactor = m_DensityFactor
        End If
    End Sub

    Public ReadOnly Property DensityFactor As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("Density Factor PROPERTY")
            Return Results(m_Condition).DensityFactor
        End Get
    End Property

    Private Sub Calculate_DensityFactor()
        Dim EquationNumber As Integer = FindEquation()
        Dim Density As Single
        Dim SPG As Single

        If FormVariables.CustomFluidProperties Then
            Select Case FormVariables.CustomFluidDataInputType
                Case "DENSITY"
                    ' Only Min, Norm and Max have form fields; any other condition leaves Density
                    ' at 0.
                    Select Case m_Condition
                        Case Condition.Min : Density = FormVariables.DensityMin
                        Case Condition.Norm : Density = FormVariables.DensityNorm
                        Case Condition.Max : Density = FormVariables.DensityMax
                    End Select

                    Select Case EquationNumber
                        Case 1  ' Gas
                            Select Case m_Condition
                                Case Condition.Min : SPG = FormVariables.SpgMin
                                Case Condition.Norm : SPG = FormVariables.SpgNorm
                                Case Condition.Max : SPG = FormVariables.SpgMax
                            End Select

                            ' Example: SPG = 0.64 gives (1/0.64)^0.5 = 1.25.
                            m_DensityFactor = (1 / SPG) ^ 0.5

                        Case 4, 5, 6 ' Liquid
                            ' Example: density 62.4 gives 1/√62.4 ≈ 0.1266, while a steam density
                            ' of 4 in the next case gives √4 = 2.
                            m_DensityFactor = (1 / Density) ^ 0.5

                        Case 2, 3  ' Steam
                            m_DensityFactor = (Density) ^ 0.5
                    End Select

                Case "SG"
                    ' Equation numbers outside 1 to 6 match no case here, leaving the factor at 0,
                    ' which the cache reads as not yet calculated.
                    Select Case EquationNumber

                        Case 1, 2  ' Gas and steam except other gages
                            Select Case m_Condition
                                Case Condition.Min : SPG = FormVariables.SpgMin
                                Case Condition.Norm : SPG = FormVariables.SpgNorm
                                Case Condition.Max : SPG = FormVariables.SpgMax
                            End Select

                            If EquationNumber = 1 Then
                                m_DensityFactor = (1 / SPG) ^ 0.5
                            ElseIf EquationNumber = 2 Then
                                m_DensityFactor = (SPG) ^ 0.5
                            End If

                        Case 3, 4, 5, 6   ' Gas except base SPG and MW, and Steam units 
                            Dim OBJ_LE_Calc_SG = New LE_Calc_SG(Condition.Base)
                            Dim m_SPG As Single = OBJ_LE_Calc_SG.SG
                            Dim m_Density As Single
                            Dim m_DensityUnits As Single

                            ' Equations 4 and 6 use the base SPG from the form, not a
                            ' per-condition value.
                            If EquationNumber = 4 Or EquationNumber = 6 Then
                                m_DensityFactor = (1 / FormVariables.BaseSPG) ^ 0.5
                            ElseIf EquationNumber = 5 Then
                                Dim OBJ_LE_Calc_Density = New LE_Calc_Density(m_Condition)
                                m_Density = OBJ_LE_Calc_Density.Density
                                ' Calculated density is converted to lbm/ft³ before the root,
                                ' unlike the DENSITY input branch, which uses the form's densities
                                ' as entered.
                                m_DensityUnits = ConvertDensityToLbmFt3(m_Density)

                                m_DensityFactor = (1 / m_DensityUnits) ^ 0.5
                            ElseIf EquationNumber = 3 Then
                                Dim OBJ_LE_Calc_Density = New LE_Calc_Density(m_Condition)
                                m_Density = OBJ_LE_Calc_Density.Density
                                m_DensityUnits = ConvertDensityToLbmFt3(m_Density)

                                m_DensityFactor = m_DensityUnits ^ 0.5
                            End If

                    End Select

                Case "MW"
                    ' Only equations 3, 4 and 5 are handled for MW input; equation 4 takes the
                    ' inverse root of the molecular weight itself.
                    Select Case EquationNumber
                        Case 3
                            Dim OBJ_LE_Calc_Density = New LE_Calc_Density(m_Condition)
                            Dim m_Density = OBJ_LE_Calc_Density.Density
                            Dim m_DensityUnits = ConvertDensityToLbmFt3(m_Density)

                            m_DensityFactor = (m_DensityUnits) ^ 0.5
                        Case 4  ' Gas
                            m_DensityFactor = (1 / FormVariables.MW) ^ 0.5
                        Case 5  ' Steam
                            Dim OBJ_LE_Calc_Density = New LE_Calc_Density(m_Condition)
                            Dim m_Density = OBJ_LE_Calc_Density.Density
                            Dim m_DensityUnits = ConvertDensityToLbmFt3(m_Density)

                            m_DensityFactor = (1 / m_DensityUnits) ^ 0.5
                    End Select
            End Select

        Else ' Not Custom Fluid Properties
            ' Without custom properties, equations 1 and 4 take the inverse root of SG, 2 and 3
            ' the root of density, and 5 the inverse root of density, all without unit conversion.
            Select Case EquationNumber
                Case 1  ' Gas
                    Dim OBJ_LE_Calc_SG = New LE_Calc_SG(m_Condition)
                    SPG = OBJ_LE_Calc_SG.SG
                    m_DensityFactor = (1 / SPG) ^ 0.5

                Case 2  ' Steam
                    Dim OBJ_LE_Calc_Density = New LE_Calc_Density(m_Condition)
                    Density = OBJ_LE_Calc_Density.Density
                    m_DensityFactor = (Density) ^ 0.5

                Case 3 ' Other Gages
                    Dim OBJ_LE_Calc_SG = New LE_Calc_SG(Condition.Base)
                    Dim OBJ_LE_Calc_Density = New LE_Calc_Density(m_Condition)
                    Density = OBJ_LE_Calc_Density.Density
                    m_DensityFactor = Density ^ 0.5

                Case 4 ' Liquid
                    Dim OBJ_LE_Calc_SG = New LE_Calc_SG(m_Condition)
                    SPG = OBJ_LE_Calc_SG.SG
                    m_DensityFactor = (1 / SPG) ^ 0.5

                Case 5 ' Water
                    Dim OBJ_LE_Calc_SG = New LE_Calc_SG(Condition.Base)
                    Dim OBJ_LE_Calc_Density = New LE_Calc_Density(m_Condition)
                    Density = OBJ_LE_Calc_Density.Density
                    m_DensityFactor = (1 / Density) ^ 0.5

            End Select
        End If

        ' Logged for every branch, including those that left the factor at 0.
        Results.DebugListAdd("---", m_Condition, "Density Factor", m_DensityFactor)
    End Sub

End Class
