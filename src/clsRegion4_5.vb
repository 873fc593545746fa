''' <summary>
''' Holds fixed coefficient tables and reference scale values as public fields with no methods, so
''' other code reads them directly from an instance.
''' </summary>
Public Class clsRegion4

    Public Pst As Double = 1
    Public Tst As Double = 1
End Class

Public Class clsRegion5

    ''' <summary>
    ''' Jio and nio are parallel arrays whose element 0 is a -1 placeholder, so real terms start at
    ''' index 1, as in Ii, Ji and ni.
    ''' </summary>
    Public Jio() As Integer = {-1, 0, 1, -3, -2, -1, 2}
    Public nio() As Double = {-1, -13.179983674201, 6.8540841634434, -0.024805148933466, 0.36901534980333, -3.1161318213925, -0.32961626538917}


    Public Ii() As Integer = {-1, 1, 1, 1, 2, 2, 3}
    Public Ji() As Integer = {-1, 1, 2, 3, 3, 9, 7}
    ''' <summary>
    ''' The last three values are written as mantissa times 10 ^ exponent and are evaluated whenever
    ''' an instance is created.
    ''' </summary>
    Public ni() As Double = {-1, 0.0015736404855259, 0.00090153761673944, -0.0050270077677648, 2.2440037409485 * 10 ^ -6, -4.1163275453471 * 10 ^ -6, 3.7919454822955 * 10 ^ -8}

    Public Pst As Double = 1
    Public Tst As Double = 1000
End Class
