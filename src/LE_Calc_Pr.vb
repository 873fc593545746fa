''' <summary>
''' Computes the reduced pressure for one condition: the flowing pressure in psia divided by the
''' critical pressure from the gas or liquid property table. The result is cached in
''' Results(condition).Pr, where 0 means not yet computed. The constructor calculates it once per
''' condition, and the Pr property reads the cache back, returning 0 once the shared call counter
''' passes its limit. Custom fluids take the first table row whose type name matches, while standard
''' fluids must also match the fluid name.
''' </summary>
Public Class LE_Calc_Pr
    Private m_Pr As Single
    Private m_Condition As modPublic.Condition

    Public Sub New(ByVal FlowingCondition As modPublic.Condition)
        m_Condition = FlowingCondition

        If m_Condition = modPublic.Condition.None = True Then Exit Sub
        With modPublic.Results
            .CallTotal += 1
            If .CallTotal > .CallTotalLimit Then
                Exit Sub
            Else
                .DebugAddEqOrder("Pr New" & vbTab & CInt(m_Condition))
            End If
        End With

        ' Later instances for the same condition, such as the one LiquidDensity builds, reuse the
        ' first stored result.
        If modPublic.Results(m_Condition).Pr = 0.0 Then
            Calculate_Pr()
            modPublic.Results(m_Condition).Pr = m_Pr
        End If
    End Sub

    Public ReadOnly Property Pr() As Single
        Get
            With modPublic.Results
                .CallTotal += 1
                If .CallTotal <= .CallTotalLimit Then
                    .DebugAddEqOrder("Pr PROPERTY")
                    Return modPublic.Results(m_Condition).Pr
                Else
                    Exit Property
                End If
            End With
        End Get
    End Property

    Private Sub Calculate_Pr()
        Dim Pc As Single
        Dim P As Single

        Select Case m_Condition
            Case modPublic.Condition.Min
                P = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMin)
            Case modPublic.Condition.Norm
                P = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureNorm)
            Case modPublic.Condition.Max
                P = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMax)
            Case modPublic.Condition.Base
                If modPublic.FormVariables.BaseUnitSelection = "Metric" = True Then
                    P = CSng(modPublic.FormVariables.BasePressure * 0.1450377)
                Else
                    P = modPublic.FormVariables.BasePressure
                End If
        End Select

        Select Case modPublic.FormVariables.FluidMedium
            Case "Gas"
                Pc = GasPc()
            Case "Liquid"
                Pc = LiquidPc()
        End Select

        ' For example, 250 psia against a Pc of 500 psia gives Pr = 0.5. Pc stays 0 for a Steam
        ' medium or a missing row, and the Single division then gives infinity or NaN rather than
        ' raising an error.
        m_Pr = P / Pc
        modPublic.Results.DebugListAdd("14.1.1", m_Condition, "Pr", m_Pr)
    End Sub

    Private Function GasPc() As Single
        Dim Pc As Single

        If DB.GasProperties Is Nothing = False Then
            For i As Integer = 0 To DB.GasProperties.GetUpperBound(0)
                ' With custom properties, the first row matching the fluid type alone is used and
                ' the fluid name is ignored.
                If modPublic.FormVariables.FluidType = DB.GasProperties(i).Name1 = True Then
                    If modPublic.FormVariables.CustomFluidProperties = True Then
                        Pc = DB.GasProperties(i).Pc
                        Exit For
                    ElseIf modPublic.FormVariables.FluidName = DB.GasProperties(i).Name2 = True Then
                        Pc = DB.GasProperties(i).Pc
                        Exit For
                    End If
                End If
            Next i
        End If
        Return Pc
    End Function

    Private Function LiquidPc() As Single
        Dim Pc As Single

        If DB.LiquidProperties Is Nothing = False Then
            For i As Integer = 0 To DB.LiquidProperties.GetUpperBound(0)
                If modPublic.FormVariables.FluidType = DB.LiquidProperties(i).Name1 = True Then
                    If modPublic.FormVariables.CustomFluidProperties = True Then
                        Pc = DB.LiquidProperties(i).Pc
                        Exit For
                    ElseIf modPublic.FormVariables.FluidName = DB.LiquidProperties(i).Name2 = True Then
                        Pc = DB.LiquidProperties(i).Pc
                        Exit For
                    End If
                End If
            Next i
        End If
        Return Pc
    End Function

End Class
