' Determines the meter's beta ratio from the selected meter type. Venturi models use fixed values,
' a custom value or a lookup by nominal size. Exact sizing divides a flow-diameter ratio by the
' pipe diameter. Pitot tubes use a sensor-diameter formula and coin wedges a segment-area formula.
' The constructor computes beta once and caches it in Results.Beta, which the property returns.
Option Strict On
Public Class LE_Calc_Beta
    Private m_Beta As Single
    ''' <summary>
    ''' Results.Beta equal to 0 means not yet computed, so a lookup that finds nothing leaves 0 and
    ''' is retried on the next construction.
    ''' </summary>
    Public Sub New()
        If Results.Beta = 0 Then
AddMethodCall:
            Results.CallTotal += 1
            ' Past the global call budget the constructor returns without calculating, and the
            ' Beta property likewise returns 0 instead of the cache.
            If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

AddMethodEqOrder:
            Results.DebugAddEqOrder("Beta New")
            Calculate_Beta()
            Results.Beta = m_Beta
        End If
    End Sub
    Public ReadOnly Property Beta() As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("BETA PROPERTY")
            Return Results.Beta
        End Get
    End Property
    Private Sub Calculate_Beta()
        'hold Dia
        Dim d As LE_Calc_D
        Dim Dm As Single
        ' Option Strict forces the explicit CSng conversions below, because Math.Sqrt and Val
        ' return Double. Any meter type or model not matched here leaves m_Beta at 0.
        Select Case FormVariables.MeterType
            Case "Venturi"
                Select Case FormVariables.MeterBeta
                    Case "(V-10)"
                        If DB.BetaTable Is Nothing = False Then
                            ' Linear scan for the row whose Size equals the form's nominal size;
                            ' the first match wins, and no match or a missing table leaves m_Beta
                            ' at 0.
                            For i As Integer = 0 To DB.BetaTable.GetUpperBound(0)
                                If FormVariables.PipeNominalSize = DB.BetaTable(i).Size Then
                                    m_Beta = DB.BetaTable(i).v10
                                    Exit For
                                End If
                            Next
                        End If
                    Case "(V-20)"
                        If DB.BetaTable Is Nothing = False Then
                            For i As Integer = 0 To DB.BetaTable.GetUpperBound(0)
                                If FormVariables.PipeNominalSize = DB.BetaTable(i).Size Then
                                    m_Beta = DB.BetaTable(i).v20
                                    Exit For
                                End If
                            Next
                        End If
                    Case "(V-38)"
                        If DB.BetaTable Is Nothing = False Then
                            For i As Integer = 0 To DB.BetaTable.GetUpperBound(0)
                                If FormVariables.PipeNominalSize = DB.BetaTable(i).Size Then
                                    m_Beta = DB.BetaTable(i).v38
                                    Exit For
                                End If
                            Next
                        End If
                    Case "(V-65)"
                        If DB.BetaTable Is Nothing = False Then
                            For i As Integer = 0 To DB.BetaTable.GetUpperBound(0)
                                If FormVariables.PipeNominalSize = DB.BetaTable(i).Size Then
                                    m_Beta = DB.BetaTable(i).v65
                                    Exit For
                                End If
                            Next
                        End If
                    Case "0.35 (SSL-1)", "0.35 (SSM-1)"
                        m_Beta = 0.35
                    Case "0.49 (SSL-2)", "0.49 (SSM-2)"
                        m_Beta = 0.49
                    Case "0.63 (SSL-3)", "0.63 (SSM-3)"
                        m_Beta = 0.63
                    Case "0.75 (SSL-4)", "0.75 (SSM-4)"
                        m_Beta = 0.75
                    Case "Custom"
                        ' Val reads the leading number, so "0.6 approx" gives 0.6 and text with no
                        ' leading digits gives 0.
                        m_Beta = CSng(Val(FormVariables.MeterBetaCustom))
                End Select
                Results.DebugListAdd("", Condition.None, "Venturi Beta", m_Beta)
            Case "Venturi Exact Sizing"
AddMethod_LE_Calc_Df:
                ' Each calculator is evaluated at the Norm condition, whatever condition is being
                ' sized.
                Dim f As New LE_Calc_df_orifice(Condition.Norm)

                Dim df As Single = f.df
AddMethod_LE_Calc_D2:
                Dim Fa As New LE_Calc_Fa(Condition.Norm)
                Dim Fad_Primary As Single = CSng(Fa.Fad_Primary)
AddMethod_LE_Calc_D3:
                d = New LE_Calc_D
                Dim Dia As Single = d.D
                'gives the Exact Beta Ratio
                Dim Ba As Single = df / Fad_Primary
AddMethodCalcBeta:
                ' Example: df = 2, Fad_Primary = 1.0 and Dia = 8 give Ba = 2 and beta = 0.25; the
                ' value is also kept as BetaFinal.
                m_Beta = Ba / Dia
                Results.BetaFinal = m_Beta

                Results.DebugListAdd("3.4.1", Condition.None, _
                    "Venturi Exact Sizing Beta", m_Beta)
            Case "Pitot Tube"
