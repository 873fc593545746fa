''' <summary>
''' Isentropic exponent k per condition, cached in Results(condition).k. A custom fluid takes the
''' user's specific heat ratio; otherwise k = Cp / Cv = Cp / (Cp - R) for the ideal gas, with Cp/R
''' from the database row's constants at the flowing temperature (°R). Steam uses the Water row.
''' </summary>
Public Class LE_Calc_k_IsentropicExp

    Private m_k As Single
    Private m_Condition As Condition

    Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition

        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("k New" & vbTab & CStr(m_Condition))

        If Results(m_Condition).k = Nothing Then
            Calculate_k()
            Results(m_Condition).k = m_k
        End If
    End Sub

    Public ReadOnly Property k As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("k PROPERTY")
            Return Results(m_Condition).k
        End Get
    End Property

    Private Sub Calculate_k()
        If FormVariables.CustomFluidProperties Then
            m_k = FormVariables.SpecificHeatRatio
            Results.DebugListAdd("", m_Condition, "k (Custom Input)", m_k)
            Exit Sub
        End If

        Dim T As Single
        Select Case m_Condition
            Case Condition.Min : T = ConvertToR(FormVariables.TemperatureMin)
            Case Condition.Norm : T = ConvertToR(FormVariables.TemperatureNorm)
            Case Condition.Max : T = ConvertToR(FormVariables.TemperatureMax)
            Case Condition.Base
                If FormVariables.BaseUnitSelection = "Metric" Then
                    T = 1.8 * FormVariables.BaseTemperature + 491.67
                Else
                    T = FormVariables.BaseTemperature + 459.67
                End If
        End Select

        ' With no matching row the constants stay 0, Cp/R is 0 and k comes out 0.
        Dim A, B, C, D, E As Single
        Dim Rows() As clsLiquidProperty = DB.LiquidProperties
        If FormVariables.FluidMedium = "Gas" Then
            If DB.GasProperties IsNot Nothing Then
                For Each g As clsGasProperty In DB.GasProperties
                    If FormVariables.FluidType = g.Name1 And FormVariables.FluidName = g.Name2 Then
                        A = g.Cp_A : B = g.Cp_B : C = g.Cp_C : D = g.Cp_D : E = g.Cp_E
                        Exit For
                    End If
                Next
            End If
        ElseIf Rows IsNot Nothing Then
            For Each l As clsLiquidProperty In Rows
                If (FormVariables.FluidMedium = "Steam" And l.Name1 = "Water") Or _
                   (FormVariables.FluidType = l.Name1 And FormVariables.FluidName = l.Name2) Then
                    A = l.Cp_A : B = l.Cp_B : C = l.Cp_C : D = l.Cp_D : E = l.Cp_E
                    Exit For
                End If
            Next
        End If

        ' Ideal gas: Cv = Cp - R, so k = (Cp/R) / (Cp/R - 1). Air at 527.67 °R: Cp/R = 3.498, k = 1.400.
        Dim CpR As Single = A + B * T + C * T ^ 2 + D * T ^ 3 + E * T ^ 4
        m_k = CpR / (CpR - 1)
        Results.DebugListAdd("", m_Condition, "Cp/R (ideal gas)", CpR)
        Results.DebugListAdd("", m_Condition, "k", m_k)
    End Sub

End Class
