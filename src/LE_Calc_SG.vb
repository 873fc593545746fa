Imports Coriolis.modPublic

''' <summary>
''' Computes SG for one condition and caches it in Results.Condition; a result of 0 counts as not
''' cached and is recalculated on the next construction.
''' </summary>
Public Class LE_Calc_SG

#Region "Properties & Variables"

    Private m_Condition As Condition
    Private m_SG As Single

    Public ReadOnly Property SG As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then
                Exit Property
            End If
            Results.DebugAddEqOrder("SG PROPERTY")

            Return Results.Item(m_Condition).SG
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
        Results.DebugAddEqOrder("SG New" & vbTab & CStr(m_Condition))

        If Results.Item(m_Condition).SG = Nothing Then
            Calculate_SG()
            Results.Item(m_Condition).SG = m_SG
        End If

    End Sub

    ''' <summary>
    ''' Liquefied Gas is tested before FluidMedium, so it always takes SG from the database
    ''' molecular weight, whatever the medium.
    ''' </summary>
    Private Sub Calculate_SG()
        'This is the contraption to calculate the SG
        If FormVariables.FluidType = "Liquefied Gas" Then
            GasSGforLiquefiedGas()

        Else

            ' Steam goes through the gas route; any other medium leaves m_SG at 0.
            Select Case FormVariables.FluidMedium
                Case "Gas"
                    GasSG()
                Case "Liquid"
                    LiquidSG()
                Case "Steam"
                    GasSG()
            End Select

        End If
    End Sub

    Private Sub GasSG()

        If FormVariables.CustomFluidProperties = False Or FormVariables.CustomFluidDataInputType = "MW" Then 'If the user didn't enter a custom SG; 'Or the user is using MW as their custom fluid data input type
            'This is used in the instance the user is basing thier custom density from the entered molecular weight (i.e. they did NOT directly enter a mass-base SG or density which can be found).

            Dim MGas As New LE_Calc_Mgas : Dim MGas1 As Single = MGas.Mgas

            ' SG is the gas molecular weight over the air constant, both on the same molar basis.
            m_SG = MGas1 / StringConst.constMair

            Results.DebugListAdd("6.4.2.1", m_Condition, "Gas SGs (Non-Custom / MW Input)", m_SG)

        Else

            ' m_SG stays 0 here. The constructor only reaches this path when the cached SG is 0,
            ' so 0 is written back.
            If FormVariables.CustomFluidDataInputType = "DENSITY" Then
                'In this area, we DON'T need to calculate the Gas SG because we already have the SG, assigned in the SettingsEx
                'NOTE:
                    '-> This density is the standard/normal density of a gas (i.e. at standard conditions and atmospheric).

            ElseIf FormVariables.CustomFluidDataInputType = "SG" Then
                m_SG = FormVariables.BaseSPG

            End If
        End If

    End Sub

    Private Sub GasSGforLiquefiedGas()

        Dim MolWeight As Single

        If FormVariables.CustomFluidProperties = False Or FormVariables.CustomFluidDataInputType = "MW" Then 'If the user didn't enter a custom SG; 'Or the user is using MW as their custom fluid data input type
            'This is used in the instance the user is basing thier custom density from the entered molecular weight (i.e. they did NOT directly enter a mass-base SG or density which can be found).          

            For i = 0 To DB.LiquidProperties.GetUpperBound(0)
                ' The first row matching both Name1 and Name2 wins; with no match MolWeight stays
                ' 0 and so does SG.
                If FormVariables.FluidType = DB.LiquidProperties(i).Name1 And _
                   FormVariables.FluidName = DB.LiquidProperties(i).Name2 Then

                    MolWeight = DB.LiquidProperties(i).MolWeight
                    Exit For
                End If
            Next i

            m_SG = MolWeight / StringConst.constMair

            Results.DebugListAdd("6.4.2.1", m_Condition, "Gas SGs (Non-Custom / MW Input)", m_SG)

        Else

            If FormVariables.CustomFluidDataInputType = "DENSITY" Then
                'In this area, we DON'T need to calculate the Gas SG because we already have the SG, assigned in the SettingsEx
                'NOTE:
                    '-> This density is the standard/normal density of a gas (i.e. at standard conditions and atmospheric).

            ElseIf FormVariables.CustomFluidDataInputType = "SG" Then
                m_SG = FormVariables.BaseSPG

            End If
        End If

    End Sub

    Private Sub LiquidSG()

        'Check for errors if user selected Will-Rough and 'Saturated Liquid'.
        If CheckForError50_51(m_Condition) = True Then
            ' Nothing on a Single is 0, so after an error the cached SG stays 0 and is retried on
            ' the next construction.
            m_SG = Nothing
            Exit Sub
        End If

        If FormVariables.CustomFluidProperties = False Or FormVariables.CustomFluidDataInputType = "DENSITY" Then 'If the user didn't enter a custom SG; 'Or the user is using Density as their custom fluid data input type

            Dim LRhoF As New LE_Calc_Density(m_Condition) : Dim DsLe As Single = LRhoF.Density
            ' The water reference at 60 °F is converted to the selected density units, so the
            ' ratio below is dimensionless.
            Dim LRhoW As Single = ConvertDensityToSelectedUnits(g_pw60F) '@60°F

            If Not IsNumeric(DsLe) Then Exit Sub

            ' For example, a fluid density 0.85 times the water reference gives SG 0.85.
            m_SG = DsLe / LRhoW

            Results.DebugListAdd("6.3.1.1", m_Condition, "Liquid SGf (Non-Custom / Density Input)", m_SG)

        ElseIf FormVariables.CustomFluidDataInputType = "SG" Then
            'In this area, we DON'T need to calculate the SG because we already have the SG, assigned in the SettingsEx

            Select Case m_Condition
                Case Condition.Min : m_SG = FormVariables.SpgMin
                Case Condition.Norm : m_SG = FormVariables.SpgNorm
                Case Condition.Max : m_SG = FormVariables.SpgMax
                Case Condition.Base : m_SG = FormVariables.BaseSPG
            End Select
        End If

        ' The Base override below runs after the branches above and replaces their result.
        Dim LRhoW1 As Single = ConvertDensityToSelectedUnits(g_pw60F)

        ' With custom data, base SG comes from the normal-condition density or SG, not from
        ' BaseSPG.
        If FormVariables.CustomFluidProperties = True And m_Condition = Condition.Base Then
            If FormVariables.CustomFluidDataInputType = "DENSITY" Then
                m_SG = FormVariables.DensityNorm / LRhoW1
            ElseIf FormVariables.CustomFluidDataInputType = "SG" Then
                m_SG = FormVariables.SpgNorm
            End If
        End If

    End Sub

#End Region

End Class