AddMethod_LE_Calc_D:
                d = New LE_Calc_D
                Dm = d.D

                Dim TypeFromTable As String = ""
                Dim SizeFromTable As String = ""
                ' Round sensors use the ANNULAR rows, while Ellipse and AYR / ARYSS both use
                ' ELLIPSE; an unknown series leaves the type empty, so no row can match.
                Select Case FormVariables.MeterSeries
                    Case "Ellipse"
                        TypeFromTable = "ELLIPSE"
                    Case "Round"
                        TypeFromTable = "ANNULAR"
                    Case "AYR / ARYSS"
                        TypeFromTable = "ELLIPSE"
                End Select

                Dim PipeLimit As Single = 0

Selection_Of_SizeFromTable:
                Select Case FormVariables.MeterSensorSize
                    Case "1/2"" (12mm)"
                        SizeFromTable = "s1/2"
                    Case "7/8"" (22mm)"
                        SizeFromTable = "s7/8"
                    Case "1 1/4"" (32mm)"
                        If FormVariables.MeterSeries <> "AYR / ARYSS" Then
                            SizeFromTable = "s1 1/4"
                        Else
                            ' The AYR switch point is 10 for inches and 250 for millimetres. With
                            ' other units PipeLimit stays 0, so any numeric size picks AYR2, while
                            ' a non-numeric size keeps AYR1. Example: 12 in is not below 10,
                            ' giving AYR2.
                            Select Case FormVariables.PipeUnits
                                Case "in"
                                    PipeLimit = 10
                                Case "mm"
                                    PipeLimit = 250
                            End Select

                            SizeFromTable = "AYR1"
                            If IsNumeric(FormVariables.PipeNominalSize) Then
                                If CDbl(FormVariables.PipeNominalSize) < PipeLimit Then
                                    SizeFromTable = "AYR1"
                                Else
                                    SizeFromTable = "AYR2"
                                End If
                            End If
                        End If
                    Case "2 1/4"" (57mm)"
                        SizeFromTable = "s2 1/4"
                    Case "5/16"" (8mm)"
                        SizeFromTable = "s5/16"
                    Case "3/8"" (9mm)"
                        SizeFromTable = "s3/8"
                    Case "1/2"" (12mm)"
                        SizeFromTable = "s1/2"
                    Case "1"" (25mm)"
                        SizeFromTable = "s1"
                End Select

                Dim dam As Single = 0

PitotTubeGetDaFromTable:
                ' Both type and size must match; the first matching row supplies Kp_Diameter, and
                ' no match leaves dam at 0, which makes beta 0.
                If DB.PitotProperties Is Nothing = False Then
                    For i As Integer = 0 To DB.PitotProperties.GetUpperBound(0)
                        If TypeFromTable = DB.PitotProperties(i).Type _
                        And SizeFromTable = DB.PitotProperties(i).Size Then
                            dam = DB.PitotProperties(i).Kp_Diameter
                            Exit For
                        End If
                    Next
                End If

                ' Example: dam = 0.5 and Dm = 10 give sqrt(1.2732 × 0.05) = sqrt(0.06366) ≈ 0.252.
                m_Beta = CSng(Math.Sqrt((4 / Math.PI) * (dam / Dm)))
                Results.DebugListAdd("", Condition.None, "Pitot Tube da", dam)
                Results.DebugListAdd("3.4.3", Condition.None, "Pitot Tube Beta", m_Beta)
            Case "Coin Segmented Wedge"
                Dim r As Single
                ' r comes from the selected model label; an unrecognised label leaves r at 0.
                Select Case FormVariables.MeterBeta
                    Case "Coin-1 (R=0.2)"
                        r = 0.2
                    Case "Coin-2 (R=0.3)"
                        r = 0.3
                    Case "Coin-3 (R=0.4)"
                        r = 0.4
                    Case "Coin-4 (R=0.5)"
                        r = 0.5
                    Case "Coin-5 (R=0.6)"
                        r = 0.6
                    Case "Coin-6 (R=0.7)"
                        r = 0.7
                End Select
                ' Beta is the square root of the fraction of a circle's area cut off by a chord at
                ' height ratio r. Example: r = 0.5 gives acos(0) = π/2 and a zero second term, so
                ' sqrt(0.5) ≈ 0.707; r = 0.2 gives sqrt((0.9273 − 0.48)/π) ≈ 0.377.
                m_Beta = CSng(Math.Sqrt((1 / Math.PI) * (Math.Acos(1 - (2 * r)) - _
                    (2 * (1 - (2 * r))) * Math.Sqrt(r - (r ^ 2)))))
                'Coin Paper
                Results.DebugListAdd("3.4.2.3", Condition.None, "Coin Beta", m_Beta)
            Case "Coin Exact Sizing"
                Dim r As Single
                m_Beta = CSng(Math.Sqrt((1 / Math.PI) * (Math.Acos(1 - (2 * r)) - _
                    (2 * (1 - (2 * r))) * Math.Sqrt(r - (r ^ 2)))))
                'Coin Paper
                Results.DebugListAdd("3.4.2.3", Condition.None, "Coin Exact Sizing Beta", m_Beta)
        End Select
    End Sub
End Class
