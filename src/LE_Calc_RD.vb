' Computes RD for one flowing condition (Min, Norm or Max) and stores it in the shared Results
' table, so later instances for the same condition reuse it. The constructor checks the shared
' call counter and runs Calculate_RD only when nothing is cached. Calculate_RD first builds the
' Df, u, FlowRate and Nr calculators so their values are cached, and then reads them. It then
' normalises base and flowing pressure and temperature, and dispatches on FindEquation's order and
' the custom fluid input type to one Equation5xx routine. That routine writes m_RD and logs it
' before the constructor stores it.
Imports Coriolis.modPublic

Public Class LE_Calc_RD

#Region "Properties & Variables"

    ''' <summary>
    ''' Holds the result of whichever equation ran; if no Select case matches, it stays at the
    ''' Single default 0, and that 0 is what gets cached.
    ''' </summary>
    Private m_RD As Single 'ANSI HTDS HYDRAULIC 
    Private m_Condition As Condition

    Private m_Df As Single
    Private m_u As Single
    Private m_Flow As Single
    Private m_Nr As Single

    ''' <summary>
    ''' Pb and Tb are the base state and Pf and Tf the flowing state; temperatures are absolute
    ''' (Rankine), so the Tf/Tb and Pf/(Z*Tf) ratios stay on one scale.
    ''' </summary>
    Private m_Pb As Single
    Private m_Pf As Single
    Private m_Tb As Single
    Private m_Tf As Single

    Public ReadOnly Property RD As Single
        Get
            ' The getter only reads the cache and never computes; once the shared counter passes
            ' CallTotalLimit, Exit Property returns 0.
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then
                Exit Property
            End If
            Results.DebugAddEqOrder("RD PROPERTY")

            Return Results.Item(m_Condition).RD
        End Get

    End Property

#End Region

