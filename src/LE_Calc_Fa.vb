Public Class LE_Calc_Fa


#Region "Interface"
    Readonly Property FaD_Pipe
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property
            Results.DebugAddEqOrder("FaD Pipe PROPERTY")

            Return Results(m_Condition).FaD_Pipe
        End Get
    End Property

    Readonly Property Fad_Primary
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property
            Results.DebugAddEqOrder("Fad Primary PROPERTY")

            Return Results(m_Condition).Fad_Primary
        End Get
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Creates Fa Property Class for Specified Condition (only one is calculated at a time)
    ''' </summary>
    ''' <param name="FlowingCondition">Min, Norm, Max</param>
    Sub New(ByVal FlowingCondition As Condition)
        'Sets the flowing condition for the property
        m_Condition = FlowingCondition
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub
        Results.DebugAddEqOrder("Fa New" & vbTab & m_Condition)
        'Check if Property has been calculated before
        If Results(m_Condition).FaD_Pipe = 0 Or Results(m_Condition).Fad_Primary = 0 Then
            'Not yet calculated
            Calculate_Fa()

            ' Recalculated when either factor is still 0, and all three values are rewritten
            ' together so they stay consistent.
            Results(m_Condition).FaD_Pipe = m_FaD_Pipe
            Results(m_Condition).Fad_Primary = m_Fad_Primary
            Results(m_Condition).Fa_Avg = m_Fa_Avg
        End If
        'Else, already calculated, do nothing. Property will be returned from as a public property
    End Sub
#End Region

#Region "Private Calculations"
    Private m_FaD_Pipe As Single
    Private m_Fad_Primary As Single
    Private m_Fa_Avg As Single
    Private m_AlphaAvg As Single
    Private m_Condition As Condition

    Private Sub Calculate_Fa()

        Dim AlphaPipe As Single
        Dim AlphaPrimary As Single
        Dim TemperatureRankine As Single

        Dim tmpAlpha As New LE_Calc_Alpha(m_Condition)
        AlphaPipe = tmpAlpha.AlphaPipe
        AlphaPrimary = tmpAlpha.AlphaPrimary

        'Determine the flowing temperature in Rankine
        Select Case m_Condition
            Case Condition.Min
                TemperatureRankine = ConvertToR(FormVariables.TemperatureMin)
            Case Condition.Norm
                TemperatureRankine = ConvertToR(FormVariables.TemperatureNorm)
            Case Condition.Max
                TemperatureRankine = ConvertToR(FormVariables.TemperatureMax)
        End Select

        'Check if Custom Material was selected by user and whether custom material properties were entered by user
        If FormVariables.PipeMaterial = "Other" And FormVariables.CustomPIPE_MaterialThermalExpFactor <> 0 Then
            'Check if custom material Alpha was entered
            'False
            m_FaD_Pipe = FormVariables.CustomPIPE_MaterialThermalExpFactor
            Results.DebugListAdd("", m_Condition, "FaD - Pipe, User Input", m_FaD_Pipe)
            'Update Alpha
            AlphaPipe = (m_FaD_Pipe - 1) / (TemperatureRankine - 529.67)
            Results.DebugListAdd("", m_Condition, "AlphaPipe, Back Calculated", AlphaPipe)
        Else

            ' The factor is 1 at the 529.67 °R (70 °F) reference; e.g. alpha 9.25e-6 at 629.67
            ' °R gives 1 + 9.25e-6 × 100 = 1.000925.
            m_FaD_Pipe = (1 + AlphaPipe * (TemperatureRankine - 529.67))
            Results.DebugListAdd("8.2.1", m_Condition, "FaD - Pipe", m_FaD_Pipe)
        End If

        'Check if Custom Material was selected by user and whether custom material properties were entered by user
        If FormVariables.PrimaryMaterial = "Other" And FormVariables.CustomPRIMARY_MaterialThermalExpFactor <> 0 Then
            'Check if custom material Alpha was entered
            'False
            m_Fad_Primary = FormVariables.CustomPRIMARY_MaterialThermalExpFactor
            Results.DebugListAdd("", m_Condition, "Fad - Primary, User Input", m_Fad_Primary)
            'Update Alpha
            AlphaPrimary = (m_Fad_Primary - 1) / (TemperatureRankine - 529.67)
            Results.DebugListAdd("", m_Condition, "AlphaPrimary, Back Calculated", AlphaPrimary)
        Else
            'Primary
            m_Fad_Primary = (1 + AlphaPrimary * (TemperatureRankine - 529.67))
            Results.DebugListAdd("8.2.2", m_Condition, "Fad - Primary", m_Fad_Primary)
        End If

        'Average
        m_AlphaAvg = (AlphaPrimary + AlphaPipe) / 2
        ' The averaged factor uses twice the mean alpha; e.g. alphas 9e-6 and 1e-5 at 100 °R
        ' above reference give 1 + 2 × 9.5e-6 × 100 = 1.0019.
        m_Fa_Avg = (1 + 2 * m_AlphaAvg * (TemperatureRankine - 529.67))

    End Sub
#End Region

End Class
