''' <summary>
''' Flowing beta ratio per condition, cached in Results(condition).Betaf. The constructor fills the
''' cache and the property only reads it.
''' </summary>
Public Class LE_Calc_Betaf

    Private m_Betaf As Single
    Private m_Condition As Condition
    Private m_A As Single
    Private m_B As Single
    Private m_C As Single
    Private m_CD As Single

    Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition

        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        ' Past the shared call limit the constructor returns without calculating or caching
        ' anything.
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("Betaf New" & vbTab & CStr(m_Condition))

        ' A cached value of zero counts as not yet computed, because a Single compared with
        ' Nothing is compared with 0. A zero result is therefore recalculated on every
        ' construction.
        If Results(m_Condition).Betaf = Nothing Then
            Calculate_Betaf()
            Results(m_Condition).Betaf = m_Betaf
        End If
    End Sub

    Public ReadOnly Property Betaf As Single
        Get
            Results.CallTotal += 1
            ' Exit Property returns 0 here, which callers cannot tell apart from an empty cache.
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("Betaf PROPERTY")
            Return Results(m_Condition).Betaf
        End Get
    End Property

    Private Sub Calculate_Betaf()

        Select Case FormVariables.MeterType
            Case Is = "Venturi"

                ' For each Venturi tap (throat tap) in Venturi:
                '    If a pressure tap location (throat or upstream tap) is closer to the center of the pipe than 0.2d 
                '       (d = local diameter of pipe), use the average of the local diameter of the pipe using the direct
                '       measurements of the pipe at the locations of the two Venturi pressure taps for the inlet (upstream)
                '       diameter of the meter used to calculate beta. If a pressure tap is not closer than 0.2d 
                '       (d = local diameter of pipe) of the center of the pipe. Then use the measured meter tube inner  diameter
                '       as the inlet (upstream) diameter of the meter to calculate Beta and beta ratio (d/D).
                
                ' Beta for Ellipse, Pitot tube is the square root of the ratio of the projected area of the 
                ' sensing element (insertion probe or pitot tube) divided by the cross-sectional area of the pipe.
                
                ' According to the Flow Meter Handbook, Section 3.5.2, the Flowing Beta for a Venturi Meter is 
                ' df over Df. The sensing element for a Venturi is the pressure tap.
                
                Dim LE_Calc_df_orifice_Coriolis As New LE_Calc_df_orifice(m_Condition)
                Dim Venturi_df As Single = LE_Calc_df_orifice_Coriolis.df
                Dim LE_Calc_Df_Pipe_Coriolis As New LE_Calc_Df_Pipe(m_Condition)
                Dim Coriolis_Df As Single = LE_Calc_Df_Pipe_Coriolis.Df
                
                m_Betaf = Venturi_df / Coriolis_Df
                Results.DebugListAdd("3.5.1.1", m_Condition, "Venturi Flowing Beta", m_Betaf)
            
            Case Is = "Pitot Tube"
                Dim LE_Calc_Df_Pipe_Coriolis As New LE_Calc_Df_Pipe(m_Condition)
                Dim Coriolis_Df As Single = LE_Calc_Df_Pipe_Coriolis.Df
                Dim LE_Calc_df_orifice_Pitot As New LE_Calc_df_orifice(m_Condition)
                Dim Pitot_df As Single = LE_Calc_df_orifice_Pitot.df
                
                ' Only Df is converted from mm to inches; df is used as returned. Example: df = 1
                ' and Df = 4 give (4/pi x 0.25)^0.5 = 0.564.
                If FormVariables.PipeUnits = "mm" Then Coriolis_Df = Coriolis_Df / 25.4
                m_Betaf = (4 / Math.PI * (Pitot_df / Coriolis_Df)) ^ 0.5
                Results.DebugListAdd("3.5.3", m_Condition, "Pitot / Ellipse Flowing Beta", m_Betaf)
         
            Case Is = "Coin Segmented Wedge"
                Dim LE_Calc_Df_Pipe_Coriolis As New LE_Calc_Df_Pipe(m_Condition)
                Dim Coriolis_Df As Single = LE_Calc_Df_Pipe_Coriolis.Df
                Dim LE_Calc_hf_Coriolis As New LE_Calc_hf(m_Condition)
                Dim coriolis_hf As Single = LE_Calc_hf_Coriolis.Hf
                
                ' Y is wedge height over pipe diameter and must lie in 0..1, otherwise Acos or the
                ' square root yields NaN. Example: Y = 0.5 gives Acos(0) = pi/2 and a zero second
                ' term, so beta = 0.5^0.5 = 0.707.
                Dim Y As Single = coriolis_hf / Coriolis_Df
                ' Beta for a segmental wedge
                m_Betaf = (1 / Math.PI * (Math.Acos(1 - (2 * Y)) - 2 * (1 - 2 * Y) * (Y - Y ^ 2) ^ 0.5)) ^ 0.5
                
                Results.DebugListAdd("3.5.2.3", m_Condition, "Coin Flowing Beta", m_Betaf)

            Case Is = "Venturi Exact Sizing", "Coin Exact Sizing"

                Dim LE_Calc_Kp As New LE_Calc_Kp(m_Condition)
                Dim Y As Single = LE_Calc_Kp.Y(0)
                Dim Kp_Next As Single
                Dim cd As Integer
                Dim kp As Integer

                FindABC()
                ' The first guess takes CD = A, as if beta^C were zero. Example: CD/Y = 1 gives
                ' beta = 1/2^0.25 = 0.841.
                m_CD = m_A
                m_Betaf = 1 / (((m_CD / Y) ^ 2 + 1) ^ 0.25)

                For cd = 1 To 20
                    Dim m_CD_Next As Single = m_A - m_B * m_Betaf ^ m_C
                    Dim BF_Next As Single = 1 / (((m_CD_Next / Y) ^ 2 + 1) ^ 0.25)
                    ' Convergence means a relative change below 0.00001 percent between passes.
                    Dim error_percent As Single = Math.Abs(BF_Next - m_Betaf) / m_Betaf * 100

                    m_Betaf = BF_Next
                    Results.DebugListAdd("", m_Condition, "Betaf, CD iteration", m_Betaf)

                    If error_percent < 0.00001 Then
                        Results.DebugListAdd("", m_Condition, "Betaf, CD iteration complete", m_Betaf)
                        Dim BF_LastIteration As Single = BF_Next

                        For kp = 1 To 20
                            ' Only Norm recomputes Kp from beta. Min and Max reuse
                            ' Results.KpFinal, so their result depends on an earlier Norm run
                            ' having stored it.
                            If m_Condition = Condition.Norm Then
                                Kp_Next = LE_Calc_Kp.Y(m_Betaf)
                            Else
                                Kp_Next = Results.KpFinal
                            End If

                            BF_Next = 1 / (((m_CD_Next / Kp_Next) ^ 2 + 1) ^ 0.25)
                            error_percent = Math.Abs(BF_Next - m_Betaf) / m_Betaf * 100

                            m_Betaf = BF_Next
                            Results.DebugListAdd("", m_Condition, "Betaf, Kp/Y iteration", m_Betaf)

                            If error_percent < 0.00001 Then
                                Results.DebugListAdd("", m_Condition, "Betaf, Kp/Y iteration complete", m_Betaf)
                                Exit For
                            End If
                        Next

                        Y = Kp_Next
                        Results.KpFinal = Y

                        ' A NaN Kp stops the outer loop, and m_Betaf keeps the last inner-loop
                        ' value.
                        If Single.IsNaN(Y) Then Exit For

                        ' Both loops are done when the Kp pass leaves beta where the CD pass put
                        ' it.
                        error_percent = Math.Abs(BF_Next - BF_LastIteration) / BF_LastIteration * 100

                        If error_percent < 0.00001 Then
                            Results.DebugListAdd("", m_Condition, "Betaf, Both iterations complete", m_Betaf)
                            Results.KpFinal = Y
                            Exit For
                        End If
                    End If
                Next

                ' A For counter ends at 21 only when its loop ran out without Exit For, so these
                ' lines flag non-convergence. kp stays 0 if the inner loop never ran.
                If kp > 20 Then Results.DebugListAdd("", m_Condition, "Betaf, Kp/Y iteration - Failed", m_Betaf)
                If cd > 20 Then Results.DebugListAdd("", m_Condition, "Betaf, CD iteration - Failed", m_Betaf)
        End Select

    End Sub

    Private Sub FindABC()
        Dim m_Name As String = ""
        Dim i As Integer

        Select Case FormVariables.MeterSeries
            Case Is = "Low Loss (V/LPL)"
                m_Name = "LPL"
            Case Is = "Classical (SSL)"
                m_Name = "SSL"
            Case Is = "Nozzle (SSM)"
                m_Name = "SSM"
            Case Is = "Standard"
                m_Name = "COIN"
            Case Is = "Remote Seals"
                m_Name = "COIN"
        End Select

        ' Standard and Remote Seals share the COIN row. The first row with a matching name wins,
        ' and with no match A, B and C stay 0.
        If NonPitotProperties IsNot Nothing Then
            For i = 0 To NonPitotProperties.GetUpperBound(0)
                If NonPitotProperties(i).Name = m_Name Then
                    m_A = NonPitotProperties(i).Cd_A
                    m_B = NonPitotProperties(i).Cd_B
                    m_C = NonPitotProperties(i).Cd_C

                    Exit For
                End If
            Next
        End If

        Results.DebugListAdd("Constants", m_Condition, m_Name, m_A)
        Results.DebugListAdd("Constants", m_Condition, m_Name, m_B)
        Results.DebugListAdd("Constants", m_Condition, m_Name, m_C)

    End Sub

End Class
