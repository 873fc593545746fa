''' <summary>
''' Water and steam properties by IAPWS-IF97 for one state, built on the coefficient classes of
''' clsSteamTables. Set TemperatureK and PressureMPa, or with Saturated one of them, then read
''' Density (kg/m3) and Viscosity (Pa s); the region follows from T and p as IF97 selects it.
''' </summary>
Public Class clsSteam
    Private m_Tables As New clsSteamTables
    Private m_Saturated As Boolean
    Private m_T As Double
    Private m_P As Double

    ''' <summary>
    ''' Specific gas constant of water in kJ/(kg K).
    ''' </summary>
    Private Const R As Double = 0.461526

#Region "Properties"
    ''' <summary>
    ''' Saturated steam: the state lies on the saturation line (region 4), so setting the
    ''' temperature also sets the saturation pressure and setting the pressure sets the saturation
    ''' temperature; Density and Viscosity are then those of the saturated vapour.
    ''' </summary>
    Public Property Saturated As Boolean
        Get
            Return m_Saturated
        End Get
        Set(value As Boolean)
            m_Saturated = value
        End Set
    End Property

    ''' <summary>
    ''' Temperature in K.
    ''' </summary>
    Public Property TemperatureK As Double
        Get
            Return m_T
        End Get
        Set(value As Double)
            m_T = value
            If m_Saturated Then m_P = PSat(value)
        End Set
    End Property

    ''' <summary>
    ''' Absolute pressure in MPa.
    ''' </summary>
    Public Property PressureMPa As Double
        Get
            Return m_P
        End Get
        Set(value As Double)
            m_P = value
            If m_Saturated Then m_T = TSat(value)
        End Set
    End Property

    ''' <summary>
    ''' Saturation pressure in MPa at TemperatureK (region 4), e.g. 453.15 K gives 1.0028 MPa.
    ''' </summary>
    Public ReadOnly Property R4BackCalcPressure As Double
        Get
            Return PSat(m_T)
        End Get
    End Property

    ''' <summary>
    ''' Saturation temperature in K at PressureMPa (region 4), e.g. 1 MPa gives 453.04 K.
    ''' </summary>
    Public ReadOnly Property R4BackCalcTemperature As Double
        Get
            Return TSat(m_P)
        End Get
    End Property

    ''' <summary>
    ''' Density in kg/m3.
    ''' </summary>
    Public ReadOnly Property Density As Double
        Get
            Select Case Region()
                Case 1 : Return 1 / Region1V(m_P, m_T)
                Case 2 : Return 1 / Region25V(m_Tables.Region2.Ii, m_Tables.Region2.Ji, m_Tables.Region2.ni, m_P / m_Tables.Region2.Pst, m_Tables.Region2.Tst / m_T - 0.5)
                Case 5 : Return 1 / Region25V(m_Tables.Region5.Ii, m_Tables.Region5.Ji, m_Tables.Region5.ni, m_P / m_Tables.Region5.Pst, m_Tables.Region5.Tst / m_T)
                Case Else : Return Region3Density()
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Dynamic viscosity in Pa s by the IAPWS 2008 formula (Hi, Hij of clsViscosity) without the
    ''' critical enhancement; saturated vapour at 453.15 K gives about 1.50E-5 Pa s.
    ''' </summary>
    Public ReadOnly Property Viscosity As Double
        Get
            With m_Tables.Viscosity
                Dim Tr As Double = m_T / .Tst
                Dim Dr As Double = Density / .Dc
                Dim Sum0 As Double = 0
                For i As Integer = 0 To .Hi.GetUpperBound(0)
                    Sum0 += .Hi(i) / Tr ^ i
                Next
                Dim Sum1 As Double = 0
                For i As Integer = 0 To .Hij.GetUpperBound(0)
                    For j As Integer = 0 To .Hij.GetUpperBound(1)
                        Sum1 += .Hij(i, j) * (1 / Tr - 1) ^ i * (Dr - 1) ^ j
                    Next
                Next
                Return 100 * Math.Sqrt(Tr) / Sum0 * Math.Exp(Dr * Sum1) * 0.000001
            End With
        End Get
    End Property
