''' <summary>
''' Steam and clsSteam against IAPWS-IF97 values computed beforehand with python3-iapws
''' 1.5.2 (IAPWS97, _Backward3_sat_v_P, _Viscosity).
''' </summary>
<Collection("Program state")>
Public Class SteamTests

    Private Shared Sub Near(Expected As Double, Actual As Double, Relative As Double)
        Assert.True(Math.Abs(Actual / Expected - 1) < Relative, "expected " & Expected & ", got " & Actual)
    End Sub

    Private Shared Function Steam(Saturated As Boolean, T As Double, P As Double) As clsSteam
        Steam = New clsSteam
        Steam.Saturated = Saturated
        If T > 0 Then Steam.TemperatureK = T
        If P > 0 Then Steam.PressureMPa = P
    End Function

    ''' <summary>
    ''' The fluid page's steam inputs in °C, bar (absolute), kg/m3 and cP, as ReadForm fills them.
    ''' </summary>
    <Fact>
    Public Sub SteamPage_DensityViscosityAndSaturationBackCalcInUserUnits()
        DatabaseTests.LoadShippedDatabase()
        FormVariables = New clsFormVariables With {.FluidMedium = "Steam", .FluidType = "Superheated Steam",
            .UnitsTemperature = "°C", .UnitsPressure = "bar", .UnitsDensity = "kg/m³", .UnitsViscosity = "cP",
            .PressureGauge = False, .BaseUnitSelection = "SI", .BasePressure = 14.696F, .BaseTemperature = 60,
            .TemperatureNorm = 250, .PressureNorm = 10}
        Results.Clear()
        Near(4.296659538446667, New LE_Calc_Density(Condition.Norm).Density, 0.00001)
        Near(0.018058251613483113, New LE_Calc_u(Condition.Norm).u, 0.00001)

        ' Saturated, temperature given: the pressure box gets the saturation pressure in bar.
        FormVariables.FluidType = "Saturated Steam"
        FormVariables.FluidName = "Temperature"
        FormVariables.TemperatureNorm = 180
        Results.Clear()
        Near(5.158318992691102, New LE_Calc_Density(Condition.Norm).Density, 0.00001)
        Near(10.026346095795537, Results(Condition.Norm).SteamR4Pressure, 0.00001)
        Near(0.014985207182621162, New LE_Calc_u(Condition.Norm).u, 0.00001)
        ' Gauge input shows the pressure less the base pressure (metric base in kPa), and the base
        ' condition (60 °F, 14.696 psia) is liquid water.
        FormVariables.PressureGauge = True
        FormVariables.BaseUnitSelection = "Metric"
        FormVariables.BasePressure = 101.325
        Results.Clear()
        Dim Unused As New LE_Calc_Density(Condition.Norm)
        Near(9.013095688120957, Results(Condition.Norm).SteamR4Pressure, 0.00001)
        FormVariables.BaseUnitSelection = "SI"
        FormVariables.BasePressure = 14.696F
        FormVariables.FluidType = "Superheated Steam"
        Near(999.0155720907919, New LE_Calc_Density(Condition.Base).Density, 0.00001)
        FormVariables.PressureGauge = False
        FormVariables.FluidType = "Saturated Steam"

        ' Saturated, pressure given: the temperature box gets the saturation temperature in °C.
        FormVariables.FluidName = "Pressure"
        FormVariables.TemperatureNorm = 0
        Results.Clear()
        Near(5.145385653574979, New LE_Calc_Density(Condition.Norm).Density, 0.00001)
        Near(179.8856306245561, Results(Condition.Norm).SteamR4Temperature, 0.00001)
        Near(0.014981316162587944, New LE_Calc_u(Condition.Norm).u, 0.00001)
    End Sub

    ''' <summary>
    ''' One point per IF97 region; region 3 in sub-region 3c (power form) and 3n (exponential form),
    ''' refined on the basic equation (the backward equations alone miss by 5E-6 and 1E-6).
    ''' </summary>
    <Fact>
    Public Sub Steam_DensityAndViscosityInEachRegion()
        Near(997.852940098482, Steam(False, 300, 3).Density, 0.000000001)              ' region 1
        Near(0.000853492809569675, Steam(False, 300, 3).Viscosity, 0.000000001)
        Near(3.8762816481861964, Steam(False, 573.15, 1).Density, 0.000000001)          ' region 2
        Near(0.000020205468542513047, Steam(False, 573.15, 1).Viscosity, 0.000000001)
        Near(549.5805894147168, Steam(False, 650, 30).Density, 0.000000001)             ' region 3c
        Near(0.00006366583600460236, Steam(False, 650, 30).Viscosity, 0.000000001)
        Near(343.25231433733944, Steam(False, 649.7, 22.8).Density, 0.000000001)        ' region 3n
        Near(184.1801687597406, Steam(False, 700, 30).Density, 0.000000001)             ' region 2 above B23
        Near(14.448863468862383, Steam(False, 1500, 10).Density, 0.000000001)           ' region 5
    End Sub

    ''' <summary>
    ''' Saturated: one of T or p set, the other back-calculated (region 4), and the vapour side's
    ''' density, in region 2 and in region 3 (sub-region 3t, from the backward equation).
    ''' </summary>
    <Fact>
    Public Sub Steam_SaturationLine()
        Dim ByT As clsSteam = Steam(True, 453.15, 0)
        Near(1.0026345688120957, ByT.R4BackCalcPressure, 0.000000001)
        Near(5.158318992691102, ByT.Density, 0.000000001)
        Near(0.000014985207182621162, ByT.Viscosity, 0.000000001)
        Dim ByP As clsSteam = Steam(True, 0, 1)
        Near(453.0356323914666, ByP.R4BackCalcTemperature, 0.000000001)
        Near(5.145385853182684, ByP.Density, 0.000000001)
        Dim High As clsSteam = Steam(True, 640, 0)
        Near(20.265942167297563, High.R4BackCalcPressure, 0.000000001)
        Near(177.40023664001512, High.Density, 0.000000001)
        ' Not saturated, the same T and p(sat) fall on the liquid side (region 1).
        Assert.True(Steam(False, 453.15, 1.0026345688120957).Density > 800)
    End Sub

End Class
