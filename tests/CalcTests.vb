''' <summary>
''' The calculation engine as frmMain drives it: Calculate, FindGridErrors and CalculateDPcurve set
''' FormVariables and Results and build the LE_Calc classes in this order.
''' </summary>
<Collection("Program state")>
Public Class CalcTests

    ''' <summary>The inputs as ReadForm leaves them: one operating point, min and max copied from norm.</summary>
    Private Shared Function Form(Medium As String, Fluid As String, UnitsFlow As String, FlowMin As Single, FlowMax As Single,
                                 PressureGauge As Single, TemperatureF As Single) As clsFormVariables
        DatabaseTests.LoadShippedDatabase()
        Dim f As New clsFormVariables
        With f
            .CustomFluidProperties = False : .CustomFluidDataInputType = "DENSITY"
            .StandardFlowUnits = False : .NormalFlowUnits = False : .BaseUnitSelection = "SI"
            .FluidMedium = Medium : .FluidType = Fluid : .FluidName = ""
            .UnitsFlow = UnitsFlow : .UnitsPressure = "psi" : .UnitsTemperature = "°F"
            .UnitsDensity = DB.DensityParameters(0).Units : .UnitsViscosity = "cP" : .UnitsDP = "psi" : .UnitsVelocity = "ft/s"
            .BaseTemperature = 60 : .BasePressure = 14.696F
            .FlowMin = FlowMin : .FlowMax = FlowMax
            .PressureNorm = PressureGauge : .PressureGauge = True : .TemperatureNorm = TemperatureF
            .PressureMin = .PressureNorm : .PressureMax = .PressureNorm
            .TemperatureMin = .TemperatureNorm : .TemperatureMax = .TemperatureNorm
        End With
        FormVariables = f
        Return f
    End Function

    ''' <summary>frmMain.FindGridErrors for one model: the user's max flow as normal flow, the model's ID.</summary>
    Private Shared Function GridHw(Model As String) As Single
        Dim Meter As clsCoriolisProperty = DB.CoriolisProperties.First(Function(c) c.ModelNo = Model)
        Results.Clear()
        Results.MeterModel = Meter.ModelNo
        FormVariables.FlowNorm = FormVariables.FlowMax
        Results.D = Meter.ID
        FormVariables.CoriolisID = Meter.ID
        Dim Re As New LE_Calc_RD(Condition.Norm)
        Return New LE_Calc_hw(Condition.Norm).hw
    End Function

    ''' <summary>Pressure loss by hand: two bends of 14 pipe diameters of friction each, 30 diameters of
    ''' straight tube (Blasius f = 0.3164 Re^-0.25) and 1.5 velocity heads at entry and exit, in psi.</summary>
    Private Shared Function HandDP(RhoLbFt3 As Double, VFtS As Double, Re As Double) As Double
        Dim f As Double = 0.3164 * Re ^ -0.25
        Return (2 * 14 * f + 30 * f + 1.5) * RhoLbFt3 * VFtS ^ 2 / 2 / 32.174 / 144
    End Function

    '''<summary>frmMain.Calculate's calculators for one condition, in its order.</summary>
    Private Shared Sub CalculateCondition(c As Condition)
        Dim hw As New LE_Calc_hw(c)
        Dim u As New LE_Calc_u(c)
        Dim RD As New LE_Calc_RD(c)
        Dim V As New LE_Calc_Vf(c)
        Dim Rho As New LE_Calc_Density(c)
        Dim SG As New LE_Calc_SG(c)
    End Sub

    <Fact>
    Public Sub LiquidWaterThroughOneInchMeter()
        ' 10 to 40 gal/min of water at 50 psig and 68 °F through CM-100 (ID 1 in), the model the grid picked.
        Form("Liquid", "Water", "gal/min", 10, 40, 50, 68)
        Results.MeterModel = "CM-100"
        FormVariables.CoriolisID = 1
        Results.Clear()
        CalculateCondition(Condition.Min)
        CalculateCondition(Condition.Max)
        Dim R As clsResultsEachCondition = Results(Condition.Max)

        ' By hand, water at 68 °F: 62.32 lb/ft3, 1.002 cP. 40 gal/min = 0.08912 ft3/s through 0.005454 ft2.
        Dim V As Double = 40 / 7.480519 / 60 / (Math.PI / 4 * (1 / 12) ^ 2)      ' 16.34 ft/s
        Dim Re As Double = 62.32 * V * (1 / 12) / (1.002 * 0.000671969)         ' 126,000
        Dim DP As Double = HandDP(62.32, V, Re)                                 ' 4.45 psi
        Assert.Equal(40, R.FlowRate)
        Assert.Equal(16.34, R.V, 2)
        Assert.InRange(R.RD, Re * 0.98, Re * 1.02)
        Assert.InRange(R.hw, DP * 0.99, DP * 1.01)
        Assert.True(Results(Condition.Min).hw < R.hw / 10)   ' a quarter of the flow, about 1/14 of the loss

        ' FindGridErrors works the same model at the user's max flow and gets the same loss.
        Assert.Equal(R.hw, GridHw("CM-100"), 4)
    End Sub

    <Fact>
    Public Sub GasMethaneKZYandLoss()
        ' 20 lb/min of methane at 500 psig (514.7 psia) and 60 °F (519.67 °R) through CM-100.
        Form("Gas", "Methane", "lb/min", 5, 20, 500, 60)
        Dim Hw As Single = GridHw("CM-100")
        Dim k As Single = New LE_Calc_k_IsentropicExp(Condition.Norm).k
        Dim R As clsResultsEachCondition = Results(Condition.Norm)

        ' Ideal-gas Cp/R of the database row at 519.67 °R: 4.568 - 2.5911 + 3.0264 - 0.8199 + 0.0758 = 4.2592,
        ' k = Cp / (Cp - R) = 4.2592 / 3.2592 = 1.307 (tables: 1.307 for methane at 60 °F).
        Assert.Equal(1.307, k, 3)
        ' Peng-Robinson Z at Tr 1.515, Pr 0.772 (generalized chart: 0.925), density by the real-gas law.
        Assert.InRange(R.Z, 0.91, 0.935)
        Dim Rho As Double = 514.696 * 16.043 / (R.Z * 10.73159 * 519.67)       ' 1.61 lb/ft3
        Assert.Equal(Rho, R.Density, 3)
        ' A Coriolis meter keeps the expansion factor at 1, also once Z is known before the loss.
        Assert.Equal(1, R.Y)
        Dim V As Double = 20 / 60 / Rho / (Math.PI / 4 * (1 / 12) ^ 2)         ' 37.9 ft/s
        Dim Re As Double = Rho * V * (1 / 12) / (0.0109 * 0.000671969)         ' 700,000 with 0.0109 cP
        Assert.InRange(R.RD, Re * 0.98, Re * 1.02)
        Dim DP As Double = HandDP(Rho, V, Re)                                   ' 0.534 psi
        Assert.InRange(Hw, DP * 0.99, DP * 1.01)
    End Sub

    <Theory>
    <InlineData("Liquid", "gal/min", False, 1)>
    <InlineData("Liquid", "lb/min", False, 2)>
    <InlineData("Gas", "lb/min", False, 3)>
    <InlineData("Steam", "lb/min", False, 3)>
    <InlineData("Gas", "gal/min", True, 4)>
    <InlineData("Steam", "gal/min", True, 4)>
    <InlineData("Gas", "gal/min", False, 5)>
    <InlineData("Steam", "gal/min", False, 5)>
    <InlineData("", "gal/min", False, 0)>
    Public Sub FindEquationByMediumAndFlowUnit(Medium As String, UnitsFlow As String, Standard As Boolean, Expected As Integer)
        Form(Medium, "", UnitsFlow, 1, 2, 0, 60).StandardFlowUnits = Standard
        Assert.Equal(Expected, FindEquation())
        Assert.Equal(Expected, Results.FlowEquation)
    End Sub

    <Fact>
    Public Sub FindEquationCustomGasByInputType()
        Dim f = Form("Gas", "Other", "gal/min", 1, 2, 0, 60)
        f.CustomFluidProperties = True : f.NormalFlowUnits = True
        f.CustomFluidDataInputType = "DENSITY" : Assert.Equal(6, FindEquation())
        f.CustomFluidDataInputType = "SG" : Assert.Equal(4, FindEquation())
        f.CustomFluidDataInputType = "MW" : Assert.Equal(4, FindEquation())
        f.CustomFluidDataInputType = "" : Assert.Equal(0, FindEquation())
    End Sub

    <Fact>
    Public Sub PressureConversions()
        Dim f = Form("Liquid", "Water", "gal/min", 1, 2, 0, 60)
        Assert.Equal(64.696, ConvertToPSIA(50), 3)            ' gauge: base 14.696 psia added
        Assert.Equal(0, ConvertToPSIA(-20))                   ' below vacuum clamps at 0
        f.PressureGauge = False
        Assert.Equal(50, ConvertToPSIA(50), 4)
        f.UnitsPressure = "kPa" : f.BaseUnitSelection = "Metric" : f.BasePressure = 101.325 : f.PressureGauge = True
        Assert.Equal(14.696, ConvertToPSIA(0), 3)             ' metric base in kPa
        Assert.Equal(1, ConvertPSIAtoSelectedUnits(0.1450377), 4)
        f.UnitsDP = "kPa"
        Assert.Equal(206.84, ConvertPSIAtoSelectedDPUnits(30), 1) ' 30 psi in kPa
        Assert.Equal(1, ConvertDPToPSI(6.894757), 3)
        Assert.Equal(4.01463, ConvertDPtoInOfH2O(1), 4)
        Assert.Equal(1, ConvertInH2OToDP(4.01463), 4)
    End Sub

    <Fact>
    Public Sub TemperatureDensityAndFlowConversions()
        Dim f = Form("Liquid", "Water", "gal/min", 1, 2, 0, 60)
        Assert.Equal(293.15, ConvertToK(68), 2)
        Assert.Equal(527.67, ConvertToR(68), 2)
        f.UnitsTemperature = "°C"
        Assert.Equal(527.67, ConvertToR(20), 2)
        Assert.Equal(68, ConvertToF(20), 3)
        Assert.Equal(26.85, ConvertKtoSelectedUnits(300), 2)
        Assert.Equal(16.0185, ConvertDensityToKg_m3(1), 3)    ' 1 lb/ft3 through the FileID 3 row
        ' 62.4 lb/min of a 62.4 lb/ft3 liquid is 1 ft3/min = 7.4805 gal/min; in lb/min it stays 62.4.
        Assert.Equal(7.4805, Convert_Lbm_to_SelectedUnit(62.4, 62.4), 0.001)
        f.UnitsFlow = "lb/min"
        Assert.Equal(62.4, Convert_Lbm_to_SelectedUnit(62.4, 62.4), 3)
    End Sub

    <Fact>
    Public Sub FlowCoefficientAtTheMetersOwnDifferentialIsItsMeterConstant()
        ' Kp = Q / (N Df^2 DensityFactor Y hw^0.5): at the meter's own share of the loss it gives back
        ' the model's A (B = 0), 1/sqrt(1.5); a quarter of that differential doubles it.
        Form("Liquid", "Water", "gal/min", 10, 40, 50, 68)
        GridHw("CM-100")
        FormVariables.DPnorm = Results(Condition.Norm).DP_Meter
        Assert.Equal(0.8164966, New LE_Calc_Kp(Condition.Norm).Y(0), 4)
        FormVariables.DPnorm /= 4 : Results(Condition.Norm).Kp = 0
        Assert.Equal(2 * 0.8164966, New LE_Calc_Kp(Condition.Norm).Y(0), 4)
    End Sub

    <Fact>
    Public Sub IsentropicExponentSources()
        ' Custom fluid: the user's entry.
        Dim f = Form("Gas", "Other", "lb/min", 1, 2, 0, 60)
        f.CustomFluidProperties = True : f.SpecificHeatRatio = 1.25
        Results.Clear()
        Assert.Equal(1.25, New LE_Calc_k_IsentropicExp(Condition.Norm).k, 4)
        ' Steam: the Water row, Cp/R at 671.67 °R = 4.395 - 1.5620 + 1.9563 - 0.8126 + 0.1225 = 4.0992, k = 1.323.
        Form("Steam", "", "lb/min", 1, 2, 0, 212)
        Results.Clear()
        Assert.Equal(1.323, New LE_Calc_k_IsentropicExp(Condition.Norm).k, 3)
        ' Air at 68 °F (527.67 °R) from its Gas row: Cp/R = 3.498, k = 1.400.
        Form("Gas", "Air", "lb/min", 1, 2, 0, 68)
        Results.Clear()
        Assert.Equal(1.4, New LE_Calc_k_IsentropicExp(Condition.Norm).k, 3)
    End Sub

    <Fact>
    Public Sub SignificantFiguresKeepTheSign()
        Assert.Equal(CStr(12.3D), FormatSigFig(CStr(12.34D), 3))
        Assert.Equal(CStr(-12.3D), FormatSigFig(CStr(-12.34D), 3))
        Assert.Equal(CStr(-0.0123D), FormatSigFig(CStr(-0.01234D), 3))
    End Sub

    <Fact>
    Public Sub NoFlowNoLoss()
        Form("Liquid", "Water", "gal/min", 0, 0, 50, 68)
        Assert.Equal(0, GridHw("CM-100"))
    End Sub

End Class