#End Region

#Region "Regions"
    ''' <summary>
    ''' IF97 region of the state: 1 liquid up to 623.15 K, 2 vapour, 3 above the B23 line beyond
    ''' 623.15 K, 5 above 1073.15 K. Saturated states take the vapour side (2, or 3 above 623.15 K).
    ''' </summary>
    Private Function Region() As Integer
        If m_Saturated Then Return If(m_T <= 623.15, 2, 3)
        If m_T > 1073.15 Then Return 5
        If m_T <= 623.15 Then Return If(m_P >= PSat(m_T), 1, 2)
        Dim T As Double = m_T / m_Tables.Tst
        Dim PB23 As Double = (m_Tables.P_B23_ni(1) + m_Tables.P_B23_ni(2) * T + m_Tables.P_B23_ni(3) * T ^ 2) * m_Tables.Pst
        Return If(m_P > PB23, 3, 2)
    End Function

    ''' <summary>
    ''' Region 1 specific volume in m3/kg from the pressure derivative of the Gibbs energy.
    ''' </summary>
    Private Function Region1V(P As Double, T As Double) As Double
        With m_Tables.Region1
            Dim Pi As Double = P / .Pst
            Dim Tau As Double = .Tst / T
            Dim Gp As Double = 0
            For k As Integer = 1 To .ni.GetUpperBound(0)
                Gp -= .ni(k) * .Ii(k) * (7.1 - Pi) ^ (.Ii(k) - 1) * (Tau - 1.222) ^ .Ji(k)
            Next
            Return R * T * Pi * Gp / P / 1000
        End With
    End Function

    ''' <summary>
    ''' Region 2 or 5 specific volume in m3/kg: ideal part 1/Pi plus the residual terms, with Tau
    ''' already shifted as the region's residual part takes it.
    ''' </summary>
    Private Function Region25V(Ii As Integer(), Ji As Integer(), ni As Double(), Pi As Double, Tau As Double) As Double
        Dim Gp As Double = 1 / Pi
        For k As Integer = 1 To ni.GetUpperBound(0)
            Gp += ni(k) * Ii(k) * Pi ^ (Ii(k) - 1) * Tau ^ Ji(k)
        Next
        Return R * m_T * Pi * Gp / m_P / 1000
    End Function

    ''' <summary>
    ''' Region 3 density in kg/m3: the sub-region backward equation v(p,T), then for single-phase
    ''' states Newton steps on the basic equation p(rho,T) of clsRegion3_Standard.
    ''' </summary>
    Private Function Region3Density() As Double
        Dim Rho As Double = 1 / Region3V(SubRegion3(m_P, m_T), m_P, m_T)
        If m_Saturated Then Return Rho
        Dim Dp As Double
        For Iteration As Integer = 1 To 20
            Dim Stp As Double = (Region3P(Rho, Dp) - m_P) / Dp
            Rho -= Stp
            If Math.Abs(Stp) < 0.000000000001 * Rho Then Exit For
        Next
        Return Rho
    End Function

    ''' <summary>
    ''' Pressure in MPa of the region 3 basic equation at density Rho and m_T; Dp returns dp/drho.
    ''' Entry 1 of the standard's table is the ln(delta) term.
    ''' </summary>
    Private Function Region3P(Rho As Double, ByRef Dp As Double) As Double
        Dim Delta As Double = Rho / m_Tables.Region3.Dc
        Dim Tau As Double = m_Tables.Region3.Tst / m_T
        With m_Tables.Region3.Standard
            Dim Fd As Double = .ni(1) / Delta
            Dim Fdd As Double = -.ni(1) / Delta ^ 2
            For k As Integer = 2 To .ni.GetUpperBound(0)
                Fd += .ni(k) * .Ii(k) * Delta ^ (.Ii(k) - 1) * Tau ^ .Ji(k)
                Fdd += .ni(k) * .Ii(k) * (.Ii(k) - 1) * Delta ^ (.Ii(k) - 2) * Tau ^ .Ji(k)
            Next
            Dp = R * m_T * (2 * Delta * Fd + Delta ^ 2 * Fdd) / 1000
            Return Rho * R * m_T * Delta * Fd / 1000
        End With
    End Function

    ''' <summary>
    ''' Region 3 sub-region (0 = 3a ... 25 = 3z) of p in MPa and T in K by the borders of the
    ''' supplementary release on v(p,T); saturated vapour takes 3t, 3r, 3x or 3z by pressure.
    ''' </summary>
    Private Function SubRegion3(P As Double, T As Double) As Integer
        Dim S As String
        With m_Tables.Region3.Borders
            Dim Tcd As Double = Border(.Ii.T3cd, .ni.T3cd, P)
            Dim Tef As Double = 3.727888004 * (P - 22.064) + 647.096
            Dim Tgh As Double = Border(.Ii.T3gh, .ni.T3gh, P)
            Dim Tij As Double = Border(.Ii.T3ij, .ni.T3ij, P)
            Dim Tjk As Double = Border(.Ii.T3jk, .ni.T3jk, P)
            Dim Tuv As Double = Border(.Ii.T3uv, .ni.T3uv, P)
            Dim Twx As Double = Border(.Ii.T3wx, .ni.T3wx, Math.Log(P))
            Dim P643 As Double = PSat(643.15)
            If m_Saturated Then
                If P < 20.5 Then
                    S = "t"
                ElseIf P < P643 Then
                    S = "r"
                ElseIf P < 21.9009 Then
                    S = "x"
                Else
                    S = "z"
                End If
            ElseIf P > 40 Then
                S = If(T <= Border(.Ii.T3ab, .ni.T3ab, Math.Log(P)), "a", "b")
            ElseIf P > 25 Then
                Dim Tab As Double = Border(.Ii.T3ab, .ni.T3ab, Math.Log(P))
                S = If(T <= Tcd, "c", If(T <= Tab, "d", If(T <= Tef, "e", "f")))
            ElseIf P > 23 Then
                S = If(T <= Tcd, "c", If(T <= Tgh, If(P > 23.5, "g", "l"), If(T <= Tef, "h", If(T <= Tij, "i", If(T <= Tjk, "j", "k")))))
            ElseIf P > 22.5 Then
                Dim Tmn As Double = Border(.Ii.T3mn, .ni.T3mn, P)
                Dim Top As Double = Border(.Ii.T3op, .ni.T3op, Math.Log(P))
                S = If(T <= Tcd, "c", If(T <= Tgh, "l", If(T <= Tmn, "m", If(T <= Tef, "n", If(T <= Top, "o", If(T <= Tij, "p", If(T <= Tjk, "j", "k")))))))
            ElseIf P > P643 Then
                Dim Tqu As Double = Border(.Ii.T3qu, .ni.T3qu, P)
                Dim Trx As Double = Border(.Ii.T3rx, .ni.T3rx, P)
                If T <= Tcd Then
                    S = "c"
                ElseIf T <= Tqu Then
                    S = "q"
                ElseIf T > Tjk Then
                    S = "k"
                ElseIf T > Trx Then
                    S = "r"
                ElseIf P > 22.11 Then
                    S = If(T <= Tuv, "u", If(T <= Tef, "v", If(T <= Twx, "w", "x")))
                ElseIf P > 22.064 Then
                    S = If(T <= Tuv, "u", If(T <= Tef, "y", If(T <= Twx, "z", "x")))
                ElseIf T > TSat(P) Then
                    S = If(P <= 21.90096265 OrElse T > Twx, "x", "z")
                Else
                    S = If(P <= 21.93161551 OrElse T <= Tuv, "u", "y")
                End If
            ElseIf P > 20.5 Then
                S = If(T <= Tcd, "c", If(T <= TSat(P), "s", If(T <= Tjk, "r", "k")))
            ElseIf P > 19.00881189173929 Then
                S = If(T <= Tcd, "c", If(T <= TSat(P), "s", "t"))
            Else
                S = If(T <= TSat(P), "c", "t")
            End If
        End With
        Return AscW(S) - AscW("a")
    End Function

    ''' <summary>
    ''' Border temperature in K: the sum of ni(k) * X ^ Ii(k), X being p in MPa or ln(p).
    ''' </summary>
    Private Function Border(Ii As Integer(), ni As Double(), X As Double) As Double
        For k As Integer = 1 To ni.GetUpperBound(0)
            Border += ni(k) * X ^ Ii(k)
        Next
    End Function

    ''' <summary>
    ''' Specific volume in m3/kg of sub-region Row (0 = 3a) by its backward equation; the row whose
    ''' exponents C, D, E are zero (3n) takes the exponential form.
    ''' </summary>
    Private Function Region3V(Row As Integer, P As Double, T As Double) As Double
        Dim Field As String = "v3" & ChrW(AscW("a") + Row)
        Dim Ii As Integer() = CType(GetType(clsRegion3_Density_Ii).GetField(Field).GetValue(m_Tables.Region3.Density.Ii), Integer())
        Dim Ji As Integer() = CType(GetType(clsRegion3_Density_Ji).GetField(Field).GetValue(m_Tables.Region3.Density.Ji), Integer())
        Dim ni As Double() = CType(GetType(clsRegion3_Density_ni).GetField(Field).GetValue(m_Tables.Region3.Density.ni), Double())
        Dim Tbl(,) As Double = m_Tables.Region3.Density.Variables.Table
        Dim Pr As Double = P / Tbl(Row, clsRegion3_Variables.Col.P_star) - Tbl(Row, clsRegion3_Variables.Col.A)
        Dim Tr As Double = T / Tbl(Row, clsRegion3_Variables.Col.T_star) - Tbl(Row, clsRegion3_Variables.Col.B)
        Dim C As Double = Tbl(Row, clsRegion3_Variables.Col.C)
        Dim D As Double = Tbl(Row, clsRegion3_Variables.Col.D)
        Dim E As Double = Tbl(Row, clsRegion3_Variables.Col.E)
        Dim Sum As Double = 0
        For k As Integer = 1 To CInt(Tbl(Row, clsRegion3_Variables.Col.N))
            If E = 0 Then
                Sum += ni(k) * Pr ^ Ii(k) * Tr ^ Ji(k)
            Else
                Sum += ni(k) * Pr ^ (C * Ii(k)) * Tr ^ (D * Ji(k))
            End If
        Next
        Return Tbl(Row, clsRegion3_Variables.Col.v_star) * If(E = 0, Math.Exp(Sum), Sum ^ E)
    End Function
