' Computes the coin orifice height hf for one condition from the thermally adjusted pipe diameter
' Df. For the segmented wedge it also uses the Fa expansion factors and the unadjusted diameter D.
' The constructor caches hf per condition and writes the coin height h to a single Results.h that
' is shared by all conditions. Unlike the other getters, Hf returns this instance's own field
' rather than the cache.
Imports System.Math

Public Class LE_Calc_hf

#Region "Interface"

    ReadOnly Property Hf As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property
            Results.DebugAddEqOrder("Hf PROPERTY")

            ' m_hf is set only by Calculate_Hf, so an instance that found hf already cached, or
            ' that hit the call limit, returns 0 here.
            Return m_hf
        End Get

    End Property

#End Region

#Region "Constructor"

    Sub New(ByVal FlowingCondition As Condition)
        'Sets the flowing condition for the property
        m_Condition = FlowingCondition
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub
        Results.DebugAddEqOrder("hf New" & vbTab & m_Condition)
        'Check if Property has been calculated before
        If Results(m_Condition).hf = 0 Then
            'Not yet calculated
            Calculate_Hf()
            Results(m_Condition).hf = m_hf
            ' h is stored once for all conditions, so the last instance to calculate sets it.
            Results.h = m_h

        End If
        'Else, already calculated, do nothing. Property will be returned from as a public property
    End Sub

#End Region

#Region "Private Calculations"

    Private m_hf As Single
    Private m_h As Single
    Private m_Condition As Condition

    Private Sub Calculate_Hf()

        'This function follows FlowCalc_REF.pdf page: 28
        'diameter is changed differently for exact sizing

        Dim tmpDfPipe As New LE_Calc_Df_Pipe(m_Condition)
        Dim Df_Pipe As Single = tmpDfPipe.Df

        ' Meter types other than these two leave m_hf at 0, so the cache stays "uncalculated".
        Select Case FormVariables.MeterType

            Case "Coin Segmented Wedge"

                Dim tmpFa As LE_Calc_Fa = New LE_Calc_Fa(m_Condition)

                Dim tmpFaD_Pipe As Single = tmpFa.FaD_Pipe
                Dim tmpFad_Primary As Single = tmpFa.Fad_Primary

                Dim tmpD As LE_Calc_D = New LE_Calc_D()
                Dim D As Single = tmpD.D

                ' An unmatched MeterBeta leaves m_h at 0, so hf becomes Df minus the scaled full
                ' D.
                Select Case FormVariables.MeterBeta
                    Case "Coin-1 (R=0.2)"
                        m_h = 0.2 * D
                    Case "Coin-2 (R=0.3)"
                        m_h = 0.3 * D
                    Case "Coin-3 (R=0.4)"
                        m_h = 0.4 * D
                    Case "Coin-4 (R=0.5)"
                        m_h = 0.5 * D
                    Case "Coin-5 (R=0.6)"
                        m_h = 0.6 * D
                    Case "Coin-6 (R=0.7)"
                        m_h = 0.7 * D
                End Select

                ' h depends only on D and the ratio, so it is logged under Condition.None.
                Results.DebugListAdd("3.1.2.1", Condition.None, "h - Coin Height", m_h)

                ' Example: with both Fa factors at 1 the root is 1, so Df 10, D 10 and Coin-2 (h
                ' 3) give 10 − 7 = 3.
                m_hf = Df_Pipe - Sqrt(2 * tmpFad_Primary ^ 2 - tmpFaD_Pipe ^ 2) * (D - m_h)

                Results.DebugListAdd("3.2.2.1", m_Condition, "Coin orifice height", m_hf)


            Case "Coin Exact Sizing"

                m_hf = m_h * Df_Pipe 'defined as curve relationship to d

                Results.DebugListAdd("3.2.2.2", m_Condition, "Coin orifice height - exact sizing", m_hf)

        End Select
    End Sub

#End Region


End Class
