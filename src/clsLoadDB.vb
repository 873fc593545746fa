' Loads the setup database, reading a plain CSV file if one exists and otherwise decrypting the
' encrypted copy, and turns each comma-separated row into a typed record chosen by the row's first
' field. Fill is the only public entry point: it switches the thread culture to en-US for parsing,
' walks the rows, and restores the culture when it finishes. Most records pass through the
' AddProperty overloads, which pick the matching Add helper at compile time; each helper grows one
' array on the shared DB instance by one slot. Pipe materials, schedule lists and pipe-table rows
' go to DB.PipeTable instead. Small converters map blank or non-numeric text to zero, map keywords
' to IO values and turn unit digits into superscripts. Any exception raised while loading is
' caught and shown in a message box instead of being passed to the caller.
Imports System.IO

''' <summary>
''' Nothing is loaded at construction, so DB stays empty until Fill runs. The Add helpers append to
''' arrays that already hold data, so a second call to Fill adds a second copy of every record those
''' helpers store.
''' </summary>
Public Class clsLoadDB
    ''' <summary>
    ''' Every record that Fill parses ends up in this instance, either in one of its arrays or in
    ''' its PipeTable.
    ''' </summary>
    Private DB As New DB
    ''' <summary>
    ''' New Byte(23) gives an upper bound, not a length, so this array has 24 elements; it is passed
    ''' unchanged to the cTripleDES constructor below.
    ''' </summary>
    Private ReadOnly key As Byte() = New Byte(23) {} ' 24-byte decryption key goes here
    ''' <summary>
    ''' New Byte(7) gives 8 elements, listed inline; like the key, this array is consumed only by
    ''' the des field.
    ''' </summary>
    Private ReadOnly iv As Byte() = New Byte(7) {8, 7, 3, 5, 3, 3, 2, 2}
    ''' <summary>
    ''' Field initializers run in declaration order, so key and iv already hold their arrays when
    ''' this is built; moving this line above them would pass Nothing to the constructor.
    ''' </summary>
    Dim des As New cTripleDES(key, iv)

    ''' <summary>
    ''' Reads the whole file into memory, splits it into rows and fields, and dispatches each row by
    ''' its keyword. A failure partway leaves the rows already parsed stored in DB, and the rest are
    ''' skipped.
    ''' </summary>
    Public Sub Fill()
        Dim arrText() As String
        Dim res As String()
        ' The caller's culture is saved here so that it can be put back at the end of Fill,
        ' whether the load succeeds or fails.
        Dim oldcultInfo As Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Dim EnglishCultureInfo As New Globalization.CultureInfo("en-US")
        Dim sr As StreamReader
        Dim sizeCodes As String()
        Dim up_pipetable As Integer
        Dim pipeTableSize As Short
        Dim type As String = ""
        Dim delimStr As String = ","
        Dim delimiter As Char() = delimStr.ToCharArray()
        Dim linecheck As String
        Dim xx As Integer
        Dim errormessage As String = ""
        Dim outputRows() As Integer = New Integer(0) {}
        ' CSng and IsNumeric follow the thread culture, so forcing en-US makes "0.65" parse as
        ' 0.65 even on a machine whose own culture uses a comma as the decimal separator.
        System.Threading.Thread.CurrentThread.CurrentCulture = EnglishCultureInfo
        Dim hasError As Boolean = False
        Try
            Dim EllenixFile As String
            ' The plain CSV takes priority: when both files exist, the encrypted .rfi is never
            ' opened.
            If File.Exists(Application.StartupPath & "\Database\EllenixSetup.csv") Then
                sr = New StreamReader(Application.StartupPath & "\Database\EllenixSetup.csv")
                EllenixFile = sr.ReadToEnd
            Else
                ' If the .rfi file is also missing, the StreamReader constructor throws, and
                ' control goes to the Catch with sr still Nothing.
                sr = New StreamReader(Application.StartupPath & "\Database\EllenixSetup.rfi")

                Dim filestring As String = sr.ReadToEnd
                ' The decrypted text is expected in the same row and field format as the plain
                ' CSV, so both branches feed the same parser below.
                EllenixFile = des.Decrypt(filestring)
            End If
            ' Splitting on carriage return alone leaves the line feed of a CRLF pair at the start
            ' of the next row; only the keyword field is trimmed, which is enough to match it.
            res = EllenixFile.Split(Chr(13))
            For Each linecheck In res
                ' Split does not honour quotes, so no field may contain a comma; every comma
                ' starts a new field.
                arrText = linecheck.Split(delimiter)
                ' The upper bound equals the field count minus one, so it is also the index of the
                ' last value after the keyword; the pipe-table cases loop up to it.
                up_pipetable = arrText.GetUpperBound(0)
                ' Trim removes the leftover line feed and any padding, so "\nBETA " still matches
                ' "BETA". A blank row gives an empty keyword and matches no case.
                type = arrText(0).Trim

                ' Keywords with no matching Case, including blank rows, are skipped silently. A
                ' row with fewer fields than its case reads raises an index error, which jumps to
                ' the Catch and stops the load at that row.
                Select Case type
                    Case "BETA"
                        ' A BETA row holds a size and then four values, in fields 1 to 5.
                        Dim v As New clsBetaTable
                        With v
                            .Size = ConvertSingle(arrText(1))
                            .v10 = ConvertSingle(arrText(2))
                            .v20 = ConvertSingle(arrText(3))
                            .v38 = ConvertSingle(arrText(4))
                            .v65 = ConvertSingle(arrText(5))
                        End With
                        ' The overload is chosen from the variable's declared type, so this call
                        ' lands in AddBetaTableRow and appends to DB.BetaTable.
                        AddProperty(v)
                    Case "CORIOLIS"
                        Dim c As New clsCoriolisProperty
                        With c
                            .ModelNo = arrText(1)
                            .ID = ConvertSingle(arrText(2))
                            .MeterSize = arrText(3)
                            .Kb = ConvertSingle(arrText(4))
                            .Ks = ConvertSingle(arrText(5))
                            .A = ConvertSingle(arrText(6))
                            .B = ConvertSingle(arrText(7))
                            .MinLbm = ConvertSingle(arrText(8))
                            .MaxLbm = ConvertSingle(arrText(9))
                            .ZeroStability = ConvertSingle(arrText(10))
                            ' FileID is parsed by ConvertInt16, so a blank or non-numeric value is
                            ' stored as 0.
                            .FileID = ConvertInt16(arrText(11))
                            .Accuracy = ConvertSingle(arrText(12))
                        End With
                        AddProperty(c)
                    Case "DENSITY"
                        Dim d As New clsDensityParameter
                        With d
                            ' Units go through ConvertToRichText, so "lb/ft3" is stored as
                            ' "lb/ft³" and is displayed that way later.
                            .Units = ConvertToRichText(arrText(1))
                            .C4 = ConvertSingle(arrText(2))
                            .FileID = ConvertInt16(arrText(3))
                        End With
                        AddProperty(d)
                    Case "DP"
                        ' Each Case block has its own scope, which is why the names d, g and V can
                        ' be declared again in later cases.
                        Dim d As New clsDPpressureParameter
                        With d
                            .Units = ConvertToRichText(arrText(1))
                            .C3 = ConvertSingle(arrText(2))
                            .FileID = ConvertInt16(arrText(3))
                        End With
                        AddProperty(d)
                    Case "FLOW"
                        Dim f As New clsFlowParameter
                        With f
                            .Units = ConvertToRichText(arrText(1))
                            .C1 = ConvertSingle(arrText(2))
                            .C2 = ConvertSingle(arrText(3))
                            ' Flags are true only when the field is exactly "TRUE"; "True", "
                            ' TRUE" or an empty field all give False.
                            .Volume = (arrText(4) = "TRUE")
                            .FileID = ConvertInt16(arrText(5))
                            .Metric = (arrText(6) = "TRUE")
                        End With
                        AddProperty(f)
                    Case "GAS"
                        Dim g As New clsGasProperty
                        With g
                            ' Active uses the same exact "TRUE" test. Column 6 is skipped, so the
                            ' numeric fields run from 7 to 31 and a GAS row needs at least 32
                            ' fields.
                            .Active = (arrText(1) = "TRUE")
                            .FluidCode = ConvertInt16(arrText(2))
                            .Name1 = arrText(3)
                            .Name2 = arrText(4)
                            .Title = arrText(5)
                            '6 is reserved for molweight string
                            .MolWeight = ConvertSingle(arrText(7))
                            .FileID = ConvertInt16(arrText(8))
                            .Tc = ConvertSingle(arrText(9))
                            .Pc = ConvertSingle(arrText(10))
                            .AcentricFactor = ConvertSingle(arrText(11))
                            .Zc = ConvertSingle(arrText(12))
                            .Liq_A = ConvertSingle(arrText(13))
                            .Liq_B = ConvertSingle(arrText(14))
                            .Liq_C = ConvertSingle(arrText(15))
                            .Liq_D = ConvertSingle(arrText(16))
                            .Gas_A = ConvertSingle(arrText(17))
                            .Gas_B = ConvertSingle(arrText(18))
                            .Gas_C = ConvertSingle(arrText(19))
                            .Tboil = ConvertSingle(arrText(20))
                            .Tmelt = ConvertSingle(arrText(21))
                            .Pv_A = ConvertSingle(arrText(22))
                            .Pv_B = ConvertSingle(arrText(23))
                            .Pv_C = ConvertSingle(arrText(24))
                            .Pv_D = ConvertSingle(arrText(25))
                            .Pv_E = ConvertSingle(arrText(26))
                            .Cp_A = ConvertSingle(arrText(27))
                            .Cp_B = ConvertSingle(arrText(28))
                            .Cp_C = ConvertSingle(arrText(29))
                            .Cp_D = ConvertSingle(arrText(30))
                            .Cp_E = ConvertSingle(arrText(31))
                        End With
                        AddProperty(g)
                    Case "IO"
                        Dim io As New clsIO
                        With io
                            ' The IO row begins with three boolean flags and then keyword fields,
                            ' which IO_StringToInt maps to values.
                            .OptCustomFluid = (arrText(1) = "TRUE")
                            .OptGas = (arrText(2) = "TRUE")
                            .OptCalibrated = (arrText(4) = "TRUE") 'true for light to go ahead write out gas message
                            ' Column 3 is read after column 4 here: column 3 is a keyword for the
                            ' calculation type, while column 4 is a TRUE flag.
                            .OptCalcType = IO_StringToInt(arrText(3))
                            .OptInputType = IO_StringToInt(arrText(5))
                            .FlowRate = IO_StringToInt(arrText(6))
                            .Viscosity = IO_StringToInt(arrText(7))
                            .Density = IO_StringToInt(arrText(8))
                            .SGf = IO_StringToInt(arrText(9))
                            .SGb = IO_StringToInt(arrText(10))
                            .SGs = IO_StringToInt(arrText(11))
                            .Z = IO_StringToInt(arrText(12))
                            .MW = IO_StringToInt(arrText(13))
                            .k = IO_StringToInt(arrText(14))
                            .DPmin = IO_StringToInt(arrText(15))
                            .DPnorm = IO_StringToInt(arrText(16))
                            .DPmax = IO_StringToInt(arrText(17))
                            .Kp = IO_StringToInt(arrText(18))
                            .DensityInput = IO_StringToInt(arrText(19))
                            .SGInput = IO_StringToInt(arrText(20))
                            .MWInput = IO_StringToInt(arrText(21))
                            .OtherDPinput = IO_StringToInt(arrText(22))
                        End With
                        AddProperty(io)
                    Case "LIQUID"
                        ' LIQUID rows use exactly the same column layout as GAS rows, but the
                        ' result goes to DB.LiquidProperties.
                        Dim g As New clsLiquidProperty
                        With g
                            .Active = (arrText(1) = "TRUE")
                            .FluidCode = ConvertInt16(arrText(2))
                            .Name1 = arrText(3)
                            .Name2 = arrText(4)
                            .Title = arrText(5)
                            '6 is reserved for molweight string
                            .MolWeight = ConvertSingle(arrText(7))
                            .FileID = ConvertInt16(arrText(8))
                            .Tc = ConvertSingle(arrText(9))
                            .Pc = ConvertSingle(arrText(10))
                            .AcentricFactor = ConvertSingle(arrText(11))
                            .Zc = ConvertSingle(arrText(12))
                            .Liq_A = ConvertSingle(arrText(13))
                            .Liq_B = ConvertSingle(arrText(14))
                            .Liq_C = ConvertSingle(arrText(15))
                            .Liq_D = ConvertSingle(arrText(16))
                            .Gas_A = ConvertSingle(arrText(17))
                            .Gas_B = ConvertSingle(arrText(18))
                            .Gas_C = ConvertSingle(arrText(19))
                            .Tboil = ConvertSingle(arrText(20))
                            .Tmelt = ConvertSingle(arrText(21))
                            .Pv_A = ConvertSingle(arrText(22))
                            .Pv_B = ConvertSingle(arrText(23))
                            .Pv_C = ConvertSingle(arrText(24))
                            .Pv_D = ConvertSingle(arrText(25))
                            .Pv_E = ConvertSingle(arrText(26))
                            .Cp_A = ConvertSingle(arrText(27))
                            .Cp_B = ConvertSingle(arrText(28))
                            .Cp_C = ConvertSingle(arrText(29))
                            .Cp_D = ConvertSingle(arrText(30))
                            .Cp_E = ConvertSingle(arrText(31))
                        End With
                        AddProperty(g)
                    Case "NONPITOT"
                        Dim npp As New clsNonPitotMeters
                        With npp
                            ' Size and Name are kept as raw text, and the eleven numeric fields
                            ' that follow fall back to 0 when blank.
                            .Size = arrText(1)
                            .Name = arrText(2)
                            .Cd_A = ConvertSingle(arrText(3))
                            .Cd_B = ConvertSingle(arrText(4))
                            .Cd_C = ConvertSingle(arrText(5))
                            .PPL_A = ConvertSingle(arrText(6))
                            .PPL_B = ConvertSingle(arrText(7))
                            .PPL_C = ConvertSingle(arrText(8))
                            .Y_A = ConvertSingle(arrText(9))
                            .Y_B = ConvertSingle(arrText(10))
                            .Y_C = ConvertSingle(arrText(11))
                            .Limit_ReMin = ConvertSingle(arrText(12))
                            .Limit_ReMin_Spec = ConvertSingle(arrText(13))
                            .Limit_ReMax_Spec = ConvertSingle(arrText(14))
                            .Limit_BetaMin = ConvertSingle(arrText(15))
                            .Limit_BetaMax = ConvertSingle(arrText(16))
                            .Limit_Spec = ConvertSingle(arrText(17))
                            .Limit_Dmin = ConvertSingle(arrText(18))
                            .Limit_Dmax = ConvertSingle(arrText(19))
                        End With
                        AddProperty(npp)
                    Case "PDF"
                        Dim pdf As New clsPDFtable
                        With pdf
                            .ControlName = arrText(1)
                            ' Field 2 of a PDF row is never read; only the control name in field 1
                            ' and the label in field 3 are stored.
                            .Label = arrText(3)
                        End With
                        AddProperty(pdf)
                    Case "PIPETABLESIZE"
                        pipeTableSize = ConvertInt16(arrText(1))
                    Case "nMATERIAL"
                        ' Material rows are handed to DB.PipeTable rather than to an AddProperty
                        ' overload.
                        Dim mat As New clsPipeMaterial
                        With mat
                            .Name = arrText(1)
                            .ShortName = arrText(2)
                            .HoverText = arrText(3)
                            .FileID = ConvertInt16(arrText(4))
                            .UseCode = arrText(5)
                            .IDcode = arrText(6)
                            .A = ConvertSingle(arrText(7))
                            .B = ConvertSingle(arrText(8))
                            .C = ConvertSingle(arrText(9))
                            .D = ConvertSingle(arrText(10))
                            .MinT = ConvertSingle(arrText(11))
                            .MaxT = ConvertSingle(arrText(12))
                            .ModulusA = ConvertSingle(arrText(13))
                            .ModulusB = ConvertSingle(arrText(14))
                            .ModulusC = ConvertSingle(arrText(15))
                            .ModulusD = ConvertSingle(arrText(16))
                            .ModulusE = ConvertSingle(arrText(17))
                            .Density = ConvertSingle(arrText(18))
                        End With
                        DB.PipeTable.AddMaterialProperties = mat
                    Case "PIPETBL1SIZECODE"
                        ' All fields after the keyword are copied into a zero-based array. For
                        ' example, "PIPETBL1SIZECODE,A,B,C" has an upper bound of 3 and yields {A,
                        ' B, C}. A row with only the keyword leaves the single initial slot set to
                        ' Nothing.
                        sizeCodes = New String(0) {}
                        For xx = 1 To up_pipetable
                            ' The array is grown by one slot on each pass, so after pass xx it
                            ' holds exactly xx codes.
                            ReDim Preserve sizeCodes(xx - 1)
                            sizeCodes(xx - 1) = arrText(xx)
                        Next xx
                        DB.PipeTable.SizeCodeArray = sizeCodes
                    Case "PIPETBL1"
                        Dim arrTab As Single()
                        ' This builds one numeric table row in the same way as the size codes; a
                        ' blank or non-numeric cell becomes 0, so the row's length still matches
                        ' the number of fields.
                        arrTab = New Single(0) {}
                        For xx = 1 To up_pipetable
                            ReDim Preserve arrTab(xx - 1)
                            arrTab(xx - 1) = ConvertSingle(arrText(xx))
                        Next xx
                        ' Each PIPETBL1 row is passed on its own, in the order it appears in the
                        ' file.
                        DB.PipeTable.AddTableRow = arrTab
                    Case "PITOT"
                        Dim p As New clsPitot
                        With p
                            ' Type and Size are kept as text; fields 3 to 12 are numeric.
                            .Type = arrText(1)
                            .Size = arrText(2)
                            .Kp_Diameter = ConvertSingle(arrText(3))
                            .Kp_A = ConvertSingle(arrText(4))
                            .Kp_B = ConvertSingle(arrText(5))
                            .PPL_K = ConvertSingle(arrText(6))
                            .Re_Min = ConvertSingle(arrText(7))
                            .Dmin = ConvertSingle(arrText(8))
                            .Dmax = ConvertSingle(arrText(9))
                            .ResonanceSingle = ConvertSingle(arrText(10))
                            .ResonanceDouble = ConvertSingle(arrText(11))
                            .Lfactor = ConvertSingle(arrText(12))
                        End With
                        AddProperty(p)
                    Case "PRESSURE"
                        Dim P As New clsPressureParameter
                        With P
                            .Units = ConvertToRichText(arrText(1))
                            .C5 = ConvertSingle(arrText(2))
                            .FileID = ConvertInt16(arrText(3))
                        End With
                        AddProperty(P)
                    Case "SCHLIST"
                        Dim s As New clsScheduleList
                        With s
                            .ListCode = arrText(1)
                            .Name = arrText(2)
                            .SizeCode = ConvertInt16(arrText(3))
                            .FileID = ConvertInt16(arrText(4))
                        End With
                        ' Schedule lists go to the pipe table, like materials; SizeCode and FileID
                        ' fall back to 0 when blank.
                        DB.PipeTable.AddScheduleLists = s
                    Case "VELOCITY"
                        Dim V As New clsVelocityParameter
                        With V
                            .Units = ConvertToRichText(arrText(1))
                            .C8 = ConvertSingle(arrText(2))
                            .FileID = ConvertInt16(arrText(3))
                        End With
                        AddProperty(V)
                    Case "VISCOSITY"
                        Dim V As New clsViscosityParameter
                        With V
                            .Units = ConvertToRichText(arrText(1))
                            .C7 = ConvertSingle(arrText(2))
                            .FileID = ConvertInt16(arrText(3))
                        End With
                        AddProperty(V)
                    Case "VERSION_MAJOR"
                        ' Version rows take their value from field 2; field 1 is not read.
                        DB.VersionMajor = arrText(2)
                    Case "VERSION_MINOR"
                        DB.VersionMinor = arrText(2)
                End Select
            Next linecheck
            ' This Close is reached only on the success path; the Catch closes the reader when an
            ' error occurs.
            sr.Close()
            If hasError = True Then
                ' This joins the row numbers with ", " and no leading comma; for example, {4, 9}
                ' becomes "4, 9".
                For xx = 0 To outputRows.GetUpperBound(0)
                    If xx = 0 Then
                        errormessage = errormessage & outputRows(xx)
                    Else
                        errormessage = errormessage & ", " & outputRows(xx)
                    End If
                Next xx
                MsgBox("Reading Database File Error." & vbCrLf & "Line(s): " & " " & errormessage)
            End If
        Catch
            ' A Catch with no exception variable still fills the Err object, which is where the
            ' message text comes from.
            Dim errDescript As String = Err.Description
            ' sr is Nothing when neither file could be opened, hence this check before Close.
            If sr IsNot Nothing Then sr.Close()
            MsgBox("Error Loading Database File:  " & errDescript)
        End Try
        ' The Catch handles every exception from the Try, so this restore runs after both normal
        ' completion and a failed load.
        System.Threading.Thread.CurrentThread.CurrentCulture = oldcultInfo

    End Sub
