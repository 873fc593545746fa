''' <summary>
''' Computes the Nr factor for one flow condition and caches it in Results.Item(condition).Nr, which
''' the Nr property reads back. The constructor runs Calculate_Nr only while the cached value is 0,
''' so zero doubles as the not-yet-computed marker. Calculate_Nr picks one of five formulas from
''' FindEquation's class number and the custom input type. Each formula divides m_NrBase by
''' C1·C2·C6·C7 and then applies a fluid-specific factor. Every constructor and property call bumps
''' the shared Results.CallTotal and stops once it passes CallTotalLimit.
''' </summary>
Public Class LE_Calc_Nr

    'Variables determined here
    Private m_Nr As Single
    'Variables passed in
    Private m_Condition As Condition
    Private m_Pressure As Single
    Private m_Temperature As Single


    Private m_NrBase As Single = 378.95782
    Const m_Mair As Single = 28.962479


#Region "Constructors"

    ''' <summary>
    ''' Constructor for Nr
    ''' </summary>
    ''' <param name="FlowingCondition">Condition (Normal, Maximum, Minimum)</param>
    Public Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        ' The counter is shared with the other calculators, and past the limit nothing is computed
        ' or cached.
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("Nr New" & vbTab & CInt(m_Condition))

        If Results.Item(m_Condition).Nr = 0 Then
            Calculate_Nr()

            Results.Item(m_Condition).Nr = m_Nr
        End If

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Nr
    ''' </summary>
    Public ReadOnly Property Nr() As Single
        Get
            Results.CallTotal += 1

            If Results.CallTotal > Results.CallTotalLimit Then
                ' Exit Property in a getter returns the Single default, so callers get 0 rather
                ' than the cached Nr.
                Exit Property
            End If

            Results.DebugAddEqOrder("Nr PROPERTY")

            Return Results.Item(m_Condition).Nr
        End Get
    End Property


#End Region

#Region "Calculations"

    Private Sub Calculate_Nr()
        Dim FoundClassEquation As Integer

        FoundClassEquation = FindEquation()


        ' The branch depends on the input type string alone; any value other than DENSITY, SG or
        ' MW falls to the Else list.
        If FormVariables.CustomFluidDataInputType = "DENSITY" Then
            'g_pwb() is needed; g_pw60F() is not needed
            Select Case FoundClassEquation
                Case 1
                    EquationB()
                Case 2
                    EquationA()
                Case 3
                    EquationA()
                Case 4, 6
                    EquationB()
                Case 5
                    EquationB()
            End Select
        ElseIf FormVariables.CustomFluidDataInputType = "SG" Then
            'g_pwb() is needed; g_pw60F() is needed for some conditions
            Select Case FoundClassEquation
                Case 1
                    EquationC()
                Case 2
                    EquationA()
                Case 3
                    EquationA()
                Case 4
                    EquationD()
                Case 5
                    EquationD()
            End Select
        ElseIf FormVariables.CustomFluidDataInputType = "MW" Then
            'g_pwb() is needed; g_pw60F() is not needed
            Select Case FoundClassEquation
                ' For MW, classes 1 and 2 match no case. As with any unlisted class, m_Nr stays 0,
                ' so the cache stays 0 and the next constructor computes again.
                Case 3
                    EquationA()
                Case 4
                    EquationE()
                Case 5, 6
                    EquationE()
            End Select
        Else
            Select Case FoundClassEquation
                Case 1
                    EquationB()
                Case 2
                    EquationA()
                Case 3
                    EquationA()
                Case 4
                    EquationD()
                Case 5
                    EquationD()
            End Select
        End If

        ' The C-factor log covers C1 through C6; C7, which is in every divisor, is not logged.
        Results.DebugListAdd("", m_Condition, "Nr", m_Nr)
        Results.DebugListAdd("", m_Condition, "Nr, - Class Equation ", FoundClassEquation)
        Results.DebugListAdd("", m_Condition, "Nr, - C1 = ", C1)
        Results.DebugListAdd("", m_Condition, "Nr, - C2 = ", C2)
        Results.DebugListAdd("", m_Condition, "Nr, - C3 = ", C3)
        Results.DebugListAdd("", m_Condition, "Nr, - C4 = ", C4)
        Results.DebugListAdd("", m_Condition, "Nr, - C5 = ", C5)
        Results.DebugListAdd("", m_Condition, "Nr, - C6 = ", C6)

    End Sub

    ''' <summary>
    ''' Base formula with no fluid factor: with C1, C2, C6 and C7 all 1, Nr is 378.95782.
    ''' </summary>
    Private Sub EquationA() 'CF=1

        'Class Equations 2 & 3; Specific Gravity or Molecular Weight

        m_Nr = m_NrBase / (C1() * C2() * C6() * C7())


    End Sub

    ''' <summary>
    ''' Same as EquationA but with the numerator scaled by C4.
    ''' </summary>
    Private Sub EquationB()
        'Class Equations 1 & 4; Density or Specific Volume
        m_Nr = (m_NrBase * C4()) / (C1() * C2() * C6() * C7())

    End Sub
    ''' <summary>
    ''' Same divisor as EquationA, with the result scaled by g_pw60F().
    ''' </summary>
    Private Sub EquationC()
        'Class Equations 1 ; Specific Gravity
        m_Nr = m_NrBase / (C1() * C2() * C6() * C7()) * g_pw60F()

    End Sub
    ''' <summary>
    ''' Scaled by m_Mair/constR0, so it equals EquationE's result times m_Mair.
    ''' </summary>
    Private Sub EquationD()
        'Class Equations 4 & 5 ; Specific Gravity & Molecular Weight
        m_Nr = m_NrBase / (C1() * C2() * C6() * C7()) * (m_Mair / constR0)

    End Sub
    Private Sub EquationE() 'CF=6

        'Class Equations 3 & 5 ; Molecular Weight/Specific Gravity
        m_Nr = m_NrBase / (C1() * C2() * C6() * C7()) * (1 / constR0)
    End Sub

#End Region

End Class
