Imports System.Math

''' <summary>
''' Local class for the steam tables
''' </summary>
Public Class clsSteamTables
    ''' <summary>
    ''' All members are public mutable fields, so code that writes into any array changes it for
    ''' every later calculation that uses this instance.
    ''' </summary>
    Public Viscosity As New clsViscosity
    Public Region1 As New clsRegion1
    Public Region2 As New clsRegion2
    ''' <summary>
    ''' Region 3 is the only region split into sub-objects, for its sub-region borders, its
    ''' sub-region density tables and its main equation.
    ''' </summary>
    Public Region3 As New clsRegion3
    Public Region4 As New clsRegion4
    Public Region5 As New clsRegion5

#Region "Region 4 numbers"
    ''' <summary>
    ''' Numbers which are needed for the calculation of the saturation pressure to given Temperature
    ''' </summary>
    ''' <remarks> element 0 = -1 reservation because this method is originally developed for prog language with basis 1</remarks>
    Public PvTv_ni As Double() = {-1,
        0.11670521452767 * (10 ^ 4),
        -0.72421316703206 * (10 ^ 6),
        -0.17073846940092 * (10 ^ 2),
        0.12020824702470 * (10 ^ 5),
        -0.32325550322333 * (10 ^ 7),
        0.14915108613530 * (10 ^ 2),
        -0.48232657361591 * (10 ^ 4),
        0.40511340542057 * (10 ^ 6),
        -0.23855557567849,
        0.65017534844798 * (10 ^ 3)}
#End Region

#Region "Region 2-3 borders numbers"
    ''' <summary>
    ''' Numbers which form the borderline function between region 2 and 3
    ''' </summary>
    ''' <remarks> element 0 = -1 reservation because this method is originally developed for prog language with basis 1</remarks>
    Public P_B23_ni As Double() = {-1,
        0.34805185628969 * (10 ^ 3),
        -0.11671859879975 * (10 ^ 1),
        0.10192970039326 * (10 ^ -2)}
#End Region

#Region "Standard pressure Variable"
    ''' <summary>
    ''' Standard Pressure value in [MPa]
    ''' </summary>
    Public Pst As Double = 1
    ''' <summary>
    ''' Standard Temperature value in [K]
    ''' </summary>
    Public Tst As Double = 1
#End Region

End Class
