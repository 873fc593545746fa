''' <summary>
''' Bundles the Region 3 parameter table with its Ii, Ji and ni sets.
''' </summary>
Public Class clsRegion3_Density
    Public Variables As New clsRegion3_Variables
    Public Ii As New clsRegion3_Density_Ii
    Public Ji As New clsRegion3_Density_Ji
    Public ni As New clsRegion3_Density_ni
End Class
