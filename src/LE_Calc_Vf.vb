' Computes a flow velocity for one flowing condition (Min, Norm or Max) and caches it in the
' shared Results entry for that condition. Each construction and each Vf read adds to
' Results.CallTotal and stops early once it passes CallTotalLimit. Calculate_v takes the meter
' bore from the CoriolisProperties row matching Results.MeterModel and the flow from FormVariables
' unless a rate is passed. It then applies the gas or liquid formula chosen by FindEquation.
Option Explicit On
Imports VB = Microsoft.VisualBasic


Public Class LE_Calc_Vf

    Private m_v As Single
    Private m_Condition As Condition

    Public Sub New(ByVal FlowingCondition As Condition)

        m_Condition = FlowingCondition

        If m_Condition = Condition.None Then

            Exit Sub

        Else

            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then
                Exit Sub
            End If

            Results.DebugAddEqOrder("Vf New" & vbTab & CInt(m_Condition))

            ' A cached V of zero counts as not yet computed, so a true zero result is recomputed
            ' on every construction.
            If Results(m_Condition).V = 0 Then

                Calculate_v()

                Results(m_Condition).V = m_v

            End If

        End If

    End Sub

    Public ReadOnly Property Vf() As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then
                Return 0
            End If
            Results.DebugAddEqOrder("V PROPERTY")
            ' Returns the cached Results value rather than m_v.
            Return Results(m_Condition).V
        End Get
    End Property


    ''' <summary>
    ''' Does not write to Results; a Flow_Rate of 0 falls back to the form flow for m_Condition.
    ''' </summary>
    Public Function CalculateVelocity(ByVal Flow_Rate As Single) As Single
        Calculate_v(Flow_Rate)
        Return m_v
    End Function

    Private Sub Calculate_v(Optional ByVal Flow_Rate As Single = 0)


        Dim IDm, Q, pw As Single

        Dim Eq_Index As Integer

        Eq_Index = FindEquation()

        ' If no model matches, IDm stays 0 and the formulas below divide by zero.
        If CoriolisProperties IsNot Nothing Then

            For i = 0 To (CoriolisProperties.GetUpperBound(0))

                If CoriolisProperties(i).ModelNo = Results.MeterModel Then

                    IDm = CoriolisProperties(i).ID

                    Exit For

                End If

            Next

        End If

        If Flow_Rate = 0 Then

            Select Case m_Condition

                Case Condition.Min
                    Q = FormVariables.FlowMin
                Case Condition.Norm
                    Q = FormVariables.FlowNorm
                Case Condition.Max
                    Q = FormVariables.FlowMax
                Case Else
                    'We should never get here...

            End Select

        Else
            Q = Flow_Rate
        End If


        ' Volume Flow Rate units Q = l/min(m3/min) 

        Select Case Eq_Index

            ' Eq_Index values outside 1 to 5 leave m_v at its previous value.
            Case 1, 4, 5                  ' gas

                m_v = 9.6 * Q * (C6() ^ 2) * (C8()) / (Math.PI * (IDm ^ 2) * C1() * C2())

            Case 2, 3 'liquid

                If FormVariables.CustomFluidProperties And FormVariables.CustomFluidDataInputType = "SG" Then

                    ' The density comes from specific gravity times g_pw60F instead of a density
                    ' lookup.
                    pw = FormVariables.SpgNorm * g_pw60F()

                    m_v = 9.6 * Q * (C6() ^ 2) * (C8()) / (pw * Math.PI * (IDm ^ 2) * C1() * C2())

                Else ' properties table

                    Dim dens As New LE_Calc_Density(m_Condition)
                    Dim RHONorm As Single

                    RHONorm = dens.Density

                    m_v = 9.6 * Q * (C6() ^ 2) * (C8()) / (RHONorm * Math.PI * (IDm ^ 2) * C1() * C2() * C4())

                End If

        End Select

    End Sub

End Class
