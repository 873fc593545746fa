''' <summary>
''' Plain data holders: every class here only declares public fields, with no constructors,
''' properties or methods, so callers fill and read them directly and nothing checks ranges or
''' consistency. A new instance starts with Visual Basic defaults: Nothing for String, 0 for Int16,
''' Integer and Single, and False for Boolean. clsGasProperty inherits clsLiquidProperty and adds
''' nothing, so a gas row can be passed wherever a liquid row is expected and both share one field
''' set.
''' </summary>
Public Class clsLiquidProperty
    Public Active As Boolean
    ''' <summary>
    ''' Int16 holds -32768 to 32767, so assigning a larger code to FluidCode or FileID raises an
    ''' overflow under Visual Basic's default checked conversions.
    ''' </summary>
    Public FluidCode As Int16
    Public Name1 As String
    Public Name2 As String
    Public Title As String
    ''' <summary>
    ''' Single keeps about seven significant digits, so every constant in this class is stored at
    ''' that precision whatever precision its source had.
    ''' </summary>
    Public MolWeight As Single
    Public FileID As Int16

    Public Tc As Single
    Public Pc As Single
    Public AcentricFactor As Single
    Public Zc As Single

    Public Liq_A As Single
    Public Liq_B As Single
    Public Liq_C As Single
    Public Liq_D As Single
    Public Gas_A As Single
    Public Gas_B As Single
    Public Gas_C As Single

    Public Tboil As Single
    Public Tmelt As Single
    Public Pv_A As Single
    Public Pv_B As Single
    Public Pv_C As Single
    Public Pv_D As Single
    Public Pv_E As Single

    Public Cp_A As Single
    Public Cp_B As Single
    Public Cp_C As Single
    Public Cp_D As Single
    Public Cp_E As Single

End Class
''' <summary>
''' A GAS row of the database; it has the LIQUID row's layout and fields.
''' </summary>
Public Class clsGasProperty
    Inherits clsLiquidProperty
End Class
Public Class clsDensityParameter
    Public Units As String
    Public C4 As Single
    Public FileID As Int16

End Class
Public Class clsViscosityParameter
    Public Units As String
    Public C7 As Single
    Public FileID As Int16

End Class
Public Class clsCoriolisProperty
    Public ModelNo As String
    Public ID As Single
    Public MeterSize As String
    Public Kb As Single
    Public Ks As Single
    Public A As Single
    Public B As Single

    Public MinLbm As Single
    Public MaxLbm As Single
    Public ZeroStability As Single
    Public FileID As Int16
    Public Accuracy As Single


End Class
Public Class clsFlowParameter
    Public Units As String
    Public C1 As Single
    Public C2 As Single
    ''' <summary>
    ''' The default False means a clsFlowParameter whose Volume was never set reads as gravimetric.
    ''' </summary>
    Public Volume As Boolean 'Volume equal to True or gravimetric equal to False!
    Public FileID As Int16
    Public Metric As Boolean

End Class
Public Class clsPressureParameter
    Public Units As String
    Public C5 As Single
    ''' <summary>
    ''' FileID is Integer (32-bit) here, unlike the Int16 FileID of the sibling parameter classes,
    ''' so it can hold values above 32767 that those fields cannot.
    ''' </summary>
    Public FileID As Integer

End Class
Public Class clsDPpressureParameter
    Public Units As String
    Public C3 As Single
    Public FileID As Int16

End Class
Public Class clsVelocityParameter
    Public Units As String
    Public C8 As Single
    Public FileID As Int16

End Class
Public Class clsMeterSize
    Public MeterSizeID As Int16
    ''' <summary>
    ''' An unset MeterStyleID stays 0, which matches neither listed style.
    ''' </summary>
    Public MeterStyleID As Int16 '2 = double elbow; 3 = tri-elbow
    Public MeterSize As String

    ''' <summary>
    ''' Nothing keeps NominalLow at or below NominalHi; both start at 0 until assigned.
    ''' </summary>
    Public NominalLow As Single
    Public NominalHi As Single
End Class
Public Class clsPDFtable
    Public ControlName As String
    Public Label As String
End Class
Public Class clsBetaTable
    Public Size As String
    Public v10 As Single
    Public v20 As Single
    Public v38 As Single
    Public v65 As Single
End Class
Public Class clsPipeMaterial
    Public Name As String
    Public ShortName As String
    Public HoverText As String
    Public FileID As Int16
    ''' <summary>
    ''' Nothing limits UseCode to the two listed letters, and an unset UseCode is Nothing rather
    ''' than either letter.
    ''' </summary>
    Public UseCode As String 'A or D
    Public IDcode As String

    Public A As Single
    Public B As Single
    Public C As Single
    Public D As Single
    Public MinT As Single
    Public MaxT As Single

    Public ModulusA As Single
    Public ModulusB As Single
    Public ModulusC As Single
    Public ModulusD As Single
    Public ModulusE As Single

    Public Density As Single
End Class
Public Class clsScheduleList
    Public ListCode As String
    Public Name As String
    Public SizeCode As Int16
    Public FileID As Int16
End Class
Public Class clsPitot
    Public Type As String
    Public Size As String
    Public Kp_Diameter As Single
    Public Kp_A As Single
    Public Kp_B As Single
    Public PPL_K As Single
    Public Re_Min As Single
    Public Dmin As Single
    Public Dmax As Single
    Public ResonanceSingle As Single
    Public ResonanceDouble As Single
    Public Lfactor As Single

End Class
''' <summary>
''' Each field is assigned independently, so a minimum such as Limit_BetaMin or Limit_Dmin is never
''' compared with its matching maximum here.
''' </summary>
Public Class clsNonPitotMeters
    Public Size As String ' Multi
    Public Name As String ' Conventional dP
    Public Cd_A As Single ' C
    Public Cd_B As Single ' D
    Public Cd_C As Single ' E
    Public PPL_A As Single '7
    Public PPL_B As Single ' K
    Public PPL_C As Single ' L
    Public Y_A As Single ' U
    Public Y_B As Single ' M
    Public Y_C As Single ' N
    Public Limit_ReMin As Single ' S
    Public Limit_ReMin_Spec As Single ' T
    Public Limit_ReMax_Spec As Single ' U
    Public Limit_BetaMin As Single ' V
    Public Limit_BetaMax As Single ' W
    Public Limit_Spec As Single ' X
    Public Limit_Dmin As Single ' Y
    Public Limit_Dmax As Single ' Z

End Class
''' <summary>
''' With default values a new clsIO has OptInputType 0, the parameter-sheet case, OptCalibrated
''' False, and every Int16 selection at 0, so a caller that reads it before filling it gets those
''' choices.
''' </summary>
Public Class clsIO
    Public OptCustomFluid As Boolean
    Public OptGas As Boolean
    Public OptCalcType As Int16
    Public OptCalibrated As Boolean 'selects between FC/Kp = 1 and Kp Custom
    Public OptInputType As Int16 ' 0 = parameter sheet; 1 = specific Q; 2 = specific dP
    Public FlowRate As Int16
    Public Viscosity As Int16
    Public Density As Int16
    Public SGf As Int16
    Public SGb As Int16
    Public SGs As Int16
    Public Z As Int16
    Public MW As Int16
    Public k As Int16
    Public DPmin As Int16
    Public DPnorm As Int16
    Public DPmax As Int16
    Public Kp As Int16
    Public DensityInput As Int16
    Public SGInput As Int16
    Public MWInput As Int16
    Public OtherDPinput As Int16
End Class
