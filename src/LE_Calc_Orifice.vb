''' <summary>
''' Adjusted primary-element bore df for one flowing condition; the constructor computes and
''' caches it, the property reads the cache.
''' </summary>
Public Class LE_Calc_df_orifice

#Region "Interface"

    ReadOnly Property df As Single
        Get
            Results.CallTotal += 1
            ' Once the shared call counter passes its limit, Exit Property returns the Single
            ' default 0, not the cached value.
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property
            Results.DebugAddEqOrder("df PROPERTY")

            Return Results(m_Condition).df_Orifice
        End Get
    End Property

#End Region

#Region "Constructor"

    Sub New(ByVal FlowingCondition As Condition)
        'Sets the flowing condition for the property
        m_Condition = FlowingCondition
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        ' The call counter is shared by all calculation classes; past its limit nothing is
        ' calculated or cached here.
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub
        Results.DebugAddEqOrder("df New" & vbTab & m_Condition)
        'Check if Property has been calculated before
        If Results(m_Condition).df_Orifice = 0 Then
            'Not yet calculated
            Calculate_df()
            ' A cached 0 counts as not yet calculated, so a df of 0 (no meter type match, no
            ' Pitot row) is recomputed on every construction.
            Results(m_Condition).df_Orifice = m_df
        End If
        'Else, already calculated, do nothing. Property will be returned from as a public property
    End Sub

#End Region

#Region "Private Calculations"

    Private m_df As Single
    Private m_Condition As Condition

    ''' <summary>
    ''' Chooses the df formula by meter type; each branch pulls its inputs from the other cached
    ''' calculation classes for the same condition.
    ''' </summary>
    Private Sub Calculate_df()

        'This function follows FlowCalc_REF.pdf page: 25-26

        Select Case FormVariables.MeterType

            Case "Pitot Tube"

                ' Pitot df is the tabulated Kp diameter for the sensor type and size, scaled
                ' by the primary expansion factor.
                Dim tmpFa As LE_Calc_Fa = New LE_Calc_Fa(m_Condition)
                Dim FadPrimary As Single = tmpFa.Fad_Primary
                Dim Kp_Diameter As Single
                Dim type As String = ""
                Dim size As String = ""
                Dim standardSize As Single

                ' Ellipse and AYR / ARYSS share the ELLIPSE table type and Round maps to
                ' ANNULAR; any other series leaves type empty.
                Select Case FormVariables.MeterSeries

                    Case "Ellipse"
                        type = "ELLIPSE"

                    Case "Round"
                        type = "ANNULAR"

                    Case "AYR / ARYSS"
                        type = "ELLIPSE"
                End Select

                Select Case FormVariables.MeterSensorSize
                    Case "1/2"" (12mm)"
                        size = "s1/2"

                    Case "7/8"" (22mm)"
                        size = "s7/8"

                    Case "1 1/4"" (32mm)"
                        ' The AYR series at this sensor size picks AYR1 below 10 in or 250 mm
                        ' nominal pipe and AYR2 at or above it. A non-numeric nominal size
                        ' keeps AYR1; other pipe units leave the threshold 0, giving AYR2.
                        If FormVariables.MeterSeries = "AYR / ARYSS" Then
                            Select Case FormVariables.PipeUnits
                                Case "in"
                                    standardSize = 10
                                Case "mm"
                                    standardSize = 250
                            End Select

                            size = "AYR1"

                            If IsNumeric(FormVariables.PipeNominalSize) Then
                                If CDbl(FormVariables.PipeNominalSize) < standardSize Then
                                    size = "AYR1"
                                Else
                                    size = "AYR2"
                                End If
                            End If

                        Else
                            size = "s1 1/4"
                        End If

                    Case "2 1/4"" (57mm)"
                        size = "s2 1/4"

                    Case "5/16"" (8mm)"
                        size = "s5/16"

                    Case "3/8"" (9mm)"
                        size = "s3/8"

                    Case "1/2"" (12mm)"
                        size = "s1/2"

                    Case "1"" (25mm)"
                        size = "s1"
                End Select

                ' Only the first Pitot row matching both type and size is used; with no match
                ' or no table Kp_Diameter stays 0 and so does df.
                If DB.PitotProperties IsNot Nothing Then
                    ' Loop through all Pitot Types in database
                    For i = 0 To DB.PitotProperties.GetUpperBound(0)
                        If type = DB.PitotProperties(i).Type And size = DB.PitotProperties(i).Size Then
                            Kp_Diameter = DB.PitotProperties(i).Kp_Diameter
                            Exit For
                        End If
                    Next
                End If

                ' Example: Kp_Diameter 0.5 with Fad_Primary 1.0009 gives df 0.50045.
                m_df = Kp_Diameter * FadPrimary

                Results.DebugListAdd("3.2.3", m_Condition, "df - Pitot Orifice Diameter Adjusted", m_df)

            Case "Venturi"

                Dim tmpFa As LE_Calc_Fa = New LE_Calc_Fa(m_Condition)
                Dim tmpFadPrimary As Single = tmpFa.Fad_Primary
                Dim tmpDiameterCalc As LE_Calc_diameter = New LE_Calc_diameter(m_Condition)
                Dim tmpdiameter As Single = tmpDiameterCalc.d
                ' Venturi throat width d grown by the primary material's thermal-expansion
                ' factor.
                m_df = tmpdiameter * tmpFadPrimary
                Results.DebugListAdd("3.2.1.2", m_Condition, "df - Venturi Width Adjusted", m_df)

            Case "Venturi Exact Sizing", "Coin Exact Sizing", "Coin Segmented Wedge"

                Dim tmpDf As LE_Calc_Df_Pipe = New LE_Calc_Df_Pipe(m_Condition)
                Dim tmpDfPipe As Single = tmpDf.Df
                Dim tmpBetafCalc As LE_Calc_Betaf = New LE_Calc_Betaf(m_Condition)
                Dim tmpBetaf As Single = tmpBetafCalc.Betaf
                ' Exact sizing uses adjusted beta times adjusted pipe ID, e.g. 0.6 × 10.009 =
                ' 6.0054.
                m_df = tmpBetaf * tmpDfPipe
                Results.DebugListAdd("3.2.3", m_Condition, "df - Venturi/Coin Exact Size Width Adjusted", m_df)

            ' Other meter types leave m_df at 0, which is cached as not calculated.
            Case Else

        End Select

    End Sub

