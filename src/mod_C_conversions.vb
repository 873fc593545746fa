''' <summary>
''' Returns unit-conversion constants for the units currently selected in modPublic.FormVariables.
''' Most functions scan a DB parameter table for the first row whose Units text equals the selected
''' unit, and return that row's constant. If the table is Nothing or no row matches, the function
''' returns zero. C6 instead uses fixed factors for the pipe units. FormVariables must already hold
''' the unit choices before any of these are called.
''' </summary>
Module mod_C_conversions
    ''' <summary>
    ''' C1 and C2 both look up UnitsFlow in FlowParameters. The scan runs from index 0 to the upper
    ''' bound and stops at the first match, so later duplicate units are ignored.
    ''' </summary>
    Function C1() As Single
        ' "Is Nothing = False" means the table has been loaded. When it has not, the loop is
        ' skipped and the function returns zero.
        If DB.FlowParameters Is Nothing = False Then
            Dim m As Integer
            For m = 0 To DB.FlowParameters.GetUpperBound(0)
                If modPublic.FormVariables.UnitsFlow = DB.FlowParameters(m).Units Then
                    C1 = DB.FlowParameters(m).C1
                    Exit For
                End If
            Next m
        End If
    End Function

    Function C2() As Single
        If DB.FlowParameters Is Nothing = False Then
            Dim m As Integer
            For m = 0 To DB.FlowParameters.GetUpperBound(0)
                If modPublic.FormVariables.UnitsFlow = DB.FlowParameters(m).Units Then
                    C2 = DB.FlowParameters(m).C2
                    Exit For
                End If
            Next m
        End If
    End Function

    ''' <summary>
    ''' C3 matches UnitsDP against the DP pressure table, which is separate from the line pressure
    ''' table that C5 uses with UnitsPressure.
    ''' </summary>
    Function C3() As Single
        If DB.DPpressureParameters Is Nothing = False Then
            Dim m As Integer
            For m = 0 To DB.DPpressureParameters.GetUpperBound(0)
                If modPublic.FormVariables.UnitsDP = DB.DPpressureParameters(m).Units Then
                    C3 = DB.DPpressureParameters(m).C3
                    Exit For
                End If
            Next m
        End If
    End Function

    Function C4() As Single
        If DB.DensityParameters Is Nothing = False Then
            Dim m As Integer
            For m = 0 To DB.DensityParameters.GetUpperBound(0)
                If modPublic.FormVariables.UnitsDensity = DB.DensityParameters(m).Units Then
                    C4 = DB.DensityParameters(m).C4
                    Exit For
                End If
            Next m
        End If
    End Function

    Function C5() As Single
        If DB.PressureParameters Is Nothing = False Then
            Dim m As Integer
            For m = 0 To DB.PressureParameters.GetUpperBound(0)
                If modPublic.FormVariables.UnitsPressure = DB.PressureParameters(m).Units Then
                    C5 = DB.PressureParameters(m).C5
                    Exit For
                End If
            Next m
        End If
    End Function

    ''' <summary>
    ''' C6 gives the factor that converts a pipe dimension to inches. For example, 50 mm ×
    ''' 0.0393700787 ≈ 1.9685 in. Any other unit text, including Nothing, falls through to 1 and is
    ''' treated as inches.
    ''' </summary>
    Function C6() As Single
        Select Case modPublic.FormVariables.PipeUnits
            Case Is = "in"
                C6 = 1
            Case Is = "mm"
                C6 = 0.0393700787
            Case Else
                C6 = 1
        End Select
    End Function

    ''' <summary>
    ''' C7 and C8 follow the same first-match scan, for viscosity and velocity units respectively.
    ''' </summary>
    Function C7() As Single
        If DB.ViscosityParameters Is Nothing = False Then
            Dim m As Integer
            For m = 0 To DB.ViscosityParameters.GetUpperBound(0)
                If modPublic.FormVariables.UnitsViscosity = DB.ViscosityParameters(m).Units Then
                    C7 = DB.ViscosityParameters(m).C7
                    Exit For
                End If
            Next m
        End If
    End Function

    Function C8() As Single
        If DB.VelocityParameters Is Nothing = False Then
            Dim m As Integer
            For m = 0 To DB.VelocityParameters.GetUpperBound(0)
                If modPublic.FormVariables.UnitsVelocity = DB.VelocityParameters(m).Units Then
                    C8 = DB.VelocityParameters(m).C8
                    Exit For
                End If
            Next m
        End If
    End Function
End Module