#End Region

#Region "Region 4"
    ''' <summary>
    ''' Saturation pressure in MPa at T in K.
    ''' </summary>
    Private Function PSat(T As Double) As Double
        Dim n As Double() = m_Tables.PvTv_ni
        Dim Th As Double = T / m_Tables.Region4.Tst + n(9) / (T / m_Tables.Region4.Tst - n(10))
        Dim A As Double = Th ^ 2 + n(1) * Th + n(2)
        Dim B As Double = n(3) * Th ^ 2 + n(4) * Th + n(5)
        Dim C As Double = n(6) * Th ^ 2 + n(7) * Th + n(8)
        Return (2 * C / (-B + Math.Sqrt(B ^ 2 - 4 * A * C))) ^ 4 * m_Tables.Region4.Pst
    End Function

    ''' <summary>
    ''' Saturation temperature in K at P in MPa.
    ''' </summary>
    Private Function TSat(P As Double) As Double
        Dim n As Double() = m_Tables.PvTv_ni
        Dim Bt As Double = (P / m_Tables.Region4.Pst) ^ 0.25
        Dim E As Double = Bt ^ 2 + n(3) * Bt + n(6)
        Dim F As Double = n(1) * Bt ^ 2 + n(4) * Bt + n(7)
        Dim G As Double = n(2) * Bt ^ 2 + n(5) * Bt + n(8)
        Dim D As Double = 2 * G / (-F - Math.Sqrt(F ^ 2 - 4 * E * G))
        Return (n(10) + D - Math.Sqrt((n(10) + D) ^ 2 - 4 * (n(9) + n(10) * D))) / 2 * m_Tables.Region4.Tst
    End Function
#End Region

End Class
