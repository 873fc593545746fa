''' <summary>
''' Supplies the flow rate for one condition from the form's Min, Norm or Max flow input and caches
''' it in Results. The constructor does the calculation once, and the FlowRate property reads only
''' the cache. When custom fluid properties are on and FindEquation returns 6, the entered standard
''' flow is converted to actual flow using that condition's pressure in psia and temperature in
''' Rankine.
''' </summary>
Public Class LE_Calc_FlowRate

#Region "Interface"

    ''' <summary>
    ''' Past the shared call limit the getter exits early and returns 0 instead of the cached value.
    ''' </summary>
    ReadOnly Property FlowRate As Single

        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property
            Results.DebugAddEqOrder("FlowRate PROPERTY")

            Return Results(m_Condition).FlowRate
        End Get

    End Property

#End Region


#Region "Constructor"


    Sub New(ByVal FlowingCondition As Condition)

        'Sets the flowing condition for the property
        m_Condition = FlowingCondition

        ' Condition.None leaves the cache unchanged and counts nothing.
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1

        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("FlowRate New" & vbTab & m_Condition)

        'Check if Property has been calculated before

        If Results(m_Condition).FlowRate = 0 Then

            'Not yet calculated

            Calculate_FlowRate()

            ' A stored rate of 0 counts as uncalculated, so a zero flow input is recomputed by
            ' each new instance.
            Results(m_Condition).FlowRate = m_FlowRate

        End If

        'Else, already calculated, do nothing. Property will be returned from as a public property

    End Sub

#End Region

#Region "Private Calculations"

    Private m_FlowRate As Single
    Private m_Condition As Condition

    Private Sub Calculate_FlowRate()
        ' Any other condition leaves the rate at 0.
        Select Case m_Condition
            Case Condition.Min
                m_FlowRate = FormVariables.FlowMin
            Case Condition.Norm
                m_FlowRate = FormVariables.FlowNorm
            Case Condition.Max
                m_FlowRate = FormVariables.FlowMax
        End Select

        Dim Pa As Single
        Dim Ta As Single
        Dim Qn As Single

        ' Without custom fluid properties the entered flow is cached as is.
        If FormVariables.CustomFluidProperties Then 'Change from Standard to Actual
            Select Case m_Condition
                Case Condition.Min
                    Pa = ConvertToPSIA(FormVariables.PressureMin)
                    Ta = ConvertToR(FormVariables.TemperatureMin)
                Case Condition.Norm
                    Pa = ConvertToPSIA(FormVariables.PressureNorm)
                    Ta = ConvertToR(FormVariables.TemperatureNorm)
                Case Condition.Max
                    Pa = ConvertToPSIA(FormVariables.PressureMax)
                    Ta = ConvertToR(FormVariables.TemperatureMax)
            End Select


            ' Only equation 6 gets the conversion; other equations keep the entered flow.
            If FindEquation() = 6 Then
                Select Case m_Condition
                    Case Condition.Min
                        Qn = FormVariables.FlowMin
                    Case Condition.Norm
                        Qn = FormVariables.FlowNorm
                    Case Condition.Max
                        Qn = FormVariables.FlowMax
                End Select
                ' Example: Pa twice constPb and Ta equal to constTbR turn a flow of 1000 into 500.
                m_FlowRate = Qn * (constPb / Pa) * (Ta / constTbR)
                Results.DebugListAdd("-", m_Condition, "Flow Rate - Converted to Actual", m_FlowRate)
            End If

        End If

    End Sub

#End Region

End Class
