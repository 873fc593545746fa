' Computes Tr for one condition as absolute temperature divided by a critical temperature Tc,
' which is looked up in the gas or liquid property table. The result is cached in Results so later
' instances for the same condition reuse it. The constructor, guarded by Condition.None and the
' shared call counter, runs Calculate_Tr only while the cached value is 0; the Tr property only
' reads the cache.
Imports Coriolis.modPublic

Public Class LE_Calc_Tr

#Region "Properties & Variables"

    Private m_Tr As Single
    Private m_Condition As Condition

    Public ReadOnly Property Tr As Single
        Get
            ' After the counter passes CallTotalLimit, Exit Property makes the getter return 0.
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then
                Exit Property
            End If
            Results.DebugAddEqOrder("Tr PROPERTY")

            Return Results.Item(m_Condition).Tr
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
        Results.DebugAddEqOrder("Tr New" & vbTab & CStr(m_Condition))

        ' A cached 0 compares equal to Nothing, so it is treated as missing and recomputed.
        If Results.Item(m_Condition).Tr = Nothing Then
            Calculate_Tr()
            Results.Item(m_Condition).Tr = m_Tr
        End If

    End Sub

    Private Sub Calculate_Tr()
        'Set all dependency variables to ensure that the same happens regardless of where they are read from the settingsEx page
        ' or Settings page.
        Dim Tf As Single
        Dim Tc As Single

        Select Case m_Condition
            Case Condition.Min : Tf = ConvertToR(FormVariables.TemperatureMin)
            Case Condition.Norm : Tf = ConvertToR(FormVariables.TemperatureNorm)
            Case Condition.Max : Tf = ConvertToR(FormVariables.TemperatureMax)
            ' Base is converted here rather than through ConvertToR: metric 15 gives 518.67,
            ' imperial 60 gives 519.67.
            Case Condition.Base
                If FormVariables.BaseUnitSelection = "Metric" Then
                    Tf = 1.8 * FormVariables.BaseTemperature + 491.67
                Else
                    Tf = FormVariables.BaseTemperature + 459.67
                End If
        End Select

        ' Any medium other than Gas or Liquid leaves Tc at 0.
        Select Case FormVariables.FluidMedium
            Case "Gas" : Tc = GasTc()
            Case "Liquid" : Tc = LiquidTc()
        End Select

        ' E.g. Tf=518.67 and Tc=343 give about 1.512; a Tc of 0 yields Infinity under Single
        ' arithmetic instead of raising an error.
        m_Tr = Tf / Tc

        Results.DebugListAdd("14.1.1", m_Condition, "Tr", m_Tr)
    End Sub

    Private Function GasTc() As Single
        'Collect Tc
        If Not DB.GasProperties Is Nothing Then
            For i = 0 To DB.GasProperties.GetUpperBound(0)
                ' With custom properties, the first row whose Name1 matches FluidType wins
                ' regardless of Name2; otherwise both names must match. With no match or no table,
                ' the function ends and returns 0.
                If FormVariables.FluidType = DB.GasProperties(i).Name1 Then 'to sort between
                    If FormVariables.CustomFluidProperties Then
                        Return DB.GasProperties(i).Tc
                    ElseIf FormVariables.FluidName = DB.GasProperties(i).Name2 Then 'to find precise gas fluid
                        Return DB.GasProperties(i).Tc
                    End If
                End If
            Next i
        End If
    End Function

    Private Function LiquidTc() As Single
        'Collect Tc
        If Not DB.LiquidProperties Is Nothing Then
            For i = 0 To DB.LiquidProperties.GetUpperBound(0)
                ' Uses the same matching rule as GasTc, applied to the liquid table.
                If FormVariables.FluidType = DB.LiquidProperties(i).Name1 Then
                    If FormVariables.CustomFluidProperties Then
                        Return DB.LiquidProperties(i).Tc
                    ElseIf FormVariables.FluidName = DB.LiquidProperties(i).Name2 Then
                        Return DB.LiquidProperties(i).Tc
                    End If
                End If
            Next i
        End If

    End Function

#End Region

End Class
