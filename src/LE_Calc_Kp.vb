''' <summary>
''' Flow coefficient Kp per condition, cached in Results(condition).Kp: the coefficient the meter
''' must give to pass the condition's flow at the entered differential, from the flow equation
''' Q = N x Kp x Df^2 x DensityFactor x Y x hw^0.5 (the form of LE_Calc_C's C_meter). With
''' Kp = CD x beta^2 / (1 - beta^4)^0.5, LE_Calc_Betaf solves beta = 1 / ((CD / Kp)^2 + 1)^0.25.
''' </summary>
Public Class LE_Calc_Kp

    Private m_Kp As Single
    Private m_Condition As Condition
    Private m_Beta As Single

    Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition

        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("Kp New" & vbTab & CStr(m_Condition))

        ' Expansibility is taken at a zero differential here; Y(beta) recomputes it.
        If Results(m_Condition).Kp = Nothing Then
            Calculate_Kp()
            Results(m_Condition).Kp = m_Kp
        End If
    End Sub

    ''' <summary>
    ''' NewVal 0 returns the cached Kp. A nonzero NewVal is a beta: Kp is recomputed with the
    ''' expansibility LE_Calc_Y gives for that beta and stored over the cached value.
    ''' </summary>
    Public ReadOnly Property Y(Optional ByVal NewVal As Single = 0) As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("Kp PROPERTY")

            If NewVal <> 0 Then
                m_Beta = NewVal
                Calculate_Kp()
                Results(m_Condition).Kp = m_Kp
            End If

            Return Results(m_Condition).Kp
        End Get
    End Property

    Private Sub Calculate_Kp()
        Dim LE_Calc_FlowRate As New LE_Calc_FlowRate(m_Condition)
        Dim Q As Single = LE_Calc_FlowRate.FlowRate
        Dim LE_Calc_N As New LE_Calc_N(m_Condition)
        Dim N As Single = LE_Calc_N.N
        Dim LE_Calc_Df_Pipe As New LE_Calc_Df_Pipe(m_Condition)
        Dim Df As Single = LE_Calc_Df_Pipe.Df
        Dim LE_Calc_DensityFactor As New LE_Calc_DensityFactor(m_Condition)
        Dim DensityFactor As Single = LE_Calc_DensityFactor.DensityFactor
        Dim LE_Calc_Y As New LE_Calc_Y(m_Condition)
        Dim Y As Single = LE_Calc_Y.Y(m_Beta)

        ' The entered differential of this condition, in the user's DP units like N.
        Dim hw As Single
        Select Case m_Condition
            Case Condition.Min : hw = FormVariables.DPmin
            Case Condition.Norm : hw = FormVariables.DPnorm
            Case Condition.Max : hw = FormVariables.DPmax
        End Select

        m_Kp = Q / (N * Df ^ 2 * DensityFactor * Y * hw ^ 0.5)
        Results.DebugListAdd("", m_Condition, "Kp", m_Kp)
    End Sub

End Class
