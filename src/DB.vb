''' <summary>
''' The loaded database. clsLoadDB.Fill fills these tables once at start; every holder of a New DB,
''' modPublic and the calculation files read the same Shared tables.
''' </summary>
Public Class DB
    Public Shared GasProperties() As clsGasProperty
    Public Shared LiquidProperties() As clsLiquidProperty
    Public Shared FlowParameters() As clsFlowParameter
    Public Shared PressureParameters() As clsPressureParameter
    Public Shared DPpressureParameters() As clsDPpressureParameter
    Public Shared DensityParameters() As clsDensityParameter
    Public Shared VelocityParameters() As clsVelocityParameter
    Public Shared ViscosityParameters() As clsViscosityParameter
    Public Shared CoriolisProperties() As clsCoriolisProperty
    Public Shared PitotProperties() As clsPitot
    Public Shared NonPitotProperties() As clsNonPitotMeters
    Public Shared MeterSizes() As clsMeterSize
    Public Shared PDFtable() As clsPDFtable
    Public Shared BetaTable() As clsBetaTable
    Public Shared IO() As clsIO
    Public Shared PipeTable As New clsPipeTable
    Public Shared VersionMajor As String = ""
    Public Shared VersionMinor As String = ""
End Class
