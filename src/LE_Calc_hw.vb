''' <summary>
''' Pressure loss across the selected Coriolis model at one condition's flow, in the user's DP units,
''' cached in Results(condition).hw with its parts DP_Elbow, DP_Straight and DP_Meter. Each part
''' inverts its flow constant from LE_Calc_C, Q = C x hw^0.5, so hw = (Q / C)^2; the parts add up
''' because the same flow passes the elbows, the straight run and the meter in series.
''' </summary>
Public Class LE_Calc_hw

    Private m_hw As Single
    Private m_Condition As Condition
    Private m_DP_Elbow As Single
    Private m_DP_Straight As Single
    Private m_DP_Meter As Single

    Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition

        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("hw New" & vbTab & CStr(m_Condition))

        ' A cached 0 counts as not yet computed, as in the other LE_Calc classes.
        If Results(m_Condition).hw = Nothing Then
            Calculate_hw()
            Results(m_Condition).DP_Elbow = m_DP_Elbow
            Results(m_Condition).DP_Straight = m_DP_Straight
            Results(m_Condition).DP_Meter = m_DP_Meter
            Results(m_Condition).hw = m_hw
        End If
    End Sub

    Public ReadOnly Property hw As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("hw PROPERTY")
            Return Results(m_Condition).hw
        End Get
    End Property

    Private Sub Calculate_hw()
        Dim LE_Calc_FlowRate As New LE_Calc_FlowRate(m_Condition)
        Dim Q As Single = LE_Calc_FlowRate.FlowRate
        ' No flow, no loss (the friction factor 64 / Re has no value at Re = 0).
        If Q = 0 Then Exit Sub
        Dim LE_Calc_C As New LE_Calc_C(m_Condition)

        m_DP_Elbow = (Q / LE_Calc_C.C_elbow) ^ 2
        m_DP_Straight = (Q / LE_Calc_C.C_straightrun) ^ 2
        m_DP_Meter = (Q / LE_Calc_C.C_meter) ^ 2

        ' The meter constant carries the expansibility at the differential, so the meter part is
        ' repeated with C_meter at the last differential until it moves less than 0.00001 percent.
        For i As Integer = 1 To 20
            Dim DP_Next As Single = (Q / LE_Calc_C.C_meter(m_DP_Meter)) ^ 2
            Dim error_percent As Single = Math.Abs(DP_Next - m_DP_Meter) / m_DP_Meter * 100
            m_DP_Meter = DP_Next
            If Not error_percent >= 0.00001 Then Exit For
        Next

        m_hw = m_DP_Elbow + m_DP_Straight + m_DP_Meter
        Results.DebugListAdd("", m_Condition, "DP Elbow", m_DP_Elbow)
        Results.DebugListAdd("", m_Condition, "DP Straight", m_DP_Straight)
        Results.DebugListAdd("", m_Condition, "DP Meter", m_DP_Meter)
        Results.DebugListAdd("", m_Condition, "hw", m_hw)
    End Sub

End Class