#Region "Add To Arrays"
    Private Sub AddGasProperty(ByRef tmpGasProp As clsGasProperty)
        Dim i As Integer
        ' This is the append pattern shared by every helper in this region: an array that is
        ' Nothing starts at index 0, otherwise the new slot is the upper bound plus one. For
        ' example, 5 items (upper bound 4) give i = 5, and ReDim grows the array to 6.
        If DB.GasProperties Is Nothing Then i = 0 Else i = DB.GasProperties.GetUpperBound(0) + 1
        ' ReDim Preserve copies the whole array each time, so loading n rows of one kind costs on
        ' the order of n² element copies.
        ReDim Preserve DB.GasProperties(i)
        DB.GasProperties(i) = tmpGasProp
    End Sub
    Private Sub AddLiquidProperty(ByRef tmpLiquidProp As clsLiquidProperty)
        Dim i As Integer
        If DB.LiquidProperties Is Nothing Then i = 0 Else i = DB.LiquidProperties.GetUpperBound(0) + 1
        ReDim Preserve DB.LiquidProperties(i)
        DB.LiquidProperties(i) = tmpLiquidProp
    End Sub
    Private Sub AddFlowParameter(ByRef tmpFlowParam As clsFlowParameter)
        Dim i As Integer
        If DB.FlowParameters Is Nothing Then i = 0 Else i = DB.FlowParameters.GetUpperBound(0) + 1
        ReDim Preserve DB.FlowParameters(i)
        DB.FlowParameters(i) = tmpFlowParam
    End Sub
    Private Sub AddPressureParameter(ByRef tmpPresParam As clsPressureParameter)
        Dim i As Integer
        If DB.PressureParameters Is Nothing Then i = 0 Else i = DB.PressureParameters.GetUpperBound(0) + 1
        ReDim Preserve DB.PressureParameters(i)
        DB.PressureParameters(i) = tmpPresParam
    End Sub
    Private Sub AddDPPressureParameter(ByRef tmpDPPresParam As clsDPpressureParameter)
        Dim i As Integer
        If DB.DPpressureParameters Is Nothing Then i = 0 Else i = DB.DPpressureParameters.GetUpperBound(0) + 1
        ReDim Preserve DB.DPpressureParameters(i)
        DB.DPpressureParameters(i) = tmpDPPresParam
    End Sub
    Private Sub AddDensityParameter(ByRef tmpDensityParam As clsDensityParameter)
        Dim i As Integer
        If DB.DensityParameters Is Nothing Then i = 0 Else i = DB.DensityParameters.GetUpperBound(0) + 1
        ReDim Preserve DB.DensityParameters(i)
        DB.DensityParameters(i) = tmpDensityParam
    End Sub
    Private Sub AddVelocityParameter(ByRef tmpVelParam As clsVelocityParameter)
        Dim i As Integer
        If DB.VelocityParameters Is Nothing Then i = 0 Else i = DB.VelocityParameters.GetUpperBound(0) + 1
        ReDim Preserve DB.VelocityParameters(i)
        DB.VelocityParameters(i) = tmpVelParam
    End Sub
    Private Sub AddViscosityParameter(ByRef tmpviscosityParam As clsViscosityParameter)
        Dim i As Integer
        If DB.ViscosityParameters Is Nothing Then i = 0 Else i = DB.ViscosityParameters.GetUpperBound(0) + 1
        ReDim Preserve DB.ViscosityParameters(i)
        DB.ViscosityParameters(i) = tmpviscosityParam
    End Sub
    Private Sub AddMeterSizeProperty(ByRef tmpMeterSize As clsMeterSize)
        Dim i As Integer
        If DB.MeterSizes Is Nothing Then i = 0 Else i = DB.MeterSizes.GetUpperBound(0) + 1
        ReDim Preserve DB.MeterSizes(i)
        DB.MeterSizes(i) = tmpMeterSize
    End Sub
    Private Sub AddCoriolisProperty(ByRef tmpCoriolisProp As clsCoriolisProperty)
        Dim i As Integer
        If DB.CoriolisProperties Is Nothing Then i = 0 Else i = DB.CoriolisProperties.GetUpperBound(0) + 1
        ReDim Preserve DB.CoriolisProperties(i)
        DB.CoriolisProperties(i) = tmpCoriolisProp
    End Sub
    Private Sub AddPDFtableRow(ByRef tmpPDFtable As clsPDFtable)
        Dim i As Integer
        If DB.PDFtable Is Nothing Then i = 0 Else i = DB.PDFtable.GetUpperBound(0) + 1
        ReDim Preserve DB.PDFtable(i)
        DB.PDFtable(i) = tmpPDFtable
    End Sub
    Private Sub AddBetaTableRow(ByRef tmpBetaTable As clsBetaTable)
        Dim i As Integer
        If DB.BetaTable Is Nothing Then i = 0 Else i = DB.BetaTable.GetUpperBound(0) + 1
        ReDim Preserve DB.BetaTable(i)
        DB.BetaTable(i) = tmpBetaTable
    End Sub
    ''' <summary>
    ''' Adds pitot meter info
    ''' </summary>
    Private Sub AddMeterInfo(ByRef tmpMeter As clsPitot)
        ' This overload takes pitot meters and stores them apart from the other meter types, in
        ' DB.PitotProperties.
        Dim i As Integer
        If DB.PitotProperties Is Nothing Then i = 0 Else i = DB.PitotProperties.GetUpperBound(0) + 1
        ReDim Preserve DB.PitotProperties(i)
        DB.PitotProperties(i) = tmpMeter
    End Sub

    ''' <summary>
    ''' Adds cone, venturi, annubar info
    ''' </summary>
    Private Sub AddMeterInfo(ByRef tmpMeter As clsNonPitotMeters)
        ' This overload takes cone, venturi and annubar meters, which share the clsNonPitotMeters
        ' layout, and stores them in DB.NonPitotProperties.
        Dim i As Integer
        If DB.NonPitotProperties Is Nothing Then i = 0 Else i = DB.NonPitotProperties.GetUpperBound(0) + 1
        ReDim Preserve DB.NonPitotProperties(i)
        DB.NonPitotProperties(i) = tmpMeter
    End Sub

    ''' <summary>
    ''' Adds IO information
    ''' </summary>
    Private Sub AddIO(ByRef tmpIO As clsIO)
        Dim i As Integer
        ' An IO row is appended like any other record, so a file with several IO rows leaves
        ' several entries in DB.IO.
        If DB.IO Is Nothing Then i = 0 Else i = DB.IO.GetUpperBound(0) + 1
        ReDim Preserve DB.IO(i)
        DB.IO(i) = tmpIO
    End Sub
#End Region

#Region "Add New Property Overloads"
    ''' <summary>
    ''' These overloads let Fill call AddProperty for every record type; the compiler picks the
    ''' target from the argument's declared type.
    ''' </summary>
    Private Sub AddProperty(ByRef tmpGasProp As clsGasProperty)
        AddGasProperty(tmpGasProp)
    End Sub
    Private Sub AddProperty(ByRef tmpLiquidProp As clsLiquidProperty)
        AddLiquidProperty(tmpLiquidProp)
    End Sub
    Private Sub AddProperty(ByRef tmpFlowParam As clsFlowParameter)
        AddFlowParameter(tmpFlowParam)
    End Sub
    Private Sub AddProperty(ByRef tmpPresParam As clsPressureParameter)
        AddPressureParameter(tmpPresParam)
    End Sub
    Private Sub AddProperty(ByRef tmpDPPresParam As clsDPpressureParameter)
        AddDPPressureParameter(tmpDPPresParam)
    End Sub
    Private Sub AddProperty(ByRef tmpDensityParam As clsDensityParameter)
        AddDensityParameter(tmpDensityParam)
    End Sub
    Private Sub AddProperty(ByRef tmpVelParam As clsVelocityParameter)
        AddVelocityParameter(tmpVelParam)
    End Sub
    Private Sub AddProperty(ByRef tmpViscosityParam As clsViscosityParameter)
        AddViscosityParameter(tmpViscosityParam)
    End Sub
    Private Sub AddProperty(ByRef tmpMeterSize As clsMeterSize)
        AddMeterSizeProperty(tmpMeterSize)
    End Sub
    Private Sub AddProperty(ByRef tmpCoriolisProp As clsCoriolisProperty)
        AddCoriolisProperty(tmpCoriolisProp)
    End Sub
    Private Sub AddProperty(ByRef tmpPDFtable As clsPDFtable)
        AddPDFtableRow(tmpPDFtable)
    End Sub
    Private Sub AddProperty(ByRef tmpBetaTable As clsBetaTable)
        AddBetaTableRow(tmpBetaTable)
    End Sub
    ''' <summary>
    ''' ByVal here rather than ByRef makes no difference to the outcome, because none of the Add
    ''' helpers assigns to its parameter.
    ''' </summary>
    Private Sub AddProperty(ByVal tmpMeterInfo As clsPitot)
        AddMeterInfo(tmpMeterInfo)
    End Sub
    Private Sub AddProperty(ByVal tmpNonPitotMeter As clsNonPitotMeters)
        AddMeterInfo(tmpNonPitotMeter)
    End Sub
    Private Sub AddProperty(ByVal tmpIO As clsIO)
        AddIO(tmpIO)
    End Sub
#End Region

#Region "Conversions"
    ''' <summary>
    ''' Blank or non-numeric text becomes 0 rather than raising an error, so "abc" and "" both load
    ''' as 0 and cannot be told apart from a real zero.
    ''' </summary>
    Private Function ConvertSingle(ByVal tmpText As String) As Single
        ' And evaluates both sides, which is harmless here, because IsNumeric on an empty string
        ' is False anyway.
        If tmpText <> "" And IsNumeric(tmpText) Then
            Return CSng(tmpText)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' The value is rounded by CInt and then narrowed to Int16, so "3.5" gives 4 and "2.5" gives 2.
    ''' A value outside −32768..32767 overflows and ends the load through Fill's Catch.
    ''' </summary>
    Private Function ConvertInt16(ByVal tmpText As String) As Int16
        If tmpText <> "" And IsNumeric(tmpText) Then
            Return CInt(tmpText)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Maps an IO keyword to the matching IO member. Text that matches no case leaves the Select
    ''' without a Return, so the function yields its default value.
    ''' </summary>
    Private Function IO_StringToInt(ByVal Text As String)
        ' UCase makes the match case-insensitive, so "Locked", "locked" and "LOCKED" all map to
        ' the same value.
        Select Case UCase(Text)
            Case "STANDARD" : Return IO.Standard
            Case "EXACTSIZE" : Return IO.ExactSize
            Case "OTHERDP" : Return IO.OtherDP
            Case "DENSITY" : Return IO.DensityInput
            Case "SGS" : Return IO.SGsInput
            Case "SGF" : Return IO.SGfInput
            Case "MW" : Return IO.MWInput
            Case "INPUT" : Return IO.Input
            Case "LOCKED" : Return IO.Locked
            Case "CALCULATED" : Return IO.Calculated
            Case "HIDDEN" : Return IO.Hidden
            Case "BLANK" : Return IO.Blank

        End Select
    End Function

    ''' <summary>
    ''' Rewrites the unit digits 2 and 3 as the superscript characters ² and ³, keeping the 2 in
    ''' names such as H2O.
    ''' </summary>
    Private Function ConvertToRichText(ByVal Text As String) As String
        'Text is a string that haves the superscript as a standard number. Need to convert the superscripted
        'numbers to a font that will display the numbers as superscript
        'We modified it to use the converted number as the font changed
        'the entire report in other messages(Units).
        'Will need to be correctly updated if these strings are needed to be output into a word document, for example.
        'Need to change the s2 to superscript2 (closest character)
        'This is to avoid changing the font during updating which also affects other values in the string
        On Error Resume Next
        Dim OutputText As String = ""
        Dim tmpText As String
        ' Empty input returns at once, before the character loop.
        If Text = "" Then Return ""


        ' Mid is 1-based, so xx runs from 1 to Text.Length and each character is taken exactly
        ' once.
        For xx = 1 To Text.Length


            Select Case Mid(Text, xx, 1)
                Case "2" 'superscript to font
                    ' The character before the 2 is checked so that "inH2O" stays as it is, while
                    ' "ft2" becomes "ft²"; the check ignores case.
                    If UCase(Mid(Text, xx - 1, 1)) <> "H" Then
                        tmpText = "²"
                    Else
                        tmpText = Mid(Text, xx, 1)
                    End If

                Case "3"
                    ' A 3 is replaced in every case, with no check on the character before it; for
                    ' example, "m3/h" becomes "m³/h".
                    tmpText = "³"

                Case Else
                    tmpText = Mid(Text, xx, 1)

            End Select
            ' All other characters are copied unchanged, so the output has the same length as the
            ' input.
            OutputText = OutputText & tmpText

        Next
        Return OutputText
    End Function

#End Region

End Class
