''' <summary>
''' Computes the flow equation constant N for one flowing condition and caches it in
''' Results.Item(condition).N, so later instances for the same condition reuse the stored value.
''' </summary>
Public Class LE_Calc_N

    'Variables determined here
    Private m_N As Single
    'Variables passed in
    Private m_Condition As Condition
    Private m_Pressure As Single
    Private m_Temperature As Single

    ''' <summary>
    ''' Evaluates to about 0.7578. It is worked out in Double and then stored as Single.
    ''' </summary>
    Private ReadOnly m_Nbase As Single = Math.Sqrt(64.3481) * Math.PI / 4 * (1 / 12) ^ 2 * Math.Sqrt(1 / 12) * 60
    ''' <summary>
    ''' Used only by EquationF, where N is divided by its square root (about 5.3817).
    ''' </summary>
    Const m_Mair As Single = 28.962479
    Dim m_Pb As Single
    Dim m_TbR As Single

#Region "Constructors"

    ''' <summary>
    ''' Constructor for N
    ''' </summary>
    ''' <param name="FlowingCondition">Condition (Normal, Maximum, Minimum)</param>
    Public Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition
        ' Condition.None neither counts toward CallTotal nor computes anything.
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        ' Once the shared CallTotal passes CallTotalLimit, nothing is computed or cached.
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("N New" & vbTab & CInt(m_Condition))

        ' Zero means not yet computed, so a result of exactly 0 is stored and then computed
        ' again on every later construction.
        If Results.Item(m_Condition).N = 0 Then
            Calculate_N()
            Results.Item(m_Condition).N = m_N
        End If

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' N
    ''' </summary>
    Public ReadOnly Property N() As Single
        Get
            Results.CallTotal += 1

            ' Exit Property in a Get returns 0 for Single, so callers past the limit read N as
            ' 0.
            If Results.CallTotal > Results.CallTotalLimit Then
                Exit Property
            End If

            Results.DebugAddEqOrder("N PROPERTY")

            ' Reads the cache, not m_N, so a value computed by an earlier instance for this
            ' condition is returned.
            Return Results.Item(m_Condition).N
        End Get
    End Property


#End Region

#Region "Calculations"

    Private Sub Calculate_N()
        Dim FoundClassEquation As Integer

        FoundClassEquation = FindEquation()

        ' Base values must be set before the equation calls because EquationF and EquationG
        ' read them. "Metric" converts kPa to psi and °C to °R, for example 101.325 kPa to
        ' 14.696 psi and 15 °C to 518.67 °R. Any other selection is taken as psi and °F, for
        ' example 60 °F to 519.67 °R.
        If FormVariables.BaseUnitSelection = "Metric" Then
            m_Pb = FormVariables.BasePressure * 0.1450377
            m_TbR = 1.8 * FormVariables.BaseTemperature + 491.67
        Else 'Std SI
            m_Pb = FormVariables.BasePressure
            m_TbR = FormVariables.BaseTemperature + 459.67
        End If

        If FormVariables.CustomFluidProperties = True Then
            If FormVariables.CustomFluidDataInputType = "DENSITY" Then
                'g_pwb() is needed; g_pw60F() is not needed
                If (FoundClassEquation = 2 Or FoundClassEquation = 3) Then
                    EquationA()
                ElseIf FoundClassEquation = 6 Then
                    EquationB()
                Else 'All Other Class equations
                    EquationD()
                End If

            ElseIf FormVariables.CustomFluidDataInputType = "SG" Then
                'g_pwb() is needed; g_pw60F() is needed for some conditions
                Select Case FoundClassEquation

                    ' No case covers class equation 6, so for SG input N stays 0 and is stored
                    ' as 0.
                    Case 1
                        EquationD()
                    Case 2
                        EquationC()
                    Case 3
                        EquationE()
                    Case 4
                        EquationF()
                    Case 5
                        EquationE()
                End Select

            ElseIf FormVariables.CustomFluidDataInputType = "MW" Then
                'g_pwb() is needed; g_pw60F() is not needed
                Select Case FoundClassEquation

                    ' Only class equation 4 uses EquationG; every other value, including 6,
                    ' uses EquationE.
                    Case 4
                        EquationG()
                    Case Else
                        EquationE()
                End Select
            End If

        Else 'Standard Fluid Process
            ' Class equation 6 has no case for standard fluids, so N stays 0.
            Select Case FoundClassEquation
                Case 1
                    EquationD()
                Case 2
                    EquationA()
                Case 3
                    EquationA()
                Case 4
                    EquationF()
                Case 5
                    EquationB()
            End Select

        End If

        ' C1 to C6 are called again here only to log them.
        Results.DebugListAdd("", m_Condition, "N", m_N)
        Results.DebugListAdd("", m_Condition, "N, - Class Equation ", FoundClassEquation)
        Results.DebugListAdd("", m_Condition, "N, - C1 = ", C1)
        Results.DebugListAdd("", m_Condition, "N, - C2 = ", C2)
        Results.DebugListAdd("", m_Condition, "N, - C3 = ", C3)
        Results.DebugListAdd("", m_Condition, "N, - C4 = ", C4)
        Results.DebugListAdd("", m_Condition, "N, - C5 = ", C5)
        Results.DebugListAdd("", m_Condition, "N, - C6 = ", C6)

    End Sub

    ''' <summary>
    ''' All equations share m_Nbase * sqrt(g_pwb) * C1 * C2 * C6^2 * sqrt(C3) and differ only in
    ''' the extra factor. Here that factor is sqrt(C4).
    ''' </summary>
    Private Sub EquationA()
        'Class Equations 2 & 3; Density or Specific Volume

        m_N = m_Nbase * Math.Sqrt(g_pwb()) * C1() * C2() * C6() ^ 2 * Math.Sqrt(C3()) * Math.Sqrt(C4())
    End Sub

    ''' <summary>
    ''' Divides by sqrt(C4) where EquationA multiplies by it.
    ''' </summary>
    Private Sub EquationB()
        'Class Equations 6; Density

        m_N = m_Nbase * Math.Sqrt(g_pwb()) * C1() * C2() * C6() ^ 2 * Math.Sqrt(C3()) * (1 / Math.Sqrt(C4()))

    End Sub

    ''' <summary>
    ''' Multiplies by sqrt(g_pw60F), where EquationD divides by it.
    ''' </summary>
    Private Sub EquationC()
        'Class Equations 2 ; Specific Gravity
        'Lookback; Class Equation 1 is slightly different

        m_N = m_Nbase * Math.Sqrt(g_pwb()) * Math.Sqrt(g_pw60F()) * C1() * C2() * C6() ^ 2 * Math.Sqrt(C3())

    End Sub

    Private Sub EquationD()
        'Class Equations 1 & 5; Specific Gravity
        'Lookback; Class Equation 2 is slightly different

        m_N = m_Nbase * (Math.Sqrt(g_pwb()) / Math.Sqrt(g_pw60F())) * C1() * C2() * C6() ^ 2 * Math.Sqrt(C3())

    End Sub

    Private Sub EquationE()
        'Class Equations 3 & 5 ; Molecular Weight/Specific Gravity
        'Lookback; Class Equation 1 is slightly different

        m_N = m_Nbase * Math.Sqrt(g_pwb()) * C1() * C2() * C6() ^ 2 * Math.Sqrt(C3())

    End Sub

    ''' <summary>
    ''' Adds sqrt(constR0 * m_TbR) / (m_Pb * sqrt(m_Mair)) and takes C5 under the root with C3.
    ''' </summary>
    Private Sub EquationF()
        'Class Equation 4

        m_N = m_Nbase * _
              Math.Sqrt(g_pwb()) * _
              (Math.Sqrt(constR0 * m_TbR) / (m_Pb * Math.Sqrt(m_Mair))) * _
              C1() * C2() * C6() ^ 2 * Math.Sqrt(C3() * C5())

    End Sub
    ''' <summary>
    ''' Same as EquationF without sqrt(m_Mair), so the result is about 5.3817 times larger for
    ''' the same inputs.
    ''' </summary>
    Private Sub EquationG()
        'Class Equation 4 ; Similar to F, yet slight different for those users that
        ' know the Molecular Weight of their fluid; rare

        m_N = m_Nbase * _
              Math.Sqrt(g_pwb()) * _
              (Math.Sqrt(constR0 * m_TbR) / m_Pb) * C1() * C2() * C6() ^ 2 * Math.Sqrt(C3() * C5())

    End Sub

#End Region

End Class
