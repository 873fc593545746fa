''' <summary>
''' Computes three flow coefficients for a Coriolis meter at one flowing condition. The elbow and
''' straight-run values come from a pipe friction factor. The meter value comes from a model
''' constant Km that varies exponentially with Reynolds number. All three are cached per condition
''' in Results: the constructor calculates only while the cached elbow value is zero, and the
''' properties read the cache. C_meter can be recomputed for a new differential head, reusing the
''' stored Km.
''' </summary>
Public Class LE_Calc_C

    Private m_C As Single
    Private m_Condition As Condition
    Private m_Hw As Single
    Private m_C_elbow As Single
    Private m_C_straightrun As Single
    Private m_C_meter As Single
    Private m_Kb As Single
    Private m_Ks As Single
    Private m_f As Single
    Private m_A As Single
    Private m_B As Single
    Private m_Km As Single
    Private m_Re As Single

    Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition

        If m_Condition = Condition.None Then Exit Sub

        ' Every constructor and property adds to the shared call counter; past the limit the
        ' object returns without computing, and a getter that exits this way returns 0.
        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("C New" & vbTab & CStr(m_Condition))

        ' Nothing on a Single compares as 0, so zero marks "not yet calculated"; only the elbow
        ' value is tested, but all three coefficients are stored together.
        If Results(m_Condition).C_Elbow = Nothing Then
            Calculate_C()
            Results(m_Condition).C_Elbow = m_C_elbow
            Results(m_Condition).C_straightrun = m_C_straightrun
            Results(m_Condition).C_meter = m_C_meter
        End If
    End Sub

    Public ReadOnly Property C_meter(Optional ByVal NewHw As Single = Nothing) As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("C_meter PROPERTY")

            ' NewHw defaults to Nothing, i.e. 0, so a plain read returns the cached value; any
            ' nonzero head recomputes C_meter and overwrites the cache for this condition.
            If NewHw <> Nothing Then
                m_Hw = NewHw
                Calculate_C_Iteration()
                Results(m_Condition).C_meter = m_C_meter
            End If

            Return Results(m_Condition).C_meter
        End Get
    End Property

    Public ReadOnly Property C_elbow As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("C_elbow PROPERTY")

            ' On a cache miss this reruns the whole calculation but writes back only the elbow
            ' value.
            If Results(m_Condition).C_Elbow = Nothing Then Calculate_C() : Results(m_Condition).C_Elbow = m_C_elbow
            Return Results(m_Condition).C_Elbow
        End Get
    End Property

    Public ReadOnly Property C_straightrun As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("C_straightrun PROPERTY")

            If Results(m_Condition).C_straightrun = Nothing Then Calculate_C() : Results(m_Condition).C_straightrun = m_C_straightrun
            Return Results(m_Condition).C_straightrun
        End Get
    End Property

    Private Sub Calculate_C()
        ' coriolis flow meter - it assumes the same expansibility factor at the inlet and outlet, because the pressure difference mean is very small. 
        Dim LE_Calc_Y As New LE_Calc_Y(m_Condition)
        Dim Y As Single = LE_Calc_Y.Y(0)
        Dim LE_Calc_DensityFactor As New LE_Calc_DensityFactor(m_Condition)
        Dim DensityFactor As Single = LE_Calc_DensityFactor.DensityFactor
        Dim LE_Calc_N = New LE_Calc_N(m_Condition)
        Dim N As Single = LE_Calc_N.N
        Dim LE_Calc_Df_Pipe = New LE_Calc_Df_Pipe(m_Condition)
        Dim Df As Single = LE_Calc_Df_Pipe.Df

        GetFrictionFactor()
        GetCoriolisModelParameters()
        
        ' Km = A·e^(B·Re) needs m_Re from GetFrictionFactor and A, B from the model table, so both
        ' calls must stay ahead of this line.
        m_Km = m_A * Math.E ^ (m_B * m_Re)
        ' With Re = 10000, f = 0.03164 and (1/f)^0.5 ≈ 5.62, so C_elbow = 5.62·N·Kb·DensityFactor.
        m_C_elbow = N * m_Kb * (1 / m_f) ^ 0.5 * DensityFactor
        m_C_straightrun = N * m_Ks * (1 / m_f) ^ 0.5 * DensityFactor
        m_C_meter = N * m_Km * Df ^ 2 * DensityFactor * Y
        Results.DebugListAdd("- - -", m_Condition, "Km", m_Km)
        Results.DebugListAdd("- - -", m_Condition, "C_elbow", m_C_elbow)
        Results.DebugListAdd("- - -", m_Condition, "C_straightrun", m_C_straightrun)

    End Sub

    Private Sub Calculate_C_Iteration()
        ' Km comes from Calculate_C, which a constructor that found the constants cached skipped.
        If m_Km = 0 Then Calculate_C()
        Dim LE_Calc_Df_Pipe = New LE_Calc_Df_Pipe(m_Condition)
        Dim Df As Single = LE_Calc_Df_Pipe.Df
        Dim LE_Calc_DensityFactor As New LE_Calc_DensityFactor(m_Condition)
        Dim DensityFactor As Single = LE_Calc_DensityFactor.DensityFactor
        Dim LE_Calc_N = New LE_Calc_N(m_Condition)
        Dim N As Single = LE_Calc_N.N
        Dim LE_Calc_Y As New LE_Calc_Y(m_Condition)
        ' Only this factor depends on m_Hw, so it is what changes C_meter between calls with
        ' different heads.
        Dim Y As Single = LE_Calc_Y.Y(m_Hw)
        
        m_C_meter = N * m_Km * Df ^ 2 * DensityFactor * Y
        Results.DebugListAdd("1.3.4", m_Condition, "C_meter Iteration - Standard / Other DP", m_C_meter)

    End Sub

    Private Sub GetFrictionFactor()
        Dim LE_Calc_RD As New LE_Calc_RD(m_Condition)
        Dim RD As Single = LE_Calc_RD.RD
        m_Re = RD

        'Blasius friction factor for turbulent flow (Re > 4000) in smooth pipe, laminar friction factor otherwise
        If RD > 4000 Then
            ' Example: Re = 10000 gives 10000^-0.25 = 0.1 and f = 0.03164; Re = 2000 takes the
            ' laminar branch, f = 64/2000 = 0.032.
            m_f = 0.3164 * RD ^ -0.25
        Else
            m_f = 64 / RD
        End If

    End Sub

    Private Sub GetCoriolisModelParameters()

        If CoriolisProperties IsNot Nothing Then
            For i As Integer = 0 To CoriolisProperties.GetUpperBound(0)
                ' The first row matching the meter model wins; with no table or no match, Kb, Ks,
                ' A and B keep their previous values, 0 on a new instance.
                If CoriolisProperties(i).ModelNo = Results.MeterModel Then
                    m_Kb = CoriolisProperties(i).Kb
                    m_Ks = CoriolisProperties(i).Ks
                    m_A = CoriolisProperties(i).A
                    m_B = CoriolisProperties(i).B

                    Exit For
                End If
            Next
        End If

    End Sub

End Class