#End Region

End Class


''' <summary>
''' Pipe inside diameter adjusted for thermal expansion of the pipe material, cached per
''' condition.
''' </summary>
Public Class LE_Calc_Df_Pipe

#Region "Interface"

    ReadOnly Property Df As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property
            Results.DebugAddEqOrder("Df PROPERTY")

            Return Results(m_Condition).Df_Pipe
        End Get
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Creates Df(pipe) Property Class for Specified Condition (only one is calculated at a time)
    ''' </summary>
    ''' <param name="FlowingCondition">Min, Norm, Max</param>
    Sub New(ByVal FlowingCondition As Condition)
        'Sets the flowing condition for the property
        m_Condition = FlowingCondition
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub
        Results.DebugAddEqOrder("Df New" & vbTab & m_Condition)
        'Check if Property has been calculated before
        If Results(m_Condition).Df_Pipe = 0 Then
            'Not yet calculated
            Calculate_Df()
            Results(m_Condition).Df_Pipe = m_Df
        End If
        'Else, already calculated, do nothing. Property will be returned from as a public property
    End Sub

#End Region

#Region "Private Calculations"

    Private m_Df As Single
    Private m_Condition As Condition

    Private Sub Calculate_Df()

        Dim tmpFa As LE_Calc_Fa = New LE_Calc_Fa(m_Condition)
        Dim tmpFaD_Pipe As Single = tmpFa.FaD_Pipe

        ' Example: CoriolisID 10 with FaD_Pipe 1.000925 gives Df 10.00925.
        m_Df = FormVariables.CoriolisID * tmpFaD_Pipe
        Results.DebugListAdd("3.3.2", m_Condition, "Df - Pipe ID Adjusted", m_Df)

    End Sub

#End Region

End Class


Public Class LE_Calc_diameter

