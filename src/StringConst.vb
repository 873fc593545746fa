''' <summary>
''' Holds the display strings, option lists and a few numeric defaults shared by the program's
''' meter-sizing screens. Each choice is a Const string, and Public arrays group those constants
''' into the list offered for a parent choice, such as the shape list for a meter type or the beta
''' list for a shape. The arrays and numbers are fields rather than constants, so they are built
''' when the module is first used, and any code can reassign them or their elements. Several
''' constants share the same text, so a stored string alone does not show which constant produced
''' it.
''' </summary>
Module StringConst

    ''CalculationType''
    Public Const constCalcTypeStandard As String = "Standard"
    ''' <summary>
    ''' Same text as constExactSizingCalc and constMeterTypeVenturiExactSizing, so comparing a value
    ''' against any one of the three matches all three.
    ''' </summary>
    Public Const constCalcTypeExactSize As String = "Venturi Exact Sizing"
    Public Const constCalcTypeOtherDP As String = "Other DP"

    Public Const constExactSizingCalc As String = "Venturi Exact Sizing"
    Public Const constMeterTypeCoinExactSizing As String = "Coin Exact Sizing"
    Public Const constCalDescriptionStd As String = "Calculation  (Standard - Solve for DP)"
    Public Const constCalDescriptionExact As String = "Calculation  (Exact Sizing - Enter DP, Solve for K)"
    ''' <summary>
    ''' Each description starts with the same Calculation prefix and then says, in brackets, which
    ''' value is entered and which is solved for.
    ''' </summary>
    Public Const constCalDescriptionCalibrated As String = "Calculation  (Calibrated - Enter K, Solve New DP)"
    Public Const constCalDescriptionOtherDP As String = "Calculation  (Other DP - Enter DP, Solve for Flow)"
    'FluidMedium'
    Public Const constFluidMediumLiquid As String = "Liquid"
    Public Const constFluidMediumGas As String = "Gas"
    Public Const constFluidMediumSteam As String = "Steam"

    Public Const constMeterTypeVenturi As String = "Venturi"

    ''' <summary>
    ''' The shape list named for this meter type, constShapeList_Venturi_ExactSizing, has Low Loss,
    ''' Classical and Nozzle but not CV or V-Brass.
    ''' </summary>
    Public Const constMeterTypeVenturiExactSizing As String = "Venturi Exact Sizing"

    Public Const constMeterTypePitotTube As String = "Pitot Tube"

    Public Const constMeterTypeCoin As String = "Coin Segmented Wedge"
    'MeterType'
    Public constMeterTypeList() As String = {constMeterTypeVenturi, constMeterTypeVenturiExactSizing, constMeterTypePitotTube, constMeterTypeCoin}

    'FluidMediumList'
    Public ConstFluidMediumList() As String = {constFluidMediumLiquid, constFluidMediumGas, constFluidMediumSteam}

    'MeterType / Venturi Type
    Public Const constLowLoss As String = "Low Loss (V/LPL)"
    Public Const constClassical As String = "Classical (SSL)"
    Public Const constNozzle As String = "Nozzle (SSM)"
    Public Const constCV As String = "CV"
    Public Const constVBrass As String = "V-Brass"
    'MeterType / Pitot Tube
    Public Const constEllipse As String = "Ellipse"
    Public Const constRound As String = "Round"
    Public Const constAYR As String = "AYR / ARYSS"

    'MeterType / Coin
    Public Const constStandard As String = "Standard"
    ''' <summary>
    ''' constStandard above has the same text as constCalcTypeStandard and constStandardConditions,
    ''' so these three are indistinguishable once stored as a string.
    ''' </summary>
    Public Const constRemote As String = "Remote Seals"

    Public Const constV10 As String = "(V-10)"
    Public Const constV20 As String = "(V-20)"
    Public Const constV38 As String = "(V-38)"
    Public Const constV65 As String = "(V-65)"
    ''' <summary>
    ''' constCustom ends the Low Loss, Classical and Nozzle beta lists, but the Coin, CV and V-Brass
    ''' lists leave it out.
    ''' </summary>
    Public Const constCustom As String = "Custom"
    Public Const constSSL1 As String = "0.35 (SSL-1)"
    Public Const constSSL2 As String = "0.49 (SSL-2)"
    Public Const constSSL3 As String = "0.63 (SSL-3)"
    Public Const constSSL4 As String = "0.75 (SSL-4)"
    Public Const constSSM1 As String = "0.35 (SSM-1)"
    Public Const constSSM2 As String = "0.49 (SSM-2)"
    Public Const constSSM3 As String = "0.63 (SSM-3)"
    Public Const constSSM4 As String = "0.75 (SSM-4)"
    'Coin'
    Public Const constCoin1 As String = "Coin-1 (R=0.2)"
    Public Const constCoin2 As String = "Coin-2 (R=0.3)"
    Public Const constCoin3 As String = "Coin-3 (R=0.4)"
    Public Const constCoin4 As String = "Coin-4 (R=0.5)"
    Public Const constCoin5 As String = "Coin-5 (R=0.6)"
    Public Const constCoin6 As String = "Coin-6 (R=0.7)"

    'Sensor'
    Public Const constEllipse12mm As String = "1/2"" (12mm)"
    Public Const constEllipse22mm As String = "7/8"" (22mm)"
    Public Const constEllipse32mm As String = "1 1/4"" (32mm)"
    Public Const constEllipse57mm As String = "2 1/4"" (57mm)"

    Public Const constRound8mm As String = "5/16"" (8mm)"
    Public Const constRound9mm As String = "3/8"" (9mm)"
    Public Const constRound12mm As String = "1/2"" (12mm)"
    Public Const constRound25mm As String = "1"" (25mm)"

    Public Const constTempF As String = "°F"
    Public Const constTempC As String = "°C"
    Public Const constTempK As String = "K"
    Public Const constTempR As String = "R"

    Public Const constPipe As String = "Pipe"
    Public Const constTube As String = "Tube/Custom Pipe"
    Public Const constDuct As String = "Duct"
    Public Const constInches As String = "in"
    Public Const constMillimeters As String = "mm"

    'Shape lists'
    Public constShapeList_Venturi() As String = {constLowLoss, constClassical, constNozzle, constCV, constVBrass}
    Public constShapeList_Venturi_ExactSizing() As String = {constLowLoss, constClassical, constNozzle}
    Public constShapeList_Pitot() As String = {constEllipse, constRound, constAYR}
    Public constShapeList_Coin() As String = {constStandard, constRemote}

    'Beta Ratio  for Exact Sizing'
    Public constBetaList_LowLoss() As String = {constV10, constV20, constV38, constV65, constCustom}
    ''' <summary>
    ''' The Classical and Nozzle lists use the same four decimal steps, 0.35, 0.49, 0.63 and 0.75,
    ''' and differ only in the SSL or SSM tag.
    ''' </summary>
    Public constBetaList_Classical() As String = {constSSL1, constSSL2, constSSL3, constSSL4, constCustom}
    Public constBetaList_Nozzle() As String = {constSSM1, constSSM2, constSSM3, constSSM4, constCustom}

    Public constBetaList_Coin() As String = {constCoin1, constCoin2, constCoin3, constCoin4, constCoin5, constCoin6}

    ''' <summary>
    ''' Low Loss and V-Brass share the four V labels from V-10 to V-65, while CV offers only V-38
    ''' and V-65.
    ''' </summary>
    Public constBetaList_CV() As String = {constV38, constV65}
    Public constBetaList_VBrass() As String = {constV10, constV20, constV38, constV65}

    'Beta Sensor'
    Public constSensor_Ellipse() As String = {constEllipse12mm, constEllipse22mm, constEllipse32mm, constEllipse57mm}
    Public constSensor_Round() As String = {constRound8mm, constRound9mm, constRound12mm, constRound25mm}
    ''' <summary>
    ''' The AYR sensor list has a single entry and reuses the 32mm Ellipse label instead of a
    ''' constant of its own.
    ''' </summary>
    Public constSensor_AYR() As String = {constEllipse32mm}
    'PipeStyleList'
    Public Const constSingleSupport As String = "Single"
    Public Const constDoubleSupport As String = "Double"
    Public constPipeStyleList() As String = {constPipe, constTube}
    ''' <summary>
    ''' Duct appears only in the Pitot pipe style list; the other style list offers just Pipe and
    ''' Tube.
    ''' </summary>
    Public constPipeStylePitotList() As String = {constPipe, constTube, constDuct}
    Public constPipeUnitsList() As String = {constInches, constMillimeters}
    Public constMeterSupportList() As String = {constSingleSupport, constDoubleSupport}
    Public Const constActualConditions As String = "Actual"
    Public Const constStandardConditions As String = "Standard"
    Public Const constNormalConditions As String = "Normal"
    ''' <summary>
    ''' The order is Actual, Standard, Normal, so index 1 of this array gives Standard.
    ''' </summary>
    Public constBaseConditions() As String = {constActualConditions, constStandardConditions, constNormalConditions}
    'Units'
    Public constTemperatureUnitsList() As String = {constTempF, constTempC, constTempK, constTempR}

    ''' <summary>
    ''' This initializer names two Consts declared below it, but Const values are fixed at compile
    ''' time, so the array still gets both strings, lbm/ft3 first.
    ''' </summary>
    Public constDensityUnitsList() As String = {constDensityLBS, constDensityKg}
    Public Const constDensityLBS As String = "lbm/ft3"
    Public Const constDensityKg As String = "kg/m3"

    ''' <summary>
    ''' Unlike the strings, these four numbers are Public Single fields, not Const, so code can
    ''' reassign them at run time. Single holds about seven significant digits, so a literal written
    ''' with more digits is stored rounded.
    ''' </summary>
    Public constPb As Single = 14.73
    Public constTbR As Single = 519.67
    Public constR0 As Single = 10.73159
    Public constMair As Single = 28.962479

    'RTF Doc'
    Public Const constISO_SSL_Spec As String = "ISO 5167-4.  "
    ''' <summary>
    ''' Both ISO strings end in a period and two spaces, so text appended straight after them reads
    ''' as a new sentence.
    ''' </summary>
    Public Const constISO_SSM_Spec As String = "ISO 5167-3.  "

End Module
