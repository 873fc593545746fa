''' <summary>
''' Holds one set of sizing-form inputs as public fields: fluid, meter, pipe, unit choices, base
''' conditions, min/norm/max operating ranges and job identifiers. None of the fields are validated
''' or defaulted here, so strings start as Nothing and numbers as zero until the form fills them.
''' CalcType derives a calculation category from OtherDpCalc and MeterType. CompareWith checks a
''' chosen subset of these fields against another instance, and reports False as soon as any checked
''' input differs from that earlier set.
''' </summary>
Public Class clsFormVariables
    Public ReadAttempts As Short
    Public FluidMedium As String 'This holds the type of fluid (Gas, Liquid, etc)
    Public FluidType As String 'This holds the current fluid entry
    Public FluidName As String 'This holds the current fluid
    Public MeterType As String 'This holds the current meter type
    Public MeterSeries As String 'This holds the current meter series
    Public MeterBeta As String
    Public MeterSensorSize As String
    Public MeterSupport As String 'This holds the S variable that we will use to get the next set data
    Public MeterBetaCustom As String
    Public PipeStyle As String
    Public PipeUnits As String
    Public PipeNominalSize As String 'Holds the pipe inside diameter for ANSI pipe
    Public PipeSchedule As String
    Public PipeMaterial As String
    Public PrimaryMaterial As String
    Public UnitsFlow As String
    Public UnitsPressure As String
    Public UnitsVaporPressure As String
    Public UnitsTemperature As String
    Public UnitsDensity As String
    Public UnitsViscosity As String
    Public UnitsDP As String
    Public UnitsVelocity As String
    Public BaseTemperature As Single 'Holds the base gas temperature
    Public BasePressure As Single 'Holds the base gas Pressure
    Public BaseDensity As Single 'Holds the base gas Density
    Public BaseSPG As Single 'Holds specific gravity
    Public BaseUnitSelection As String

    ''' <summary>
    ''' Operating ranges are kept as Single triples. CompareWith tests them with exact equality, so
    ''' a value that differs only in its last bits still counts as a change.
    ''' </summary>
    Public FlowMin As Single
    Public FlowMax As Single
    Public FlowNorm As Single
    Public PressureMin As Single
    Public PressureMax As Single
    Public PressureNorm As Single
    Public TemperatureMin As Single
    Public TemperatureMax As Single
    Public TemperatureNorm As Single
    Public DensityMin As Single
    Public DensityMax As Single
    Public DensityNorm As Single
    Public SpgMin As Single
    Public SpgMax As Single
    Public SpgNorm As Single
    Public DPmin As Single
    Public DPnorm As Single
    Public DPmax As Single
    Public ViscosityMin As Single
    Public ViscosityNorm As Single
    Public ViscosityMax As Single
    Public CompressibilityMin As Single
    Public CompressibilityNorm As Single
    Public CompressibilityMax As Single
    Public CompressibilityBase As Single
    Public Z_CalcMethod As Integer 'Holds the calculation method used for compressibility (LE_Calc_Z.CalcMethod; 0 = Peng-Robinson)
    Public SpecificHeatRatio As Single
    Public SpecificHeatRatioEdit As Boolean 'Holds whether the specific heat ratio can be stored into the database; for now we will let the database always be edited to get the most complete specific heat ratio database
    Public StandardFlowUnits As Boolean
    Public NormalFlowUnits As Boolean
    Public EllenixK As Single
    Public MaxDP As Single
    Public QuoteNum As String
    Public WorkNum As String
    Public TagNum As String
    Public MW As Single
    Public Beta As Single
    Public TubeID As Single
    Public TubeDescription As String
    Public DuctWT As Single
    Public DuctH As Single
    Public DuctW As Single
    Public CustomFluidProperties As Boolean
    Public CustomFluidDataInputType As String
    Public CalibratedCalc As Boolean
    Public OtherDpCalc As Boolean 'Holds the other DP calculation used when coming from IMV
    Public CustomGasK As Single
    Public CustomPIPE_MaterialDescription As String
    Public CustomPIPE_MaterialThermalExpFactor As Single
    Public CustomPRIMARY_MaterialDescription As String
    Public CustomPRIMARY_MaterialThermalExpFactor As Single
    ''' <summary>
    ''' The Previous* fields and PreviousKp are not checked in CompareWith, so changing them alone
    ''' leaves the comparison True.
    ''' </summary>
    Public PreviousDPmin As Single
    Public PreviousDPnorm As Single
    Public PreviousDPmax As Single
    Public PreviousKp As Single
    Public PressureGauge As Boolean
    Public CoriolisMinFlow As Single
    Public CoriolisMaxFlow As Single
    Public CoriolisID As Single
    Public CoriolisModel As String
    Public VaporPressure As Single

    ''' <summary>
    ''' OtherDpCalc takes precedence over the meter type. When it is False, MeterType picks the
    ''' category. For example, "Coin Exact Sizing" returns "Venturi Exact Sizing" and "Pitot Tube"
    ''' returns "Standard". Any other meter type, including Nothing, assigns nothing to the return
    ''' value, so the function returns Nothing.
    ''' </summary>
    Public Function CalcType() As String
        Select Case OtherDpCalc
            Case True
                CalcType = "Other DP"
            Case Else
                Select Case MeterType
                    Case "Coin Segmented Wedge", "Venturi", "Pitot Tube"
                        CalcType = "Standard"
                    Case "Coin Exact Sizing", "Venturi Exact Sizing"
                        CalcType = "Venturi Exact Sizing"
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Has no As clause, so the Boolean result comes back as Object. It starts at True, and a
    ''' Nothing argument leaves it True, so having no earlier set counts as "no change". Every check
    ''' below runs without an early exit, and any single mismatch sets the result to False for good.
    ''' </summary>
    Public Function CompareWith(ByVal LastFormVariables As clsFormVariables)
        CompareWith = True
        If LastFormVariables Is Nothing Then
        Else
            If Not Me Is Nothing Then
                ' Only the fields checked below count as a change. Density, viscosity, DP,
                ' compressibility and vapor pressure values, specific heat ratio, MW, Beta,
                ' UnitsVaporPressure and the Coriolis fields can all differ and
                ' the result stays True. Any new input that should trigger a recalculation needs
                ' its own line here.
                With LastFormVariables
                    ' This calls CalcType on both instances. Two unlisted meter types both yield
                    ' Nothing and match here, but the MeterType check below still catches that
                    ' difference.
                    If Not CalcType() = .CalcType Then CompareWith = False
                    ' VB string equality treats Nothing and "" as equal. A field that is Nothing
                    ' in one set and empty in the other is therefore not a change.
                    If Not FluidMedium = .FluidMedium Then CompareWith = False
                    If Not FluidType = .FluidType Then CompareWith = False
                    If Not FluidName = .FluidName Then CompareWith = False
                    If Not MeterType = .MeterType Then CompareWith = False
                    If Not MeterSeries = .MeterSeries Then CompareWith = False
                    If Not MeterBeta = .MeterBeta Then CompareWith = False
                    If Not MeterSensorSize = .MeterSensorSize Then CompareWith = False
                    If Not MeterSupport = .MeterSupport Then CompareWith = False
                    If Not MeterBetaCustom = .MeterBetaCustom Then CompareWith = False
                    If Not PipeStyle = .PipeStyle Then CompareWith = False
                    If Not PipeUnits = .PipeUnits Then CompareWith = False
                    If Not PipeNominalSize = .PipeNominalSize Then CompareWith = False
                    If Not PipeSchedule = .PipeSchedule Then CompareWith = False
                    If Not PipeMaterial = .PipeMaterial Then CompareWith = False
                    If Not PrimaryMaterial = .PrimaryMaterial Then CompareWith = False
                    If Not UnitsFlow = .UnitsFlow Then CompareWith = False
                    If Not UnitsPressure = .UnitsPressure Then CompareWith = False
                    If Not UnitsTemperature = .UnitsTemperature Then CompareWith = False
                    If Not UnitsDensity = .UnitsDensity Then CompareWith = False
                    If Not UnitsViscosity = .UnitsViscosity Then CompareWith = False
                    If Not UnitsDP = .UnitsDP Then CompareWith = False
                    If Not UnitsVelocity = .UnitsVelocity Then CompareWith = False
                    ' Base conditions are compared as raw Single values, so 60 against 60.0001
                    ' makes the result False.
                    If Not BaseTemperature = .BaseTemperature Then CompareWith = False
                    If Not BasePressure = .BasePressure Then CompareWith = False
                    If Not BaseDensity = .BaseDensity Then CompareWith = False
                    If Not BaseSPG = .BaseSPG Then CompareWith = False
                    ' Only the custom-properties flag is compared here; the custom values entered
                    ' under it are not.
                    If Not CustomFluidProperties = .CustomFluidProperties Then CompareWith = False
                    If Not FlowMin = .FlowMin Then CompareWith = False
                    If Not FlowMax = .FlowMax Then CompareWith = False
                    If Not FlowNorm = .FlowNorm Then CompareWith = False
                    If Not PressureMin = .PressureMin Then CompareWith = False
                    If Not PressureMax = .PressureMax Then CompareWith = False
                    If Not PressureNorm = .PressureNorm Then CompareWith = False
                    If Not TemperatureMin = .TemperatureMin Then CompareWith = False
                    If Not TemperatureMax = .TemperatureMax Then CompareWith = False
                    If Not TemperatureNorm = .TemperatureNorm Then CompareWith = False
                    ' A switch between standard and normal flow units counts as a change even when
                    ' UnitsFlow is unchanged.
                    If Not StandardFlowUnits = .StandardFlowUnits Then CompareWith = False
                    If Not NormalFlowUnits = .NormalFlowUnits Then CompareWith = False
                    If Not SpecificHeatRatioEdit = .SpecificHeatRatioEdit Then CompareWith = False
                    If Not CalibratedCalc = .CalibratedCalc Then CompareWith = False
                    If Not OtherDpCalc = .OtherDpCalc Then CompareWith = False
                    ' Job identifiers are compared too, so editing only the quote, work or tag
                    ' number makes the result False.
                    If Not QuoteNum = .QuoteNum Then CompareWith = False
                    If Not WorkNum = .WorkNum Then CompareWith = False
                    If Not TagNum = .TagNum Then CompareWith = False
                    ' Tube and duct geometry are compared as exact Single values, together with
                    ' the tube description text.
                    If Not TubeID = .TubeID Then CompareWith = False
                    If Not TubeDescription = .TubeDescription Then CompareWith = False
                    If Not DuctWT = .DuctWT Then CompareWith = False
                    If Not DuctH = .DuctH Then CompareWith = False
                    If Not DuctW = .DuctW Then CompareWith = False
                    ' For custom materials, both the description and the thermal expansion factor
                    ' must match for the sets to count as the same.
                    If Not CustomPIPE_MaterialDescription = .CustomPIPE_MaterialDescription Then CompareWith = False
                    If Not CustomPIPE_MaterialThermalExpFactor = .CustomPIPE_MaterialThermalExpFactor Then CompareWith = False
                    If Not CustomPRIMARY_MaterialDescription = .CustomPRIMARY_MaterialDescription Then CompareWith = False
                    If Not CustomPRIMARY_MaterialThermalExpFactor = .CustomPRIMARY_MaterialThermalExpFactor Then CompareWith = False
                    If Not PressureGauge = .PressureGauge Then CompareWith = False
                    ' A different compressibility calculation method counts as a change even if
                    ' every measured value is the same.
                    If Not Z_CalcMethod = .Z_CalcMethod Then CompareWith = False
                End With
            End If
        End If
    End Function
End Class
