' Works out the fluid density for one flowing condition and stores it in the shared
' modPublic.Results table, which also acts as the cache: a stored density of 0 means not yet
' computed. The constructor does the work, dispatching on the form's fluid medium to the gas,
' liquid or steam routine. The Density property only reads the cached value back, so an instance
' must be constructed before its property is useful. The gas and liquid routines draw on other
' calculators (molar weight, compressibility, reduced temperature and pressure, specific gravity)
' and on the DB property tables. Each construction or property read counts against the shared
' CallTotal limit.
Imports System.Math

Public Class LE_Calc_Density

    ''' <summary>
    ''' Holds the density in the user's selected units once a routine finishes, and stays 0 on any
    ''' path that sets nothing.
    ''' </summary>
    Private m_Density As Single
    Private m_Condition As modPublic.Condition
    Private m_Acentric As Single
    Private m_LiquidPc As Single
    Private m_LiquidTc As Single
    Private m_LiquidMW As Single
    Private m_LiquidZc As Single
    Private m_Liq_Pv_A As Single
    Private m_Liq_Pv_B As Single
    Private m_Liq_Pv_C As Single
    Private m_Liq_Pv_D As Single
    Private m_Liq_Pv_E As Single
    ''' <summary>
    ''' Vapour pressure, filled only by the standard gas and standard liquid paths. It stays 0 for
    ''' steam and custom inputs, and that 0 is what the constructor copies to Results.Vp.
    ''' </summary>
    Private m_Pv As Single
    ''' <summary>
    ''' Vapour pressure divided by the table Pc, used beside Pr as a reduced vapour pressure in the
    ''' liquid formula.
    ''' </summary>
    Private m_Pvr As Single

    Public Sub New(ByVal FlowingCondition As modPublic.Condition)

        m_Condition = FlowingCondition

        ' None has no form inputs behind it, so nothing is counted or computed for it.
        If m_Condition = modPublic.Condition.None = True Then Exit Sub
        With modPublic.Results
            .CallTotal += 1
            ' Once the shared call counter passes its limit, the constructor returns without
            ' computing and leaves the cached density as it was.
            If .CallTotal > .CallTotalLimit Then
                Exit Sub
            Else
                .DebugAddEqOrder("Density New" & vbTab & CInt(m_Condition))
            End If
        End With

        ' Later instances for the same condition reuse the first result. A result that really is 0
        ' (unknown medium, or an error flagged by CheckForError50_51) is recomputed on every
        ' construction.
        If modPublic.Results(m_Condition).Density = 0.0 Then
            Calculate_Density()
            modPublic.Results(m_Condition).Density = m_Density
            ' Vp is one shared value, not kept per condition, so it ends up holding the vapour
            ' pressure of whichever condition was computed last.
            modPublic.Results.Vp = m_Pv
        End If
    End Sub

    Public ReadOnly Property Density() As Single
        Get
            With modPublic.Results
                .CallTotal += 1
                If .CallTotal <= .CallTotalLimit Then
                    .DebugAddEqOrder("Density PROPERTY")
                    ' Reads the shared cache rather than m_Density, so a value appears only after
                    ' some instance has run the constructor for this condition.
                    Return modPublic.Results(m_Condition).Density
                Else
                    ' Exit Property returns the Single default of 0, the same value that means not
                    ' computed.
                    Exit Property
                End If
            End With
        End Get
    End Property

    '============================================================================================
    'Density calculation depends on if the Medium is gas, steam or liquid
    '============================================================================================
    Private Sub Calculate_Density()

        ' An unmatched medium string leaves m_Density at 0.
        Select Case modPublic.FormVariables.FluidMedium
            Case "Gas"
                GasDensity()
            Case "Liquid"
                LiquidDensity()
            Case "Steam"
                SteamDensity()
        End Select

    End Sub

    ''' <summary>
    ''' Returns the pressure in psia for the current condition. For Base, metric input is scaled by
    ''' 0.14503773801 and other input is taken as it stands. Any other condition returns 0.
    ''' </summary>
    Private Function P() As Single
        Dim Pressure As Single

        Select Case m_Condition
            Case modPublic.Condition.Min
                Pressure = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMin)
            Case modPublic.Condition.Norm
                Pressure = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureNorm)
            Case modPublic.Condition.Max
                Pressure = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMax)
            Case modPublic.Condition.Base
                If modPublic.FormVariables.BaseUnitSelection = "Metric" = True Then
                    Pressure = CSng(modPublic.FormVariables.BasePressure * 0.14503773801)
                Else
                    Pressure = modPublic.FormVariables.BasePressure
                End If
        End Select

        Return Pressure

    End Function

    ''' <summary>
    ''' Returns the temperature in degrees Rankine. For Base, metric input is treated as Celsius, so
    ''' 15 becomes 1.8 × 15 + 491.67 = 518.67. Other input is treated as Fahrenheit, so 60 becomes
    ''' 519.67.
    ''' </summary>
    Private Function T() As Single
        Dim Temperature As Single

        Select Case m_Condition
            Case modPublic.Condition.Min
                Temperature = modPublic.ConvertToR(modPublic.FormVariables.TemperatureMin)
            Case modPublic.Condition.Norm
                Temperature = modPublic.ConvertToR(modPublic.FormVariables.TemperatureNorm)
            Case modPublic.Condition.Max
                Temperature = modPublic.ConvertToR(modPublic.FormVariables.TemperatureMax)
            Case modPublic.Condition.Base
                If modPublic.FormVariables.BaseUnitSelection = "Metric" = True Then
                    Temperature = CSng(1.8 * modPublic.FormVariables.BaseTemperature + 491.67)
                Else
                    Temperature = CSng(modPublic.FormVariables.BaseTemperature + 459.67)
                End If
        End Select

        Return Temperature

    End Function

#Region "Gas Density"
    ''' <summary>
    ''' Every path except custom DENSITY uses the form density = P·M/(R·T·Z), with P in psia and T
    ''' in Rankine. An input type matching no case leaves m_Density at 0.
    ''' </summary>
    Private Sub GasDensity()

        'Gas density is calculated at Pressure and Temperature of interest

        Dim Mgas As Single
        Dim Zgas As Single

        If modPublic.FormVariables.CustomFluidProperties = True Then

            Select Case modPublic.FormVariables.CustomFluidDataInputType
                Case "DENSITY"
                    Dim z As LE_Calc_Z = New LE_Calc_Z(m_Condition, modPublic.FormVariables.Z_CalcMethod)
                    Zgas = z.Z
                    ' Entered densities are used as they stand, with no unit conversion. Base has
                    ' no entered density and leaves m_Density at 0.
                    Select Case m_Condition
                        Case modPublic.Condition.Min
                            m_Density = modPublic.FormVariables.DensityMin
                        Case modPublic.Condition.Norm
                            m_Density = modPublic.FormVariables.DensityNorm
                        Case modPublic.Condition.Max
                            m_Density = modPublic.FormVariables.DensityMax
                    End Select
                    modPublic.Results.DebugListAdd("", m_Condition, "Gas Density (Custom Density Input)", m_Density)
                    ' Records the entered MW as the shared gas molar weight, since no molar weight
                    ' calculation runs on this path.
                    modPublic.Results.Mgas = modPublic.FormVariables.MW

                Case "SG"
                    Dim Mg_Gas As LE_Calc_Mgas = New LE_Calc_Mgas()
                    ' Zc holds the entered compressibility. Base has no entered compressibility,
                    ' so Zc stays 0 for it.
                    Mgas = Mg_Gas.Mgas
                    Dim Zc As Single

                    Select Case m_Condition
                        Case modPublic.Condition.Min
                            Zc = modPublic.FormVariables.CompressibilityMin
                        Case modPublic.Condition.Norm
                            Zc = modPublic.FormVariables.CompressibilityNorm
                        Case modPublic.Condition.Max
                            Zc = modPublic.FormVariables.CompressibilityMax
                    End Select

                    m_Density = P() * Mgas / (StringConst.constR0 * T() * Zc)
                    ' ConvertDensityToSelectedUnits takes lb/ft3, the unit the psia and Rankine
                    ' inputs give here, as the steam path's own conversion also shows.
                    m_Density = modPublic.ConvertDensityToSelectedUnits(m_Density)
                    modPublic.Results.DebugListAdd("6.1.2", m_Condition, "Gas Density (Custom SG Input)", m_Density)

                Case "MW"

                    'Gas density at operating conditions:
                    '           p = Pterm * MW / (constR0 * Temperature Term * Compressibility Factor)

                    Dim MW As Single
                    Dim SG As LE_Calc_SG
                    MW = modPublic.FormVariables.MW

                    SG = New LE_Calc_SG(modPublic.Condition.Base)
                    Dim Z As Single

                    Select Case m_Condition
                        Case modPublic.Condition.Min
                            Z = modPublic.FormVariables.CompressibilityMin
                        Case modPublic.Condition.Norm
                            Z = modPublic.FormVariables.CompressibilityNorm
                        Case modPublic.Condition.Max
                            Z = modPublic.FormVariables.CompressibilityMax
                    End Select

                    ' Density scales directly with P and MW and inversely with T and Z. Doubling Z
                    ' halves the result.
                    m_Density = P() * MW / (StringConst.constR0 * T() * Z)
                    m_Density = modPublic.ConvertDensityToSelectedUnits(m_Density)
                    modPublic.Results.DebugListAdd("6.1.2", m_Condition, "Gas Density (Custom MW Input)", m_Density)
            End Select

        Else
            'The chosen compressibility method (PENG-ROBINSON by default) is used for the gas density:
            '             pg = p * Mgas / (R * T * zg) 
            '             where:
            '             pg = Gas density at flow conditions converted to pounds per cubic foot (lb/ft3). 

            Dim Mg_Gas As New LE_Calc_Mgas()
            Mgas = Mg_Gas.Mgas
            Dim Z_Gas As New LE_Calc_Z(m_Condition, modPublic.FormVariables.Z_CalcMethod) 'Calculate Z for service conditions by the chosen method.
            Zgas = Z_Gas.Z

            ' CalcGasPv runs only on this path, so Vp is filled for standard gas input alone. Its
            ' result does not feed the density formula below.
            CalcGasPv()

            m_Density = P() * Mgas / (StringConst.constR0 * T() * Zgas)
            m_Density = modPublic.ConvertDensityToSelectedUnits(m_Density)
            modPublic.Results.DebugListAdd("6.1.2", m_Condition, "Gas Density (Standard Input)", m_Density)
        End If


    End Sub
#End Region

#Region "Liquid Density"
    Private Sub LiquidDensity()

        ' On an error, density is set to 0. The constructor stores that 0, and the cache treats it
        ' as not computed.
        If modPublic.CheckForError50_51(m_Condition) = True Then
            m_Density = 0.0 'kill calculation thread
            Exit Sub
        End If

        If modPublic.FormVariables.CustomFluidProperties = True Then
            ' Custom DENSITY input is taken as entered. Base, and an input type of MW, leave
            ' m_Density at 0.
            If modPublic.FormVariables.CustomFluidDataInputType = "DENSITY" = True Then
                Select Case m_Condition
                    Case modPublic.Condition.Min
                        m_Density = modPublic.FormVariables.DensityMin
                    Case modPublic.Condition.Norm
                        m_Density = modPublic.FormVariables.DensityNorm
                    Case modPublic.Condition.Max
                        m_Density = modPublic.FormVariables.DensityMax
                End Select
            ElseIf modPublic.FormVariables.CustomFluidDataInputType = "SG" = True Then
                Dim SGL As New LE_Calc_SG(m_Condition)
                Dim SG As Single = SGL.SG
                ' g_pw60F goes through the same conversion as computed densities, so SG times it
                ' is already in the selected units.
                Dim Pw60F As Single = modPublic.ConvertDensityToSelectedUnits(modPublic.g_pw60F)
                m_Density = SG * Pw60F
                modPublic.Results.DebugListAdd("6.2.1", m_Condition, "Liquid Density ", m_Density)
                Exit Sub
            End If
        Else
            Dim A() As Double
            Dim C() As Double
            Dim E() As Double
            Dim G() As Double
            Dim H() As Double
            Dim K As Double
            Dim L As Double

            Dim Tr As Single
            Dim Pr As Single

            ' Tr and Pr come from their own cached calculators for this condition; constructing
            ' them also counts against the call limit.
            Tr = (New LE_Calc_Tr(m_Condition)).Tr
            Pr = (New LE_Calc_Pr(m_Condition)).Pr

            ' These are fixed coefficients of the correlation below, indexed from 0. They are
            ' Double, so each term is evaluated in Double before CSng narrows the result.
            A = {482.8542, -1154.3, 790.0973, -212.144, 93.4904}
            C = {0.0264, 0.427115, 0.5}
            E = {9.289224, 2.510397, 0.593972, 0.00109}
            G = {-1.52816, 1.43907, -0.81446, 0.190454}
            H = {-0.29612, 0.386914, -0.04273, -0.04806}
            K = 1.00001
            L = 0.80329503

            Dim R As Single
            Dim Alpha As Single
            Dim Beta As Single
            Dim Lambda As Single
            Dim Theta As Single

            ' This must run before Pvr and R, which use m_LiquidPc, m_LiquidTc and m_LiquidZc. A
            ' fluid missing from the table leaves those at 0.
            GetLiquidProperties()

            m_Pv = modPublic.CalcLiquidPv(m_Condition)
            m_Pvr = m_Pv / m_LiquidPc

            modPublic.Results.DebugListAdd("", m_Condition, "Pvr", m_Pvr)

            ' Lambda's denominator vanishes at Tr = 1.00001, the same value as K, rather than
            ' exactly at 1.
            Lambda = CSng((H(0) + H(1) * Tr + H(2) * Tr ^ 2 + H(3) * Tr ^ 3) / (Tr - 1.00001))
            ' By the definition of the critical compressibility, R·Tc·Zc/Pc is the critical molar
            ' volume; Gamma, Omega and the Lambda term below scale it to the molar volume at this
            ' condition.
            R = StringConst.constR0 * m_LiquidTc * m_LiquidZc / m_LiquidPc
            Alpha = CSng(A(0) + A(1) * Tr + A(2) * Tr ^ 3 + A(3) * Tr ^ 6 + A(4) / Tr)
            ' With an acentric factor of 0.1, Beta = 0.0264 + 0.427115 / 0.6 ≈ 0.7383.
            Beta = CSng(C(0) + C(1) / (C(2) + m_Acentric))
            ' (1 − Tr) is raised to non-integer powers here and below, so real results need Tr
            ' below 1. VB's / is floating-point division, so 1 / 3 in Gamma is a fraction, not 0.
            Theta = CSng(E(0) * (1 - Tr) ^ E(1) + (1 - (1 - Tr) ^ E(1)) * Exp(E(2) + E(3) * (Pr - m_Pvr)))

            Dim Gamma As Single
            Dim Omega As Single

            ' When Pr equals Pvr, the (Pr − Pvr) terms are 0, so Omega is Alpha / Alpha = 1 and
            ' the pressure correction drops out. Pr below Pvr would raise a negative base to the
            ' power L, which has no real result.
            Omega = CSng((Alpha + Theta ^ ((K - Tr) ^ Beta) * (Pr - m_Pvr) ^ L) / (Alpha + Theta * (Pr - m_Pvr) ^ L))
            ' At Tr = 1, every (1 − Tr) term is 0, so Gamma is 1.
            Gamma = CSng((1 + G(0) * (1 - Tr) ^ (1 / 3) + G(1) * (1 - Tr) ^ (2 / 3) + G(2) * (1 - Tr) + G(3) * (1 - Tr) ^ (4 / 3)))

            Dim Denominator As Single = Gamma * Omega * R * (1 - m_Acentric * Lambda)

            ' Molar weight over molar volume gives mass per volume. The debug entry records this
            ' value before conversion to the selected units.
            m_Density = m_LiquidMW / Denominator
            modPublic.Results.DebugListAdd("6.1.1", m_Condition, "Liquid Density (Standard Input)", m_Density)

            m_Density = modPublic.ConvertDensityToSelectedUnits(m_Density)
        End If

    End Sub

#End Region

    Private Sub SteamDensity()

        ' clsSteam works in kelvin and megapascals, as its TemperatureK and PressureMPa properties
        ' show.
        Dim Steam As New clsSteam
        ' Constructing this stores the fixed steam molar weight in Results.Mgas if that is still
        ' 0.
        Dim Mgas As New LE_Calc_Mgas()

        ' These locals shadow the class functions P() and T(), so this routine does its own
        ' conversions, to kelvin rather than Rankine.
        Dim T, P As Single

        Dim R4PressureResults As Single = Nothing
        Dim R4TemperatureResults As Single = Nothing

        Select Case m_Condition
            Case modPublic.Condition.Min
                T = modPublic.ConvertToK(modPublic.FormVariables.TemperatureMin)
                P = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMin)

            Case modPublic.Condition.Norm
                T = modPublic.ConvertToK(modPublic.FormVariables.TemperatureNorm)
                P = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureNorm)

            Case modPublic.Condition.Max
                T = modPublic.ConvertToK(modPublic.FormVariables.TemperatureMax)
                P = modPublic.ConvertToPSIA(modPublic.FormVariables.PressureMax)

            Case modPublic.Condition.Base
                If modPublic.FormVariables.BaseUnitSelection = "Metric" = True Then
                    ' Metric base temperature is treated as Celsius and other input as Fahrenheit.
                    ' For example, 60 gives (60 + 459.67) / 1.8 ≈ 288.71 K.
                    T = CSng(modPublic.FormVariables.BaseTemperature + 273.15)
                    P = CSng(modPublic.FormVariables.BasePressure * 0.14503773801)
                Else
                    T = CSng((modPublic.FormVariables.BaseTemperature + 459.67) / 1.8)
                    P = modPublic.FormVariables.BasePressure
                End If
        End Select

        ' For example, 100 psia × 0.006894757 ≈ 0.6895 MPa.
        P = CSng(P * 0.006894757) 'MegaPascal

        ' For saturated steam, one of temperature or pressure fixes the state, and FluidName says
        ' which was entered. The other is back-calculated and stored per condition for display. A
        ' FluidName of neither sets only Saturated.
        If modPublic.FormVariables.FluidType = "Saturated Steam" = True Then
            Steam.Saturated = True
            If modPublic.FormVariables.FluidName = "Temperature" = True Then
                Steam.TemperatureK = T
                R4PressureResults = CSng(Steam.R4BackCalcPressure)
                ' Dividing by the same factor returns from MPa to psia before the gauge and unit
                ' adjustments.
                R4PressureResults = CSng(R4PressureResults / 0.006894757)
                If modPublic.FormVariables.PressureGauge = True Then
                    ' For gauge input the base pressure (in psia, as ConvertToPSIA adds it) is
                    ' subtracted, so the value is shown as gauge.
                    R4PressureResults = R4PressureResults - modPublic.ConvertToPSIA(0)
                End If
                R4PressureResults = modPublic.ConvertPSIAtoSelectedUnits(R4PressureResults)
                modPublic.Results.Item(m_Condition).SteamR4Pressure = R4PressureResults
            End If

            If modPublic.FormVariables.FluidName = "Pressure" = True Then
                Steam.PressureMPa = P
                R4TemperatureResults = CSng(Steam.R4BackCalcTemperature)
                R4TemperatureResults = modPublic.ConvertKtoSelectedUnits(R4TemperatureResults)
                modPublic.Results.Item(m_Condition).SteamR4Temperature = R4TemperatureResults
            End If
        Else
            ' Non-saturated steam needs both pressure and temperature to fix the state.
            Steam.Saturated = False
            Steam.PressureMPa = P
            Steam.TemperatureK = T
        End If

        m_Density = CSng(Steam.Density)
        ' For example, 1 kg/m3 becomes 0.06242796 lb/ft3, the unit ConvertDensityToSelectedUnits
        ' expects.
        m_Density = CSng(m_Density * 0.06242796) 'kg/m3 to lbs per cubic ft
        m_Density = modPublic.ConvertDensityToSelectedUnits(m_Density)
    End Sub

    ''' <summary>
    ''' Linear search for the first liquid-table row whose Name1 and Name2 both match the form's
    ''' fluid type and name. With no table or no match, the fields keep their values, which are 0
    ''' for a fresh instance.
    ''' </summary>
    Private Sub GetLiquidProperties()

        If DB.LiquidProperties Is Nothing = False Then
            For i As Integer = 0 To DB.LiquidProperties.GetUpperBound(0)
                If modPublic.FormVariables.FluidType = DB.LiquidProperties(i).Name1 = True And modPublic.FormVariables.FluidName = DB.LiquidProperties(i).Name2 = True Then
                    m_Acentric = DB.LiquidProperties(i).AcentricFactor
                    m_LiquidPc = DB.LiquidProperties(i).Pc
                    m_LiquidTc = DB.LiquidProperties(i).Tc
                    m_LiquidMW = DB.LiquidProperties(i).MolWeight
                    m_LiquidZc = DB.LiquidProperties(i).Zc
                    Exit For
                End If
            Next i

            ' These entries are written whenever the table exists, even when no row matched, in
            ' which case they show 0.
            modPublic.Results.DebugListAdd("Table", m_Condition, "Liquid Acentric", m_Acentric)
            modPublic.Results.DebugListAdd("Table", m_Condition, "Liquid Pc", m_LiquidPc)
            modPublic.Results.DebugListAdd("Table", m_Condition, "Liquid Tc", m_LiquidTc)
            modPublic.Results.DebugListAdd("Table", m_Condition, "Liquid MW", m_LiquidMW)
        End If

    End Sub

    ''' <summary>
    ''' Computes vapour pressure from ln Pv = A + B/T + C·ln T + D·T^E, with T in Rankine from T()
    ''' and coefficients from the gas-table row matching the fluid type and name.
    ''' </summary>
    Private Sub CalcGasPv()
        Dim Pv_A As Single
        Dim Pv_B As Single
        Dim Pv_C As Single
        Dim Pv_D As Single
        Dim Pv_E As Single

        Dim Tf As Single
        Dim Pv As Single

        Tf = T()

        If DB.GasProperties Is Nothing = False Then
            For i As Integer = 0 To DB.GasProperties.GetUpperBound(0)
                If modPublic.FormVariables.FluidType = DB.GasProperties(i).Name1 = True And modPublic.FormVariables.FluidName = DB.GasProperties(i).Name2 = True Then
                    Pv_A = DB.GasProperties(i).Pv_A
                    Pv_B = DB.GasProperties(i).Pv_B
                    Pv_C = DB.GasProperties(i).Pv_C
                    Pv_D = DB.GasProperties(i).Pv_D
                    Pv_E = DB.GasProperties(i).Pv_E
                    Exit For
                End If
            Next i

            ' Log(Tf, Math.E) is the natural logarithm. With no matching row, every coefficient is
            ' 0, the exponent is 0, and Pv comes out as 1.
            Pv = CSng(Exp(Pv_A + Pv_B / Tf + Pv_C * Log(Tf, Math.E) + Pv_D * Tf ^ Pv_E))  'Base e always because 'exp'
            m_Pv = Pv

            'For Debug Later 
            modPublic.Results.DebugListAdd("", m_Condition, "Pv-Gas", Pv)
            modPublic.Results.DebugListAdd("", m_Condition, "Pv-Gas A", Pv_A)
            modPublic.Results.DebugListAdd("", m_Condition, "Pv-Gas B", Pv_B)
            modPublic.Results.DebugListAdd("", m_Condition, "Pv-Gas C", Pv_C)
            modPublic.Results.DebugListAdd("", m_Condition, "Pv-Gas D", Pv_D)
            modPublic.Results.DebugListAdd("", m_Condition, "Pv-Gas E", Pv_E)
            modPublic.Results.DebugListAdd("", m_Condition, "Pv-Gas Tf", Tf)
        End If
    End Sub

End Class
