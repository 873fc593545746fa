''' <summary>
''' Computes the pressure loss constant for one flowing condition and caches it in
''' Results.Item(condition).N_PLOSS. The selection logic matches LE_Calc_N; only the equations
''' differ.
''' </summary>
Public Class LE_Calc_N_PLOSS

    'Variables determined here
    Private m_N As Single
    'Variables passed in
    Private m_Condition As Condition
    Private m_Pressure As Single
    Private m_Temperature As Single

    ''' <summary>
    ''' Same value as in LE_Calc_N, about 0.7578, held as Single.
    ''' </summary>
    Private ReadOnly m_Nbase As Single = Math.Sqrt(64.3481) * Math.PI / 4 * (1 / 12) ^ 2 * Math.Sqrt(1 / 12) * 60
    Const m_Mair As Single = 28.962479
    Dim m_Pb As Single
    Dim m_TbR As Single

#Region "Constructors"

    ''' <summary>
    ''' Constructor for N (pressure loss)
    ''' </summary>
    ''' <param name="FlowingCondition">Condition (Normal, Maximum, Minimum)</param>
    Public Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition
        ' Condition.None returns before the call counter and the cache are touched.
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        ' Past CallTotalLimit nothing is computed, so N_PLOSS keeps whatever it held.
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("N New" & vbTab & CInt(m_Condition))

        ' Zero marks a value not yet computed, so a result of exactly 0 is computed again next
        ' time.
        If Results.Item(m_Condition).N_PLOSS = 0 Then
            Calculate_N()

            Results.Item(m_Condition).N_PLOSS = m_N
        End If

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' N (pressure loss)
    ''' </summary>
    Public ReadOnly Property N() As Single
        Get
            Results.CallTotal += 1

            ' Exit Property in a Get yields 0 for Single, so the property reads 0 past the
            ' limit.
            If Results.CallTotal > Results.CallTotalLimit Then
                Exit Property
            End If

            Results.DebugAddEqOrder("N PROPERTY")

            ' Returns the cached N_PLOSS, which may come from an earlier instance for the same
            ' condition.
            Return Results.Item(m_Condition).N_PLOSS
        End Get
    End Property


#End Region

#Region "Calculations"

    Private Sub Calculate_N()
        Dim FoundClassEquation As Integer

        FoundClassEquation = FindEquation()

        ' Base values are set first because EquationF and EquationG use them. "Metric" maps
        ' kPa to psi and °C to °R (20 °C gives 527.67 °R). Other selections are used as psi
        ' and as °F plus 459.67.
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
                    ' Class equations other than 2, 3 and 6 go to EquationD, including
                    ' out-of-range values.
                    EquationD()
                End If

            ElseIf FormVariables.CustomFluidDataInputType = "SG" Then
                'g_pwb() is needed; g_pw60F() is needed for some conditions
                Select Case FoundClassEquation

                    ' SG input has no case for class equation 6, so N_PLOSS stays 0.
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

                    Case 4
                        EquationG()
                    Case Else
                        EquationE()
                End Select
            End If

        Else 'Standard Fluid Process
            ' Standard fluids have no case for class equation 6, which leaves the result at 0.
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

        ' C1 to C6 are evaluated again here for logging.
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
    ''' Unlike LE_Calc_N, no C4 factor appears, so EquationA, EquationB and EquationE give the
    ''' same result here.
    ''' </summary>
    Private Sub EquationA()
        'Class Equations 2 & 3; Density or Specific Volume

        Dim z As Single = Math.Sqrt(g_pwb())

        m_N = m_Nbase * Math.Sqrt(g_pwb()) * C1() * C2() * C6() ^ 2 * Math.Sqrt(C3())
    End Sub

    Private Sub EquationB()
        'Class Equations 6; Density

        m_N = m_Nbase * Math.Sqrt(g_pwb()) * C1() * C2() * C6() ^ 2 * Math.Sqrt(C3())
    End Sub

    ''' <summary>
    ''' EquationC multiplies by sqrt(g_pw60F) while EquationD divides by it. For g_pw60F = 4 the
    ''' two differ by a factor of 4.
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
    ''' Extra factor sqrt(constR0 * m_TbR) / (m_Pb * sqrt(m_Mair)), with C5 under the root
    ''' alongside C3.
    ''' </summary>
    Private Sub EquationF()
        'Class Equation 4

        m_N = m_Nbase * _
              Math.Sqrt(g_pwb()) * _
              (Math.Sqrt(constR0 * m_TbR) / (m_Pb * Math.Sqrt(m_Mair))) * _
              C1() * C2() * C6() ^ 2 * Math.Sqrt(C3() * C5())
    End Sub
    ''' <summary>
    ''' Drops sqrt(m_Mair) from EquationF, giving about 5.3817 times the EquationF value.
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
