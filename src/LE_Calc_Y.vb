''' <summary>
''' Computes the expansion factor Y for one flow condition and keeps it in
''' Results.Item(condition).Y. The constructor only seeds Y: Calculate_Y sets 1, and an already
''' cached value is reused. A real value comes from reading Y with a nonzero argument, which stores
''' it in m_NewVal, runs Calculate_Y_Iteration and writes the result back to the cache. For gas and
''' steam through coin segmented wedge or Venturi meters, the iteration combines beta, the
''' isentropic exponent k and the pressure ratio r from Calc_r; liquids and pitot tubes get 1.
''' </summary>
Public Class LE_Calc_Y

    Private m_Y As Single
    Private m_Condition As Condition

    ''' <summary>
    ''' Argument last passed to Y. Calc_r treats it as a differential pressure, while the Venturi
    ''' exact sizing branch uses it as the beta ratio.
    ''' </summary>
    Private m_NewVal As Single

    ''' <summary>
    ''' Pressure ratio set by Calc_r; values at or below 0 stop the Y formula.
    ''' </summary>
    Private m_r As Single

    ''' <summary>
    ''' Filled by FindABC from the COIN row of DB.NonPitotProperties.
    ''' </summary>
    Private m_A As Single
    Private m_B As Single
    Private m_C As Single

    Private m_Zc_water As Single
    Private m_MW_water As Single
    Private m_Tc_water As Single
    Private m_Pc_water As Single
    Private m_Acentric_water As Single

    Public clsBetaf As LE_Calc_Betaf
    Public clsK As LE_Calc_k_IsentropicExp

#Region "Constructors"

    Public Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("Y New" & vbTab & CInt(m_Condition))

        ' An uncached Y is stored as 1 and r as 0, since Calculate_Y does not set m_r. A cached Y
        ' is taken into m_Y, so Y(0) returns it.
        If Results.Item(m_Condition).Y = 0 Then
            Calculate_Y()

            Results.Item(m_Condition).Y = m_Y
            Results.Item(m_Condition).r = m_r
        Else
            m_Y = Results.Item(m_Condition).Y
        End If

    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property Y(Optional ByVal NewVal As Single = 0) As Single
        Get
            Results.CallTotal += 1

            If Results.CallTotal > Results.CallTotalLimit Then
                ' Exit Property returns the Single default 0 here, not m_Y.
                Exit Property
            End If
            Results.DebugAddEqOrder("Y PROPERTY")

            ' A zero argument is a plain read; any other value forces a recalculation.
            If NewVal <> 0 Then
                m_NewVal = NewVal

                Calculate_Y_Iteration()

                Results.Item(m_Condition).Y = m_Y
            End If

            ' Returns m_Y, which the constructor set to the cached value or 1.
            Return m_Y

        End Get

    End Property

#End Region

