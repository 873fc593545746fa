Option Explicit On

''' <summary>
''' Compressibility factor Z for one condition. It comes from user data, from density via the steam
''' table, or from a root of a cubic equation of state, and is cached per condition in Results.
''' </summary>
Public Class LE_Calc_Z

    Private m_Z As Single
    Private m_Condition
    Private m_A As Single
    Private m_B As Single
    Private m_C As Single
    Private m_Alpha As Single
    Private m_Zeta As Single
    Private m_L As Single
    Private m_M As Single
    Private m_N As Single
    Private m_Z_CalcMethod As CalcMethod


    Public Sub New(ByVal FlowingCondition As Condition, Optional ByVal CalcType As CalcMethod = CalcMethod.Peng_Robinson)

        '10 CALCULATE: Alpha, Theta, Zeta, Omega_a, Omega_b, Omega_c (if applicable)
        '20 CALCULATE: A, B, C (if applicable)      
        '30 CALCULATE: L, M, N
        '40 ITERATE FOR ZFACTOR          

        ' define object condition  
        m_Condition = FlowingCondition
        m_Z_CalcMethod = CalcType

        If m_Condition = Condition.None Then

            Exit Sub


        Else


            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then
                Exit Sub
            End If

            Results.DebugAddEqOrder("Z New" & vbTab & m_Condition)

            ' Zero means "not yet computed". A Case Else in Calculate_Z leaves m_Z at 0, so the
            ' next construction tries again.
            If Results(CInt(m_Condition)).Z = 0 Then

                Calculate_Z()

                Results(CInt(m_Condition)).Z = m_Z

            End If


        End If

    End Sub


    Public ReadOnly Property Z() As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then
                ' Past the call limit this returns 0, not the cached value.
                Return 0
            End If

            Results.DebugAddEqOrder("Z PROPERTY")

            Results.DebugListAdd("", CInt(m_Condition), "Z", m_Z)

            Return Results(CInt(m_Condition)).Z
        End Get
    End Property


    ''' <summary>
    ''' Calculate_Z runs only from the constructor, so a method set here does not change a Z that is
    ''' already cached.
    ''' </summary>
    Public WriteOnly Property CalculationMethod As CalcMethod
        Set(value As CalcMethod)
            m_Z_CalcMethod = value
        End Set
    End Property


    Private Sub Calculate_Z()

        If FormVariables.CustomFluidProperties Then

            ' read compressibility from file

            Select Case m_Condition

                Case Condition.Min
                    m_Z = FormVariables.CompressibilityMin

                Case Condition.Norm
                    m_Z = FormVariables.CompressibilityNorm

                Case Condition.Max
                    m_Z = FormVariables.CompressibilityMax

                Case Condition.Base
                    m_Z = FormVariables.CompressibilityBase

                Case Else
                    'We should never get here...

            End Select

        ElseIf FormVariables.FluidMedium = "Steam" Then

            ' water steam table

            Dim Pa, TRankine, RHO As Single

            ' Density is fetched before the condition is examined, so it is also computed for
            ' Base, where Z is fixed at 1.
            Dim densobj As New LE_Calc_Density(CInt(m_Condition))
            RHO = densobj.Density

            ' data from water steam table for T (degF) and P (psia or cgs psi)

            Select Case m_Condition

                Case Condition.Min

                    TRankine = ConvertToR(FormVariables.TemperatureMin)
                    Pa = ConvertToPSIA(FormVariables.PressureMin)

                Case Condition.Norm

                    TRankine = ConvertToR(FormVariables.TemperatureNorm)
                    Pa = ConvertToPSIA(FormVariables.PressureNorm)

                Case Condition.Max

                    TRankine = ConvertToR(FormVariables.TemperatureMax)
                    Pa = ConvertToPSIA(FormVariables.PressureMax)

                Case Condition.Base

                    ' The base condition is treated as an ideal gas.
                    m_Z = 1
                    Exit Sub

            End Select

            ' water steam table for TRankine (R) and Pa (psia)

            RHO = ConvertDensityToLbmFt3(RHO)

            GetWaterProperties()

            ' Z = P·M/(R·T·ρ) with P in psia, T in °R and ρ in lbm/ft3, so constR0 and MW_WATER
            ' must use matching units. If ρ equals P·M/(R·T), Z is exactly 1.
            m_Z = Pa * MW_WATER / (StringConst.constR0 * TRankine * RHO)

        Else

            '10 CALCULATE: Alpha, Theta, Zeta, Omega_a, Omega_b, Omega_c (if applicable)
            '20 CALCULATE: A, B, C (if applicable)      
            CalculateAlpha_Zeta()
            ' Order matters. m_Alpha and m_Zeta feed A, B and C. Those feed L, M and N, and those
            ' are the coefficients of the cubic.
            GetOmegas_CalculateABCfactors()
            '30 CALCULATE: L, M, N
            CalculateLMNfactors()
            '40 ITERATE FOR ZFACTOR          
            IterateForZ()

        End If


    End Sub

    ''' <summary>
    ''' Sets m_Alpha for every method. m_Zeta is set only for Patel_Teja and
    ''' Esmaeilzadeh_Roshanfekr, where it feeds the omega cubic; otherwise it stays 0.
    ''' </summary>
    Private Sub CalculateAlpha_Zeta()
        ' ok
        Dim calcTR As New LE_Calc_Tr(CInt(m_Condition))
        Dim uptokenA, Theta, uptokenC, uptokenD, Zeta, Tr, Acentric As Single

        Tr = calcTR.Tr

        ' Acentric factor ω. An unmatched fluid gives 0.
        Acentric = LookUpAcentricFactor()

        Select Case m_Z_CalcMethod

            Case CalcMethod.Peng_Robinson

                ' Define AB tokens
                Theta = 1
                ' κ = 0.37464 + 1.54226ω − 0.26992ω² and α = (1 + κ(1 − √Tr))². For example, ω = 0
                ' and Tr = 0.81 give κ = 0.37464 and α = 1.037464² ≈ 1.0763.
                uptokenC = 0.37464
                uptokenD = 1.54226
                uptokenA = -0.26992

                ' define Zeta token
                Zeta = uptokenC + uptokenD * Acentric + uptokenA * Acentric ^ 2

                ' define alpha token
                m_Alpha = (Theta + Zeta * (1 - Tr ^ 0.5)) ^ 2


            Case CalcMethod.Peng_Robinson_Gassem

                ' Define AB tokens
                Theta = 1
                uptokenC = 0.134
                uptokenD = 0.508
                uptokenA = -0.0467

                ' define Zeta token
                Zeta = uptokenC + uptokenD * Acentric + uptokenA * Acentric ^ 2

                ' define alpha token
                m_Alpha = Math.Exp((2 + 0.836 * Tr) * (1 - Tr ^ Zeta))

            Case CalcMethod.Redlich_Kwong

                ' Define AB tokens
                Theta = 1
                Zeta = 1
                ' There is no acentric term: α = 1/√Tr, so Tr = 0.81 gives about 1.111.
                m_Alpha = 1 / Tr ^ 0.5


            Case CalcMethod.Soave_Redlich_Kwong

                ' Define AB tokens
                Theta = 1
                uptokenC = 0.48
                uptokenD = 1.574
                uptokenA = -0.176

                ' define Zeta token
                Zeta = uptokenC + uptokenD * Acentric + uptokenA * Acentric ^ 2

                ' define alpha token
                m_Alpha = (Theta + Zeta * (1 - Tr ^ 0.5)) ^ 2


            Case CalcMethod.API_SRK

                ' Define AB tokens
                Theta = 1
                uptokenC = 0.452413
                uptokenD = 1.30982
                uptokenA = -0.295937

                ' define Zeta token
                Zeta = uptokenC + uptokenD * Acentric + uptokenA * Acentric ^ 2

                ' define alpha token
                m_Alpha = (Theta + Zeta * (1 - Tr ^ 0.5)) ^ 2

            Case CalcMethod.Patel_Teja

                ' Define AB tokens for alpha
                Theta = 1
                uptokenC = 0.452413
                uptokenD = 1.30982
                uptokenA = -0.295937

                ' define Zeta token
                Zeta = uptokenC + uptokenD * Acentric + uptokenA * Acentric ^ 2

                ' define alpha token
                m_Alpha = (Theta + Zeta * (1 - Tr ^ 0.5)) ^ 2

                ' redefine tokens

                ' define Zeta token
                uptokenC = 0.329032
                uptokenD = -0.0767992
                uptokenA = -0.0211947

                ' A second quadratic in ω, kept in m_Zeta for the omega cubic.
                m_Zeta = uptokenC + uptokenD * Acentric + uptokenA * Acentric ^ 2

            Case CalcMethod.Esmaeilzadeh_Roshanfekr

                ' Define AB tokens for theta
                uptokenC = 0.999035
                uptokenD = -0.01061842
                uptokenA = -0.0081174

                ' define Theta token
                Theta = uptokenC + uptokenD * Acentric + uptokenA * Acentric ^ 2

                ' Define AB tokens for alpha
                uptokenC = 0.44001076
                uptokenD = 1.5297151
                uptokenA = -0.4710752

                ' define Zeta token
                Zeta = uptokenC + uptokenD * Acentric + uptokenA * Acentric ^ 2

                ' define alpha token
                m_Alpha = (Theta + Zeta * (1 - Tr ^ 0.5)) ^ 2

                ' Define AB tokens for zeta   
                uptokenC = 0.3284438
                uptokenD = -0.0690264
                uptokenA = 0.0078711

                ' define Zeta token
                m_Zeta = uptokenC + uptokenD * Acentric + uptokenA * Acentric ^ 2

        End Select

    End Sub

    ''' <summary>
    ''' Scales the omegas by reduced conditions: A = Ωa·α·Pr/Tr², B = Ωb·Pr/Tr, C = Ωc·Pr/Tr. For
    ''' example, Peng_Robinson with Pr = 1, Tr = 1 and α = 1 gives A = 0.45724 and B = 0.0778.
    ''' </summary>
    Private Sub GetOmegas_CalculateABCfactors()

        Dim Zeta, Omega_a, Omega_b, Omega_c, Pr, Tr, tokenC, tokenD, tokenE As Single

        Zeta = m_Zeta

        Dim calctr As New LE_Calc_Tr(CInt(m_Condition))
        ' Tr holds Tr and Pr holds Pr.
        Tr = calctr.Tr

        Dim calcpr As New LE_Calc_Pr(CInt(m_Condition))
        Pr = calcpr.Pr


        Select Case m_Z_CalcMethod

            ' ok
            Case CalcMethod.Peng_Robinson

                Omega_a = 0.45724
                Omega_b = 0.0778
                ' Two-parameter methods have no third term, so m_C ends up 0.
                Omega_c = 0

            ' ok
            Case CalcMethod.Peng_Robinson_Gassem

                Omega_a = 0.45724
                Omega_b = 0.0778
                Omega_c = 0

            ' ok
            Case CalcMethod.Redlich_Kwong

                Omega_a = 0.42748
                Omega_b = 0.086647
                Omega_c = 0

            ' ok
            Case CalcMethod.Soave_Redlich_Kwong

                Omega_a = 0.42747
                Omega_b = 0.08664
                Omega_c = 0

            ' ok 
            Case CalcMethod.API_SRK

                Omega_a = 0.42748
                Omega_b = 0.08664
                Omega_c = 0

            Case CalcMethod.Patel_Teja

                'iterate for omega_b:  OMEGA_B ^ 3 + tokenC * OMEGA_B ^ 2 + tokenD * OMEGA_B + tokenE = 0

                tokenC = 2 - 3 * m_Zeta
                tokenD = 3 * m_Zeta ^ 2
                tokenE = m_Zeta ^ 3 * -1

                Omega_c = 1 - 3 * Zeta
                ' Ωb is the root this iteration reaches from a start of 1. Ωa is then derived from
                ' it.
                Omega_b = IterateForOmega(tokenC, tokenD, tokenE)
                Omega_a = 3 * Zeta ^ 2 + 3 * (1 - 2 * Zeta) * Omega_b + Omega_b ^ 2 + 1 - 3 * Zeta

            Case CalcMethod.Esmaeilzadeh_Roshanfekr

                'iterate for omega_c:  OMEGA_C ^ 3 + TokenC * OMEGA_C ^ 2 + TokenD * OMEGA_C + TokenE = 0

                tokenC = 3 * m_Zeta - 0.625
                tokenD = 3 * m_Zeta ^ 2 - 0.75 * m_Zeta
                tokenE = m_Zeta ^ 3 - 0.375 * m_Zeta ^ 2

                ' Ωc is solved first, and Ωb and Ωa are derived from it.
                Omega_c = IterateForOmega(tokenC, tokenD, tokenE)
                Omega_b = 2 * Omega_c - 1 + 3 * Zeta
                Omega_a = 3 * Zeta ^ 2 + Omega_c ^ 2 + 2 * Omega_b * Omega_c + 2 * Omega_c

        End Select

        ' CALCULATE: A, B, C (if applicable)                 
        m_A = Omega_a * (Pr / Tr ^ 2) * m_Alpha
        m_B = Omega_b * (Pr / Tr)
        m_C = Omega_c * (Pr / Tr)


    End Sub

    ''' <summary>
    ''' Each case rewrites its equation as Z³ + L·Z² + M·Z + N = 0, the form IterateForZ solves. For
    ''' Peng_Robinson this is Z³ − (1 − B)Z² + (A − 2B − 3B²)Z − (AB − B² − B³) = 0.
    ''' </summary>
    Private Sub CalculateLMNfactors()


        Select Case m_Z_CalcMethod

            ' ok
            Case CalcMethod.Peng_Robinson, CalcMethod.Peng_Robinson_Gassem


                m_L = m_B - 1
                m_M = m_A - 2 * m_B - 3 * m_B ^ 2
                m_N = m_B ^ 3 + m_B ^ 2 - m_A * m_B

            ' ok
            Case CalcMethod.Redlich_Kwong, CalcMethod.Soave_Redlich_Kwong, CalcMethod.API_SRK


                ' For this family the cubic is Z³ − Z² + (A − B − B²)Z − AB = 0.
                m_L = -1
                m_M = m_A - m_B - m_B ^ 2
                m_N = m_A * m_B * -1


            Case CalcMethod.Patel_Teja

                m_L = m_C - 1
                m_M = m_A - m_B - m_B ^ 2 - m_C - 2 * m_B * m_C
                m_N = m_B ^ 2 * m_C + m_B * m_C - m_A * m_B


            Case CalcMethod.Esmaeilzadeh_Roshanfekr

                m_L = 2 * m_C - m_B - 1
                m_M = m_A - m_C ^ 2 - 2 * m_B * m_C - 2 * m_C
                m_N = m_B * m_C ^ 2 + m_C ^ 2 - m_A * m_B


        End Select


    End Sub

    ''' <summary>
    ''' Solves the cubic from a start of Z = 1. Which root it lands on depends on that start.
    ''' </summary>
    Private Sub IterateForZ()

        ' Newton-Raphson method for solving non-linear equations

        Dim ZGuess, dZ, ZGuessNew, Fz, FPz, epsilon As Single
        Dim i As Integer = 0

        'Step 1 - Guess value to initiate
        ZGuess = 1

        'here ZGuess = previous value of function, ZGuessNew = current value

        Do

            Fz = ZGuess ^ 3 + m_L * ZGuess ^ 2 + m_M * ZGuess + m_N

            FPz = 3 * ZGuess ^ 2 + 2 * m_L * ZGuess + m_M

            ' dZ is the second derivative, so the update below is Halley's step x − 2ff′/(2f′² −
            ' ff″). A zero denominator yields Infinity or NaN, which carries into m_Z.
            dZ = 6 * ZGuess + 2 * m_L

            ' Step 3- Calculate the next guess of the root
            ZGuessNew = ZGuess - 2 * Fz * FPz / (2 * FPz ^ 2 - Fz * dZ)

            'step4 - Find absolute approximate error

            epsilon = Math.Abs(ZGuessNew - ZGuess)

            ' The loop stops when a step is under 1e-6 or after 101 steps. If it never converges,
            ' the last guess is kept with no signal.
            If epsilon < 0.000001 Then

                ZGuess = ZGuessNew
                Exit Do
            Else
                ZGuess = ZGuessNew
                i += 1
            End If

        Loop Until i > 100

        m_Z = ZGuess

    End Sub

    ''' <summary>
    ''' The same iteration, for the monic cubic x³ + O1·x² + O2·x + O3 = 0.
    ''' </summary>
    Private Function IterateForOmega(ByVal O1 As Single, ByVal O2 As Single, ByVal O3 As Single) As Single

        ' Newton-Raphson method for solving non-linear equations

        Dim ZGuess, dZ, ZGuessNew, Fz, FPz, epsilon As Single
        Dim i As Integer = 0

        'Step 1 - Guess value to initiate
        ZGuess = 1

        'here ZGuess = previous value of function, ZGuessNew = current value

        Do


            Fz = ZGuess ^ 3 + O1 * ZGuess ^ 2 + O2 * ZGuess + O3

            FPz = 3 * ZGuess ^ 2 + 2 * O1 * ZGuess + O2

            dZ = 6 * ZGuess + 2 * O1

            ' Step 3- Calculate the next guess of the root
            ZGuessNew = ZGuess - 2 * Fz * FPz / (2 * FPz ^ 2 - Fz * dZ)

            'step4 - Find absolute approximate error

            epsilon = Math.Abs(ZGuessNew - ZGuess)

            If epsilon < 0.000001 Then

                ZGuess = ZGuessNew
                Exit Do
            Else
                ZGuess = ZGuessNew
                i += 1
            End If

        Loop Until i > 100

        Return ZGuess

    End Function


    Private Function LookUpAcentricFactor() As Single


        Dim acentricfac As Single

        'Fluid acentric factor read from equations of state table
        Select Case FormVariables.FluidMedium
            Case "Gas"
                If GasProperties IsNot Nothing Then
                    For i = 0 To (GasProperties.GetUpperBound(0))
                        ' Both Name1 and Name2 must match, and the first match wins. A medium
                        ' other than Gas or Liquid gives 0.
                        If FormVariables.FluidType = GasProperties(i).Name1 And FormVariables.FluidName = GasProperties(i).Name2 Then
                            acentricfac = GasProperties(i).AcentricFactor
                            Exit For
                        End If
                    Next
                End If
            Case "Liquid"
                If LiquidProperties IsNot Nothing Then
                    For i = 0 To (LiquidProperties.GetUpperBound(0))
                        If FormVariables.FluidType = LiquidProperties(i).Name1 And FormVariables.FluidName = LiquidProperties(i).Name2 Then
                            acentricfac = LiquidProperties(i).AcentricFactor
                            Exit For
                        End If
                    Next
                End If
        End Select

        Return acentricfac

    End Function
    ''' <summary>
    ''' Members after Peng_Robinson are numbered by position, so inserting or reordering members
    ''' shifts their integer values.
    ''' </summary>
    Enum CalcMethod
        Peng_Robinson = 0
        Peng_Robinson_Gassem
        Redlich_Kwong
        Soave_Redlich_Kwong
        API_SRK
        Patel_Teja
        Esmaeilzadeh_Roshanfekr
    End Enum

End Class
