''' <summary>
''' Computes the flowing factor FS for one condition (Min, Norm or Max) as the temperature factor
''' times the compressibility factor times the square root of the flowing pressure, and caches it in
''' the shared Results store. The constructor does the work: it counts against the shared call
''' limit, computes only when the cached FS is 0, and writes the result back. The FS property only
''' reads that cache. Ftf and Fz also store their own values in Results for the same condition. Pf
''' picks the pressure input for the condition and, for gauge readings, adds the base pressure
''' converted through the pressure-units table.
''' </summary>
Public Class LE_Calc_FS

#Region "Interface"

    ''' <summary>
    ''' Each read counts against the shared call limit; once the limit is passed the getter exits
    ''' early and returns 0, the Single default.
    ''' </summary>
    ReadOnly Property FS As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property
            Results.DebugAddEqOrder("FS PROPERTY")

            Return Results(m_Condition).FS
        End Get
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' FS is computed here at most once per condition, so any later instance for the same condition
    ''' can read it from Results.
    ''' </summary>
    Sub New(ByVal FlowingCondition As Condition)
        'Sets the flowing condition for the property
        m_Condition = FlowingCondition
        ' Condition.None skips both counting and calculation and leaves the cache untouched.
        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        ' Past the limit nothing is computed or cached, so a later read for this condition sees
        ' whatever Results already holds.
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub
        Results.DebugAddEqOrder("Fs New" & vbTab & m_Condition)
        'Check if Property has been calculated before
        If Results(m_Condition).FS = 0 Then
            'Not yet calculated
            Calculate_FS()
            ' Zero means "not yet calculated", so a result that is itself 0 is recomputed by every
            ' new instance.
            Results(m_Condition).FS = m_FS
        End If
        'Else, already calculated, do nothing. Property will be returned from as a public property
    End Sub

#End Region

#Region "Private Calculations"

    Private m_FS As Single
    Private m_Condition As Condition


    ''' <summary>
    ''' Example: Ftf 0.98, Fz 1.02 and Pf 100 give 0.98 × 1.02 × 10 ≈ 10.0.
    ''' </summary>
    Private Sub Calculate_FS()

        'This function follows FlowCalc_REF.pdf page: 51

        m_FS = Ftf() * Fz() * Math.Sqrt(Pf)

        Results.DebugListAdd("2.1.2", m_Condition, "FS (volume)", m_FS)

    End Sub

    Private Function Fpb() As Single
        ' ****
        '  Base pressure factor
        ' ****
        'This function follows FlowCalc_REF.pdf page: 56

        Dim PbAbsolute As Single
        Dim PbAbsoluteReturn As Single

        If FormVariables.BaseUnitSelection = "Metric" Then
            PbAbsolute = FormVariables.BasePressure * 0.14503773801
        Else
            PbAbsolute = FormVariables.BasePressure
        End If

        PbAbsoluteReturn = constPb / PbAbsolute

        Results.DebugListAdd("12.4.1", m_Condition, "Fpb", PbAbsoluteReturn)
        Return PbAbsoluteReturn
    End Function

    Private Function Ftb() As Single
        ' ****
        '  Base temperature factor
        ' ****
        'This function follows FlowCalc_REF.pdf page: 56

        Dim TbAbsolute As Single
        Dim TbAbsoluteReturn As Single


        If FormVariables.BaseUnitSelection = "Metric" Then
            TbAbsolute = 1.8 * FormVariables.BaseTemperature + 491.67
        Else
            TbAbsolute = FormVariables.BaseTemperature + 459.67
        End If

        TbAbsoluteReturn = TbAbsolute / constTbR

        Results.DebugListAdd("12.4.2", m_Condition, "Ftb", TbAbsoluteReturn)
        Return TbAbsoluteReturn
    End Function

    Private Function Ftf() As Single
        ' ****
        '  Temperature factor
        ' ****
        'This function follows FlowCalc_REF.pdf page: 54
        Dim TemperatureFactor As Single

        ' Any other condition leaves the factor at 0, which makes FS 0.
        Select Case m_Condition
            Case Condition.Min
                ' A flowing temperature equal to constTbR in Rankine gives a factor of 1, and a
                ' hotter one gives less than 1.
                TemperatureFactor = Math.Sqrt(constTbR / ConvertToR(FormVariables.TemperatureMin))
            Case Condition.Norm
                TemperatureFactor = Math.Sqrt(constTbR / ConvertToR(FormVariables.TemperatureNorm))
            Case Condition.Max
                TemperatureFactor = Math.Sqrt(constTbR / ConvertToR(FormVariables.TemperatureMax))
        End Select

        Results(m_Condition).Ftf = TemperatureFactor

        Results.DebugListAdd("12.3.1", m_Condition, "Ftf", TemperatureFactor)
        Return TemperatureFactor
    End Function

    Private Function Fz() As Single
        ' ****
        '  Compressibility factor
        ' ****
        'This function follows FlowCalc_REF.pdf page: 54

        Dim ZaPb As LE_Calc_Z = New LE_Calc_Z(Condition.Base, FormVariables.Z_CalcMethod)
        ' Z is taken at base conditions and at the flowing condition, both by the chosen method;
        ' Fz = Zb / sqrt(Zf).
        Dim ZaPf As LE_Calc_Z = New LE_Calc_Z(m_Condition, FormVariables.Z_CalcMethod)

        Dim ZaPbVal As Single = ZaPb.Z
        Dim ZaPfVal As Single = ZaPf.Z
        Dim FzReturn As Single

        ' Example: Zb 1.0 and Zf 0.81 give 1.0 / 0.9 ≈ 1.111.
        FzReturn = ZaPbVal / Math.Sqrt(ZaPfVal)
        Results(m_Condition).Fz = FzReturn

        Results.DebugListAdd("12.3.2", m_Condition, "Fz", FzReturn)
        Return FzReturn

    End Function

    Private Function Pf() As Single
        ' ****
        '  Pressure factor
        ' ****
        'This function follows FlowCalc_REF.pdf page: 53

        Dim PfResult As Single

        ' Any other condition leaves PfResult at 0, so FS becomes 0.
        Select Case m_Condition
            Case Condition.Min
                PfResult = FormVariables.PressureMin
            Case Condition.Norm
                PfResult = FormVariables.PressureNorm
            Case Condition.Max
                PfResult = FormVariables.PressureMax
        End Select

        ' Only gauge readings get the base pressure added; other readings are used as entered.
        If FormVariables.PressureGauge = True Then

            'Add base pressure
            Dim tmpBase As Single = FormVariables.BasePressure

            If FormVariables.BaseUnitSelection = "Metric" Then
                ' The first row whose Units match UnitsPressure supplies the divisor C5; if no row
                ' matches, the base pressure is added unconverted.
                For i As Integer = 0 To DB.PressureParameters.GetUpperBound(0)
                    If FormVariables.UnitsPressure = DB.PressureParameters(i).Units Then
                        ' A metric base pressure is divided by a further fixed constant as well as
                        ' by C5.
                        tmpBase = tmpBase / DB.PressureParameters(i).C5 / 6.89475728
                        Exit For
                    End If
                Next
            Else
                For i As Integer = 0 To DB.PressureParameters.GetUpperBound(0)
                    If FormVariables.UnitsPressure = DB.PressureParameters(i).Units Then
                        tmpBase = tmpBase / DB.PressureParameters(i).C5
                        Exit For
                    End If
                Next
            End If

            ' Example: imperial units, a reading of 100, a base of 14.7 and a matching C5 of 1
            ' give Pf 114.7.
            PfResult = PfResult + tmpBase

        End If

        Return PfResult
    End Function

#End Region

End Class
