''' <summary>
''' Holds the fixed data for steam Region 3 as a tree of public objects. Borders carries exponent
''' and coefficient arrays for the named subregion boundaries, Density carries a parameter table
''' with its term sets, and the class itself keeps the critical pressure, temperature and density.
''' Creating one clsRegion3 creates new Borders, Density and Standard objects through the field
''' initializers, so each instance has its own data. The boundary arrays keep a -1 filler at index 0
''' and pair up by index across the Ii and ni classes. The parameter table is zero-based instead and
''' is read through the Col enum.
''' </summary>
Public Class clsRegion3
    Public Borders As New clsRegion3_Borders
    Public Density As New clsRegion3_Density
    Public Standard As New clsRegion3_Standard

#Region "Common variables"
    ''' <summary>
    ''' Critical pressure in MPa, the Region 3 counterpart of the 16.53 value used for Region 1.
    ''' </summary>
    Public Pst As Double = 22.064

    Public Tst As Double = 647.096

    ''' <summary>
    ''' Critical density in kg/m³. Its reciprocal 1/322 ≈ 0.003106 m³/kg is the critical specific
    ''' volume, the same size as the v_star values in clsRegion3_Variables.Table.
    ''' </summary>
    Public Dc As Double = 322.00
#End Region

End Class

''' <summary>
''' Groups exponents (Ii) and coefficients (ni) per boundary; field names match across the two
''' classes, so T3cd in one lines up with T3cd in the other.
''' </summary>
Public Class clsRegion3_Borders
    Public Ii As New clsRegion3_Borders_Ii
    Public ni As New clsRegion3_Borders_ni
End Class
''' <summary>
''' Exponents per boundary, with index 0 as -1 filler. Most boundaries use powers 0 up to 3 or 4,
''' while T3ab, T3op and T3wx also use -1 and -2, so the value they are applied to must be nonzero.
''' </summary>
Public Class clsRegion3_Borders_Ii
    ' Borders 3c-3d
    Public T3cd As Integer() = {-1, 0, 1, 2, 3}

    ' Borders 3g-3h
    Public T3gh As Integer() = {-1, 0, 1, 2, 3, 4}

    ' Borders 3i-3j
    Public T3ij As Integer() = {-1, 0, 1, 2, 3, 4}

    ' Borders 3j-3k
    Public T3jk As Integer() = {-1, 0, 1, 2, 3, 4}

    ' Borders 3m-3n
    Public T3mn As Integer() = {-1, 0, 1, 2, 3}

    ' Borders 3q-3u
    Public T3qu As Integer() = {-1, 0, 1, 2, 3}

    ' Borders 3r-3x
    Public T3rx As Integer() = {-1, 0, 1, 2, 3}

    ' Borders 3u-3v
    Public T3uv As Integer() = {-1, 0, 1, 2, 3}

    ' Borders 3a-3b
    Public T3ab As Integer() = {-1, 0, 1, 2, -1, -2}

    ' Borders 3o-3p
    Public T3op As Integer() = {-1, 0, 1, 2, -1, -2}

    ' Borders 3w-3x
    Public T3wx As Integer() = {-1, 0, 1, 2, -1, -2}