#Region "Interface"

    ReadOnly Property d As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property
            Results.DebugAddEqOrder("diameter PROPERTY")

            Return Results(m_Condition).diameter
        End Get
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Creates diameter(orifice) Property Class for Specified Condition (only one is calculated at a time)
    ''' </summary>
    ''' <param name="FlowingCondition">Min, Norm, Max</param>
    Sub New(ByVal FlowingCondition As Condition)
        'Sets the flowing condition for the property
        m_Condition = FlowingCondition
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub
        Results.DebugAddEqOrder("diameter New" & vbTab & m_Condition)
        'Check if Property has been calculated before
        If Results(m_Condition).diameter = 0 Then
            'Not yet calculated
            Calculate_d()
            Results(m_Condition).diameter = m_d

        End If
        'Else, already calculated, do nothing. Property will be returned from as a public property
    End Sub

#End Region

#Region "Private Calculations"

    Private m_d As Single
    Private m_Condition As Condition

    Private Sub Calculate_d()
        ' Section 3.1.1.1 : Page 11
        Dim beta As Single
        Dim d As Single
        Dim df As Single
        Dim Fad_Primary As Object

        Select Case FormVariables.MeterType
            Case "Venturi"

                Dim tmpBeta As LE_Calc_Beta = New LE_Calc_Beta()
                beta = tmpBeta.Beta

                Dim tmpD As LE_Calc_D = New LE_Calc_D()
                d = tmpD.D

                ' Beta and D take no condition, so the Venturi d is the same for every
                ' condition; e.g. beta 0.5 and D 4 give 2.
                m_d = beta * d

                Results.DebugListAdd("3.1.1.1", m_Condition, "Venturi diameter", m_d)

            Case "Venturi Exact Sizing"

                Dim tmpdf As LE_Calc_df_orifice = New LE_Calc_df_orifice(m_Condition)
                df = tmpdf.df

                Dim tmpFa As LE_Calc_Fa = New LE_Calc_Fa(m_Condition)
                Fad_Primary = tmpFa.Fad_Primary

                ' Exact sizing works back from the adjusted df by removing the primary
                ' expansion factor, so d × Fad_Primary equals df.
                m_d = df / Fad_Primary

                Results.DebugListAdd("3.2.3", m_Condition, "Venturi diameter exact sizing", m_d)
        End Select

    End Sub

#End Region

End Class


''' <summary>
''' Velocity-of-approach factor E from the adjusted beta, cached per condition.
''' </summary>
Public Class LE_Calc_E

#Region "Interface"

    ReadOnly Property E As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property
            Results.DebugAddEqOrder("E PROPERTY")

            Return Results(m_Condition).E
        End Get
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Creates E Property Class for Specified Condition (only one is calculated at a time)
    ''' </summary>
    ''' <param name="FlowingCondition">Min, Norm, Max</param>
    Sub New(ByVal FlowingCondition As Condition)
        'Sets the flowing condition for the property
        m_Condition = FlowingCondition
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub
        Results.DebugAddEqOrder("E New" & vbTab & m_Condition)
        'Check if Property has been calculated before
        If Results(m_Condition).E = 0 Then
            'Not yet calculated
            Calculate_E()
            Results(m_Condition).E = m_E
        End If
        'Else, already calculated, do nothing. Property will be returned from as a public property
    End Sub

#End Region

#Region "Private Calculations"

    Private m_E As Single
    Private m_Condition As Condition

    Private Sub Calculate_E()
        ' Section 4.1.1.1 : Page 24

        Dim betaf As Single

        Dim tmpBeta As LE_Calc_Betaf = New LE_Calc_Betaf(m_Condition)
        betaf = tmpBeta.Betaf

        ' E = 1/sqrt(1 - betaf^4); betaf 0.6 gives 1/sqrt(0.8704) ≈ 1.0719. Betaf of 1 gives
        ' infinity and above 1 gives NaN.
        m_E = 1 / Math.Sqrt(1 - betaf ^ 4)
        Results.DebugListAdd("4.1.1.1", m_Condition, "E", m_E)

    End Sub

#End Region


End Class
