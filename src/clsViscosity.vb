''' <summary>
''' Stores viscosity coefficient tables and reference constants as public fields with no methods,
''' for other code to read.
''' </summary>
Public Class clsViscosity

    ''' <summary>
    ''' Hi has no placeholder entry, so its four values start at index 0.
    ''' </summary>
    Public Hi() As Double = {1.67752, 2.20462, 0.6366564, -0.241605}
    ''' <summary>
    ''' Hij has 6 rows and 7 columns, and zeros fill positions with no coefficient to keep the array
    ''' rectangular.
    ''' </summary>
    Public Hij(,) As Double = {{0.520094, 0.222531, -0.281378, 0.161913, -0.0325372, 0, 0}, _
                               {0.0850895, 0.999115, -0.906851, 0.257399, 0, 0, 0}, _
                               {-1.08374, 1.88797, -0.772479, 0, 0, 0, 0}, _
                               {-0.289555, 1.26613, -0.489837, 0, 0.0698452, 0, -0.00435673}, _
                               {0, 0, -0.25704, 0, 0, 0.00872102, 0}, _
                               {0, 0.120573, 0, 0, 0, 0, -0.000593264}}

    ''' <summary>
    ''' These scale values differ from the unit values in the region classes, so each class carries
    ''' its own.
    ''' </summary>
    Public Pst As Double = 22.064
    Public Tst As Double = 647.096
    Public Dc As Double = 322
End Class