#Region "Calculate Methods"

    Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition

        ' Condition.None leaves the instance empty: nothing is counted, computed or cached.
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then
            Exit Sub
        End If
        Results.DebugAddEqOrder("RD New" & vbTab & CStr(m_Condition))

        ' Comparing a Single with Nothing tests for 0, so a cached result of 0 counts as missing
        ' and is recomputed by every new instance.
        If Results.Item(m_Condition).RD = Nothing Then
            Calculate_RD()
            Results.Item(m_Condition).RD = m_RD
        End If

    End Sub

    Private Sub Calculate_RD()

        'Set all dependency variables to ensure that they are calculated.
        Dim Df As New LE_Calc_Df_Pipe(m_Condition)
        ' Each dependency constructor fills its own slot in Results for this condition, and its
        ' property only reads that slot, so constructing before reading is required.
        m_Df = Df.Df
        Dim u As New LE_Calc_u(m_Condition) : m_u = u.u
        Dim Flow As New LE_Calc_FlowRate(m_Condition) : m_Flow = Flow.FlowRate
        Dim Nr As New LE_Calc_Nr(m_Condition) : m_Nr = Nr.Nr

        'Set (Pb, Pf, Tb, Tf) to ensure the same units regardless of where they come from
        If FormVariables.BaseUnitSelection = "Metric" Then
            m_Pb = FormVariables.BasePressure * 0.1450377
            ' Metric base temperature is taken as Celsius to Rankine, e.g. 15 gives 1.8*15+491.67
            ' = 518.67; the imperial branch gives 60+459.67 = 519.67.
            m_Tb = (1.8 * FormVariables.BaseTemperature + (491.67)) 'In Rankine

        Else
            m_Pb = FormVariables.BasePressure
            m_Tb = FormVariables.BaseTemperature + (459.67) 'In Rankine

        End If

        ' Only Min, Norm and Max set Pf and Tf; for any other condition they stay 0.
        Select Case m_Condition
            Case Condition.Min
                m_Pf = ConvertToPSIA(FormVariables.PressureMin)
                m_Tf = ConvertToR(FormVariables.TemperatureMin)
            Case Condition.Norm
                m_Pf = ConvertToPSIA(FormVariables.PressureNorm)
                m_Tf = ConvertToR(FormVariables.TemperatureNorm)
            Case Condition.Max
                m_Pf = ConvertToPSIA(FormVariables.PressureMax)
                m_Tf = ConvertToR(FormVariables.TemperatureMax)
        End Select

        'Determine Which Equation to perform calcs on
        Dim EquationOrder As Integer = FindEquation()

        'Use Appropriate Equation for custom fluid input type
        If FormVariables.CustomFluidDataInputType = "DENSITY" Then

            ' The same order number maps to different equations per input type, e.g. order 4 runs
            ' Equation513Std for DENSITY but Equation514Std for SG and for the fallback branch.
            Select Case EquationOrder
                Case 1
                    Equation513Act()
                Case 2
                    Equation511()
                Case 3
                    Equation511()
                Case 4
                    Equation513Std()
                Case 5
                    Equation513Act()
                Case 6
                    Equation513Std()
            End Select

        ElseIf FormVariables.CustomFluidDataInputType = "SG" Then

            Select Case EquationOrder
                Case 1
                    Equation512Act()
                Case 2
                    Equation511()
                Case 3
                    Equation511()
                Case 4
                    Equation514Std()
                Case 5
                    Equation514Act()
                Case 6
                    Equation512Std()
            End Select

        ElseIf FormVariables.CustomFluidDataInputType = "MW" Then

            ' With MW input only orders 3 to 6 are handled; orders 1 and 2 leave m_RD at 0.
            Select Case EquationOrder
                Case 3
                    Equation511()
                Case 4
                    equation515Std()
                Case 5
                    equation515Act()
                Case 6
                    equation515Std()
            End Select

        Else

            ' Any other input type value, including when no custom data type is set, uses this
            ' mapping.
            Select Case EquationOrder
                Case 1
                    Equation513Act()
                Case 2
                    Equation511()
                Case 3
                    Equation511()
                Case 4
                    Equation514Std()
                Case 5
                    Equation514Act()
                Case 6
                    Equation513Std()
            End Select
        End If
    End Sub

    Private Sub Equation511()
        ' Worked example: Nr=1, Flow=100, u=2, Df=5 gives 1*(100/(2*5)) = 10.
        m_RD = m_Nr * (m_Flow / (m_u * m_Df))
        Results.DebugListAdd("5.1.1", m_Condition, "RD - Mass", m_RD)
    End Sub

    Private Sub Equation512Act()
        Dim SG As New LE_Calc_SG(m_Condition) : Dim SG1 As Single = SG.SG

        m_RD = m_Nr * (m_Flow * SG1 / (m_u * m_Df))
        Results.DebugListAdd("5.1.2", m_Condition, "RD - Vol,Actual, SG", m_RD)
    End Sub

    Private Sub Equation512Std()
        Dim SG As New LE_Calc_SG(m_Condition) : Dim SG1 As Single = SG.SG
        Dim Q As Single

        ' Rescales the flow by pressure and temperature ratios; e.g. Pb=14.7, Pf=29.4 and Tf equal
        ' to Tb gives Q = Flow/2.
        Q = m_Flow * (m_Pb / m_Pf) * (m_Tf / m_Tb)
        m_RD = m_Nr * (Q * SG1 / (m_u * m_Df))
        Results.DebugListAdd("5.1.2", m_Condition, "RD - Vol,Standard, SG", m_RD)
    End Sub

    Private Sub Equation513Act()
        Dim Density As New LE_Calc_Density(m_Condition) : Dim Density1 As Single = Density.Density

        m_RD = m_Nr * (m_Flow * Density1 / (m_u * m_Df))
        Results.DebugListAdd("5.1.3", m_Condition, "RD - Vol,Actual, Density", m_RD)
    End Sub

    Private Sub Equation513Std()
        Dim Density As New LE_Calc_Density(m_Condition) : Dim Density1 As Single = Density.Density

        m_RD = m_Nr * (m_Flow * Density1 / (m_u * m_Df))
        Results.DebugListAdd("5.1.3", m_Condition, "RD - Volume,Standard, Density", m_RD)
    End Sub

    Private Sub Equation514Act()
        Dim Z As Single

        ' Z is taken at the flowing condition: from the entered compressibility when custom
        ' properties are on, otherwise from LE_Calc_Z.
        If FormVariables.CustomFluidProperties Then
            'Use the Z value from the CustomFluidData
            Select Case m_Condition
                Case Condition.Min : Z = FormVariables.CompressibilityMin
                Case Condition.Norm : Z = FormVariables.CompressibilityNorm
                Case Condition.Max : Z = FormVariables.CompressibilityMax
            End Select
        Else
            Dim Z2 As New LE_Calc_Z(m_Condition, FormVariables.Z_CalcMethod) : Z = Z2.Z
        End If

        ' SG comes from the Base condition whatever condition RD is computed for.
        Dim SG As New LE_Calc_SG(Condition.Base) : Dim SG1 As Single = SG.SG

        ' The Pf/(Z*Tf) factor adjusts for gas state; e.g. Pf=100, Z=0.9, Tf=500 multiplies the
        ' base term by 100/450, about 0.222.
        m_RD = m_Nr * (m_Flow * SG1 / (m_u * m_Df)) * (m_Pf / (Z * m_Tf))
        Results.DebugListAdd("5.1.4", m_Condition, "RD - Vol,Actual, SGs", m_RD)
    End Sub

    Private Sub Equation514Std()
        Dim Z As Single
        If FormVariables.CustomFluidProperties Then
            'Use the Z value from the CustomFluidData
            Z = FormVariables.CompressibilityBase
        Else
            ' The standard form uses base Z with Pb and Tb, so every factor refers to the base
            ' state.
            Dim Z2 As New LE_Calc_Z(Condition.Base, FormVariables.Z_CalcMethod) : Z = Z2.Z
        End If

        Dim SG As New LE_Calc_SG(Condition.Base) : Dim SG1 As Single = SG.SG

        m_RD = m_Nr * (m_Flow * SG1 / (m_u * m_Df)) * (m_Pb / (Z * m_Tb))
        Results.DebugListAdd("5.1.4", m_Condition, "RD - Vol,Standard, SGs", m_RD)
    End Sub

    Private Sub equation515Act()
        Dim Z As Single
        If FormVariables.CustomFluidProperties Then ' Use the Z values from the CustomFluidData
            Select Case m_Condition
                Case Condition.Min : Z = FormVariables.CompressibilityMin
                Case Condition.Norm : Z = FormVariables.CompressibilityNorm
                Case Condition.Max : Z = FormVariables.CompressibilityMax
            End Select
        Else
            Dim Z2 As New LE_Calc_Z(m_Condition, FormVariables.Z_CalcMethod) : Z = Z2.Z
        End If

        ' MW takes the place of SG; the rest matches Equation514Act.
        Dim MW As Single = FormVariables.MW

        m_RD = m_Nr * (m_Flow * MW / (m_u * m_Df)) * (m_Pf / (Z * m_Tf))
        Results.DebugListAdd("5.1.5", m_Condition, "RD - Vol,Actual, MW", m_RD)
    End Sub

    Private Sub equation515Std()
        Dim Z As Single

        If FormVariables.CustomFluidProperties Then 'Use the Z values from the CustomFluidData
            Z = FormVariables.CompressibilityBase
        Else
            Dim Z2 As New LE_Calc_Z(Condition.Base, FormVariables.Z_CalcMethod) : Z = Z2.Z
        End If
        Dim MW As Single = FormVariables.MW

        m_RD = m_Nr * (m_Flow * MW / (m_u * m_Df)) * (m_Pb / (Z * m_Tb))
        Results.DebugListAdd("5.1.5", m_Condition, "RD - Vol,Standard, MW", m_RD)
    End Sub

#End Region

End Class