End Class
''' <summary>
''' Coefficients matched index for index with clsRegion3_Borders_Ii. Each array has the same length
''' as its exponent twin (5 or 6 including the filler), which any loop over both relies on. The
''' T3ab() As Double form declares the same array type as Double().
''' </summary>
Public Class clsRegion3_Borders_ni
    ' Borders 3c-3d
    Public T3cd As Double() = {-1, 585.276966696349,
                                        2.78233532206915,
                                        -0.0127283549295878,
                                        0.000159090746562729}

    ' Borders 3g-3h
    Public T3gh As Double() = {-1, -24928.4240900418,
                          4281.43584791546,
                          -269.02917314013,
                          7.51608051114157,
                          -0.0787105249910383}

    ' Borders 3i-3j
    Public T3ij As Double() = {-1, 584.814781649163,
                          -0.616179320924617,
                          0.260763050899562,
                          -0.00587071076864459,
                          0.0000515308185433082}

    ' Borders 3j-3k
    Public T3jk As Double() = {-1, 617.229772068439,
                          -7.70600270141675,
                          0.697072596851896,
                          -0.0157391839848015,
                          0.000137897492684194}

    ' Borders 3m-3n
    Public T3mn As Double() = {-1, 535.339483742384,
                          7.61978122720128,
                          -0.158365725441648,
                          0.00192871054508108}

    ' Borders 3q-3u
    Public T3qu As Double() = {-1, 565.603648239126,
                          5.29062258221222,
                          -0.102020639611016,
                          0.00122240301070145}

    ' Borders 3r-3x
    Public T3rx As Double() = {-1, 584.561202520006,
                          -1.02961025163669,
                          0.243293362700452,
                          -0.00294905044740799}

    ' Borders 3u-3v
    Public T3uv As Double() = {-1, 528.199646263062,
                          8.90579602135307,
                          -0.222814134903755,
                          0.00286791682263697}

    ' Borders 3a-3b
    Public T3ab() As Double = {-1, 1547.93642129415,
                          -187.661219490113,
                          21.3144632222113,
                          -1918.87498864292,
                          918.419702359447}

    ' Borders 3o-3p
    Public T3op() As Double = {-1, 969.461372400213,
                          -332.500170441278,
                          64.2859598466067,
                          773.845935768222,
                          -1523.13732937084}

    ' Borders 3w-3x
    Public T3wx() As Double = {-1, 7.2805260914538,
                          97.3505869861952,
                          14.7370491183191,
                          329.196213998375,
                          873.371668682417}
End Class
''' <summary>
''' Parameter table for Region 3 density, 26 rows by 9 columns. Unlike the coefficient arrays it has
''' no filler row, so row 0 is real data.
''' </summary>
Public Class clsRegion3_Variables
    ''' <summary>
    ''' Names the nine Table columns. Members take the values 0 to 8 in order, so Table(r, Col.N)
    ''' reads column 3 without a separate index constant.
    ''' </summary>
    Enum Col
        v_star
        P_star
        T_star
        N
        A
        B
        C
        D
        E
    End Enum
    ''' <summary>
    ''' Across the rows, v_star ranges from 0.0022 to 0.0088, P_star from 20 to 100, T_star from 640
    ''' to 860 and N from 20 to 43. E is 1 or 4, except in the fourteenth row, where C, D and E are
    ''' all 0.
    ''' </summary>
    Public Table(,) As Double = {{0.0024, 100, 760, 30, 0.085, 0.817, 1, 1, 1},
                                 {0.0041, 100, 860, 32, 0.28, 0.779, 1, 1, 1},
                                 {0.0022, 40, 690, 35, 0.259, 0.903, 1, 1, 1},
                                 {0.0029, 40, 690, 38, 0.559, 0.939, 1, 1, 4},
                                 {0.0032, 40, 710, 29, 0.587, 0.918, 1, 1, 1},
                                 {0.0064, 40, 730, 42, 0.587, 0.891, 0.5, 1, 4},
                                 {0.0027, 25, 660, 38, 0.872, 0.971, 1, 1, 4},
                                 {0.0032, 25, 660, 29, 0.898, 0.983, 1, 1, 4},
                                 {0.0041, 25, 660, 42, 0.91, 0.984, 0.5, 1, 4},
                                 {0.0054, 25, 670, 29, 0.875, 0.964, 0.5, 1, 4},
                                 {0.0077, 25, 680, 34, 0.802, 0.935, 1, 1, 1},
                                 {0.0026, 24, 650, 43, 0.908, 0.989, 1, 1, 4},
                                 {0.0028, 23, 650, 40, 1, 0.997, 1, 0.25, 1},
                                 {0.0031, 23, 650, 39, 0.976, 0.997, 0, 0, 0},
                                 {0.0034, 23, 650, 24, 0.974, 0.996, 0.5, 1, 1},
                                 {0.0041, 23, 650, 27, 0.972, 0.997, 0.5, 1, 1},
                                 {0.0022, 23, 650, 24, 0.848, 0.983, 1, 1, 4},
                                 {0.0054, 23, 650, 27, 0.874, 0.982, 1, 1, 1},
                                 {0.0022, 21, 640, 29, 0.886, 0.99, 1, 1, 4},
                                 {0.0088, 20, 650, 33, 0.803, 1.02, 1, 1, 1},
                                 {0.0026, 23, 650, 38, 0.902, 0.988, 1, 1, 1},
                                 {0.0031, 23, 650, 39, 0.96, 0.995, 1, 1, 1},
                                 {0.0039, 23, 650, 35, 0.959, 0.995, 1, 1, 4},
                                 {0.0049, 23, 650, 36, 0.91, 0.988, 1, 1, 1},
                                 {0.0031, 22, 650, 20, 0.996, 0.994, 1, 1, 4},
                                 {0.0038, 22, 650, 23, 0.993, 0.994, 1, 1, 4}}
End Class