#Region "Calculations"

    Private Sub Calculate_Y()
        m_Y = 1.0
    End Sub

    ''' <summary>
    ''' Y = sqrt((1-β⁴)·k/(k-1)·r^(2/k)·(1-r^((k-1)/k)) / ((1-β⁴·r^(2/k))·(1-r))). For β=0.5, k=1.4,
    ''' r=0.9, the numerator is 0.9375·3.5·0.8603·0.02965 ≈ 0.08371. Dividing by
    ''' (1-0.0625·0.8603)·0.1 ≈ 0.09462 gives 0.8846, so Y ≈ 0.941.
    ''' </summary>
    Private Sub Calculate_Y_Iteration()

        'ASME 6.3.2, 10.1.1

        Dim Bf As Single 'Beta value
        Dim k As Single 'K value
        Dim XC As Single 'Integration constant X
        Select Case FormVariables.FluidMedium
            Case "Gas", "Steam"
                Select Case FormVariables.MeterType
                    Case "Pitot Tube"
                        m_Y = 1
                        Results.DebugListAdd("", m_Condition, "Y Iteration - Pitot Tube", m_Y)
                    Case "Coin Segmented Wedge"
                        clsBetaf = New LE_Calc_Betaf(m_Condition)
                        Bf = clsBetaf.Betaf
                        clsK = New LE_Calc_k_IsentropicExp(m_Condition)
                        k = clsK.k
                        FindABC()
                        Calc_r()
                        ' With r at or below 0 the method returns early and m_Y keeps its earlier
                        ' value.
                        If m_r <= 0 Then Exit Sub
                        m_Y = 1 - Bf ^ 4
                        m_Y = m_Y * (k / (k - 1))
                        m_Y = m_Y * m_r ^ (2 / k)
                        m_Y = m_Y * (1 - m_r ^ ((k - 1) / k))
                        m_Y = m_Y / ((1 - Bf ^ 4 * m_r ^ (2 / k)) * (1 - m_r))

                        m_Y = m_Y ^ (1 / 2)

                        Results.DebugListAdd("9.2.1", m_Condition, "Y Iteration - Coin", m_Y)
                    Case "Venturi", "Venturi Exact Sizing"
                        ' Only the normal condition of an exact sizing calculation takes this
                        ' path; other conditions go through the plain Venturi branch.
                        If FormVariables.CalcType = "Venturi Exact Sizing" And m_Condition = Condition.Norm Then
                            If FormVariables.CalcType = "Other DP" Then
                                Bf = FormVariables.Beta
                            Else
                                Bf = m_NewVal
                            End If
                            clsK = New LE_Calc_k_IsentropicExp(m_Condition)
                            k = clsK.k
                            Calc_r()
                            If m_r <= 0 Then Exit Sub
                            m_Y = 1 - Bf ^ 4
                            m_Y = m_Y * (k / (k - 1))
                            m_Y = m_Y * m_r ^ (2 / k)
                            m_Y = m_Y * (1 - m_r ^ ((k - 1) / k))
                            m_Y = m_Y / ((1 - Bf ^ 4 * m_r ^ (2 / k)) * (1 - m_r))

                            m_Y = m_Y ^ (1 / 2)

                            Results.DebugListAdd("9.2.1", m_Condition, "Y Iteration - Venturi Exact Sizing", m_Y)

                        Else 'Just Venturi
                            clsBetaf = New LE_Calc_Betaf(m_Condition)
                            Bf = clsBetaf.Betaf
                            clsK = New LE_Calc_k_IsentropicExp(m_Condition)
                            k = clsK.k
                            ' Critical value XC = sqrt(k·(2/(k+1))^((k+1)/(k-1))). For k=1.4 the
                            ' exponent is 6 and (0.8333)^6 ≈ 0.3349, so XC ≈ sqrt(0.4689) ≈ 0.685.
                            XC = (k + 1) / (k - 1) 'Rule 1 Equation 4
                            XC = (2 / (k + 1)) ^ XC   'Rule 1 Equation 5
                            XC = Math.Sqrt(k * XC) 'Rule 1 Equation 6
                            Calc_r()
                            If m_r <= 0 Then Exit Sub
                            m_Y = 1 - Bf ^ 4
                            m_Y = m_Y * (k / (k - 1))
                            m_Y = m_Y * m_r ^ (2 / k)
                            m_Y = m_Y * (1 - m_r ^ ((k - 1) / k))
                            m_Y = m_Y / ((1 - Bf ^ 4 * m_r ^ (2 / k)) * (1 - m_r))

                            m_Y = m_Y ^ (1 / 2)
                            ' Y is not allowed below XC; reaching it sets Ycrit, which this method
                            ' never clears.
                            If m_Y <= XC Then
                                m_Y = XC
                                Results.Item(m_Condition).Ycrit = True
                            End If

                            Results.DebugListAdd("10.2.1", m_Condition, "Ycritical - Venturi", XC)
                            Results.DebugListAdd("9.2.1", m_Condition, "Y Iteration - Venturi", m_Y)
                        End If
                End Select
            ' Media and meter types not listed leave m_Y unchanged.
            Case "Liquid"
                m_Y = 1
        End Select

    End Sub

    Private Sub Calc_r()

        Dim hw As Single 'Differential Pressure
        Dim Pr As Single 'Point of Reading Pressure

        ' For the normal condition of a Venturi Exact Sizing meter the form's DPnorm is used;
        ' otherwise m_NewVal is the differential pressure.
        If FormVariables.MeterType = "Venturi Exact Sizing" And m_Condition = Condition.Norm Then
            hw = ConvertDPtoInOfH2O(FormVariables.DPnorm)
        Else
            hw = ConvertDPtoInOfH2O(m_NewVal)
        End If

        Select Case m_Condition
            Case Condition.Min
                Pr = ConvertToPSIA(FormVariables.PressureMin)
            Case Condition.Norm
                Pr = ConvertToPSIA(FormVariables.PressureNorm)
            Case Condition.Max
                Pr = ConvertToPSIA(FormVariables.PressureMax)
        End Select

        'ASME 6.3.2, 10.1.1 Equation 10
        m_r = 1 - g_pwb() * hw / (144 * 12 * Pr)

        ' r = 1 - g_pwb()·hw/(1728·Pr); for example, g_pwb()=62.3, hw=100 and Pr=100 give 1 -
        ' 6230/172800 ≈ 0.964. Storing it here is what puts a computed r into the cache.
        Results.Item(m_Condition).r = m_r

        Results.DebugListAdd("", m_Condition, "hw Passed into r (InH2O)", hw)
        Results.DebugListAdd("", m_Condition, "Pf Passed into r (PSIA)", Pr)
        Results.DebugListAdd("9.2.1.1", m_Condition, "r", m_r)

    End Sub

    ''' <summary>
    ''' Linear scan for the first entry named COIN. If the array is Nothing or has no such entry,
    ''' m_A, m_B and m_C keep their previous values.
    ''' </summary>
    Private Sub FindABC()

        Const Name As String = "COIN"
        Dim i As Integer

        If Not DB.NonPitotProperties Is Nothing Then
            For i = 0 To DB.NonPitotProperties.GetUpperBound(0)
                If DB.NonPitotProperties(i).Name = Name Then
                    m_A = DB.NonPitotProperties(i).Y_A
                    m_B = DB.NonPitotProperties(i).Y_B
                    m_C = DB.NonPitotProperties(i).Y_C
                    Exit For
                End If
            Next

        End If

    End Sub

#End Region

End Class
