' Translates between the values shown on the form and the numeric FileID keys of the lookup arrays
' held in DB, and checks whether form inputs are complete enough to go on. GetFileID goes from a
' displayed value to a FileID by a linear search of the array that value belongs to. GetFileIDtext
' goes back from a FileID to text, keyed by control name rather than by value. GetDropDownID and
' GetDropDownText are a fixed two-way map for the medium and temperature-unit lists. The
' validators only read controls, DB or Results and return a flag, and GetLimitsD copies diameter
' limits from DB's pitot or non-pitot tables, so FormVariables and DB must be filled before the
' lookups run.
Imports DevExpress.XtraEditors

Partial Public Class frmMain
    Inherits XtraForm

    ''' <summary>
    ''' Finds the FileID for a value currently held in FormVariables. The caller passes the value
    ''' itself, not a control name, and the Select Case below compares it against the live
    ''' FormVariables fields to decide which table to search. When nothing matches, or the needed
    ''' array is Nothing, the Integer default 0 is returned.
    ''' </summary>
    Private Function GetFileID(ByVal FormVariable As String) As Integer
        Dim FileID As Integer
        Dim CounterGas As Integer
        Dim CounterLiquid As Integer
        Dim CounterFlowParam As Integer
        Dim CounterPressureParam As Integer
        Dim CounterDensityParam As Integer
        Dim CounterViscosityParam As Integer
        Dim CounterDPpressureParam As Integer
        Dim CounterVelocityParam As Integer

        ' Every call sets up DB.PipeTable, whatever FormVariable is. Metric is False only for
        ' exactly "in", so any other unit string, including an empty one, counts as metric.
        If FormVariables.PipeUnits = "in" Then
            DB.PipeTable.Metric = False
        Else
            DB.PipeTable.Metric = True
        End If


        ' The pipe material becomes PrimaryMaterial only when the passed value equals it.
        ' Otherwise PipeMaterial is used.
        If FormVariables.PrimaryMaterial = FormVariable Then
            DB.PipeTable.Material = FormVariables.PrimaryMaterial
        Else
            DB.PipeTable.Material = FormVariables.PipeMaterial
        End If
        DB.PipeTable.Schedule = FormVariables.PipeSchedule

        ' Each Case expression is a field's current value, and the first Case whose value equals
        ' FormVariable wins. If two fields hold the same text, say UnitsFlow and UnitsVelocity
        ' both "m/s", the earlier Case is taken.
        Select Case FormVariable

            Case FormVariables.FluidType, FormVariables.FluidName
                Select Case FormVariables.FluidMedium

                    Case "Gas"
                        If Not DB.GasProperties Is Nothing Then
                            For CounterGas = 0 To DB.GasProperties.GetUpperBound(0)
                                ' A row matches when both names agree, or when custom fluid
                                ' properties are on and only Name1 agrees. In the custom case the
                                ' first row in array order with that Name1 is taken, whatever its
                                ' Name2 is.
                                If (FormVariables.FluidType = DB.GasProperties(CounterGas).Name1 And _
                                    FormVariables.FluidName = DB.GasProperties(CounterGas).Name2) Or (FormVariables.CustomFluidProperties And _
                                                                            FormVariables.FluidType = DB.GasProperties(CounterGas).Name1) Then
                                    FileID = DB.GasProperties(CounterGas).FileID
                                    Exit For
                                End If
                            Next
                        End If

                    Case "Liquid"
                        If Not DB.LiquidProperties Is Nothing Then
                            For CounterLiquid = 0 To DB.LiquidProperties.GetUpperBound(0)
                                If (FormVariables.FluidType = DB.LiquidProperties(CounterLiquid).Name1 And _
                                    FormVariables.FluidName = DB.LiquidProperties(CounterLiquid).Name2) Or (FormVariables.CustomFluidProperties And _
                                                                    FormVariables.FluidType = DB.LiquidProperties(CounterLiquid).Name1) Then
                                    FileID = DB.LiquidProperties(CounterLiquid).FileID
                                    Exit For
                                End If
                            Next
                        End If

                    ' For steam the ID is fixed rather than looked up: 0 for saturated and 1 for
                    ' superheated. These are the same numbers GetFileIDtext maps back. Any other
                    ' text leaves FileID at 0.
                    Case "Steam"
                        'STEAM- Select Options
                        Select Case FormVariable

                            Case "Saturated Steam"
                                FileID = 0
                            Case "Superheated Steam"
                                FileID = 1
                        End Select


                End Select

            Case FormVariables.UnitsFlow
                If Not DB.FlowParameters Is Nothing Then
                    For CounterFlowParam = 0 To DB.FlowParameters.GetUpperBound(0)
                        If FormVariables.UnitsFlow = DB.FlowParameters(CounterFlowParam).Units Then
                            FileID = DB.FlowParameters(CounterFlowParam).FileID
                            Exit For
                        End If
                    Next
                End If


            ' Pressure and vapour-pressure units share one table, so the search compares
            ' FormVariable itself rather than one named field. This lets either unit resolve
            ' through this branch.
            Case FormVariables.UnitsPressure, FormVariables.UnitsVaporPressure
                If Not DB.PressureParameters Is Nothing Then
                    For CounterPressureParam = 0 To DB.PressureParameters.GetUpperBound(0)
                        If FormVariable = DB.PressureParameters(CounterPressureParam).Units Then
                            FileID = DB.PressureParameters(CounterPressureParam).FileID
                            Exit For
                        End If
                    Next
                End If


            Case FormVariables.UnitsDensity
                If Not DB.DensityParameters Is Nothing Then
                    For CounterDensityParam = 0 To DB.DensityParameters.GetUpperBound(0)
                        If FormVariables.UnitsDensity = DB.DensityParameters(CounterDensityParam).Units Then
                            FileID = DB.DensityParameters(CounterDensityParam).FileID
                            Exit For
                        End If
                    Next
                End If

            Case FormVariables.UnitsViscosity
                If Not DB.ViscosityParameters Is Nothing Then
                    For CounterViscosityParam = 0 To DB.ViscosityParameters.GetUpperBound(0)
                        If FormVariables.UnitsViscosity = DB.ViscosityParameters(CounterViscosityParam).Units Then
                            FileID = DB.ViscosityParameters(CounterViscosityParam).FileID
                            Exit For
                        End If
                    Next
                End If

            Case FormVariables.UnitsDP
                If Not DB.DPpressureParameters Is Nothing Then
                    For CounterDPpressureParam = 0 To DB.DPpressureParameters.GetUpperBound(0)
                        If FormVariables.UnitsDP = DB.DPpressureParameters(CounterDPpressureParam).Units Then
                            FileID = DB.DPpressureParameters(CounterDPpressureParam).FileID
                            Exit For
                        End If
                    Next
                End If

            Case FormVariables.UnitsVelocity
                If Not DB.VelocityParameters Is Nothing Then
                    For CounterVelocityParam = 0 To DB.VelocityParameters.GetUpperBound(0)
                        If FormVariables.UnitsVelocity = DB.VelocityParameters(CounterVelocityParam).Units Then
                            FileID = DB.VelocityParameters(CounterVelocityParam).FileID
                            Exit For
                        End If
                    Next
                End If

        End Select

        Return FileID
    End Function

    ''' <summary>
    ''' Reverse of GetFileID: turns a FileID back into display text, searching the table chosen by
    ''' the control name, such as "FluidType" or "UnitsFlow". If nothing matches, Text is still
    ''' unassigned and Nothing is returned, which callers must be ready to handle.
    ''' </summary>
    Private Function GetFileIDtext(ByVal FormVariable As String, ByVal FileID As Integer) As String 'Enter the name of the form control
        Dim Text As String
        Dim CounterGas As Integer
        Dim CounterLiquid As Integer
        Dim CounterFlowParam As Integer
        Dim CounterPressureParam As Integer
        Dim CounterDensityParam As Integer
        Dim CounterViscosityParam As Integer
        Dim CounterDPpressureParam As Integer
        Dim CounterVelocityParam As Integer

        Select Case FormVariable

            ' FluidType maps to Name1 and FluidName maps to Name2 of the same row. This mirrors
            ' the two-name match GetFileID uses.
            Case "FluidType"
                Select Case FormVariables.FluidMedium
                    Case "Gas"
                        If Not DB.GasProperties Is Nothing Then
                            For CounterGas = 0 To DB.GasProperties.GetUpperBound(0)
                                If FileID = DB.GasProperties(CounterGas).FileID Then
                                    Text = DB.GasProperties(CounterGas).Name1
                                    Exit For
                                End If
                            Next
                        End If


                    Case "Liquid"
                        If Not DB.LiquidProperties Is Nothing Then
                            For CounterLiquid = 0 To DB.LiquidProperties.GetUpperBound(0)
                                If FileID = DB.LiquidProperties(CounterLiquid).FileID Then
                                    Text = DB.LiquidProperties(CounterLiquid).Name1
                                    Exit For
                                End If
                            Next
                        End If


                    ' Steam has no table, so FileID 0 and 1 map straight to the two steam kinds.
                    ' Any other number leaves Text as Nothing.
                    Case "Steam"
                        Select Case FileID
                            Case 0
                                Text = "Saturated Steam"
                            Case 1
                                Text = "Superheated Steam"
                        End Select
                End Select

            Case "FluidName"
                Select Case FormVariables.FluidMedium
                    Case "Gas"

                        If Not DB.GasProperties Is Nothing Then
                            For CounterGas = 0 To DB.GasProperties.GetUpperBound(0)
                                If FileID = DB.GasProperties(CounterGas).FileID Then
                                    Text = DB.GasProperties(CounterGas).Name2
                                    Exit For
                                End If
                            Next
                        End If

                    Case "Liquid"
                        If Not DB.LiquidProperties Is Nothing Then
                            For CounterLiquid = 0 To DB.LiquidProperties.GetUpperBound(0)
                                If FileID = DB.LiquidProperties(CounterLiquid).FileID Then
                                    Text = DB.LiquidProperties(CounterLiquid).Name2
                                    Exit For
                                End If
                            Next
                        End If

                    ' Steam has no second name, so an empty string is returned rather than
                    ' Nothing.
                    Case "Steam"
                        Text = ""
                End Select

            Case "UnitsFlow"
                If Not DB.FlowParameters Is Nothing Then
                    For CounterFlowParam = 0 To DB.FlowParameters.GetUpperBound(0)
                        If FileID = DB.FlowParameters(CounterFlowParam).FileID Then
                            Text = DB.FlowParameters(CounterFlowParam).Units
                            Exit For
                        End If
                    Next
                End If

            ' Both pressure controls read the same table, matching the shared branch in GetFileID.
            Case "UnitsPressure", "UnitsVaporPressure"
                If Not DB.PressureParameters Is Nothing Then
                    For CounterPressureParam = 0 To DB.PressureParameters.GetUpperBound(0)
                        If FileID = DB.PressureParameters(CounterPressureParam).FileID Then
                            Text = DB.PressureParameters(CounterPressureParam).Units
                            Exit For
                        End If
                    Next
                End If

            ' The key here is "UnitsDPpressure", so a caller must use this exact spelling to reach
            ' the differential-pressure table.
            Case "UnitsDPpressure"
                If Not DB.DPpressureParameters Is Nothing Then
                    For CounterDPpressureParam = 0 To DB.DPpressureParameters.GetUpperBound(0)
                        If FileID = DB.DPpressureParameters(CounterDPpressureParam).FileID Then
                            Text = DB.DPpressureParameters(CounterDPpressureParam).Units
                            Exit For
                        End If
                    Next
                End If

            Case "UnitsVelocity"
                If Not DB.VelocityParameters Is Nothing Then
                    For CounterVelocityParam = 0 To DB.VelocityParameters.GetUpperBound(0)
                        If FileID = DB.VelocityParameters(CounterVelocityParam).FileID Then
                            Text = DB.VelocityParameters(CounterVelocityParam).Units
                            Exit For
                        End If
                    Next
                End If

            Case "UnitsDensity"
                If Not DB.DensityParameters Is Nothing Then
                    For CounterDensityParam = 0 To DB.DensityParameters.GetUpperBound(0)
                        If FileID = DB.DensityParameters(CounterDensityParam).FileID Then
                            Text = DB.DensityParameters(CounterDensityParam).Units
                            Exit For
                        End If
                    Next
                End If

            Case "UnitsViscosity"
                If Not DB.ViscosityParameters Is Nothing Then
                    For CounterViscosityParam = 0 To DB.ViscosityParameters.GetUpperBound(0)
                        If FileID = DB.ViscosityParameters(CounterViscosityParam).FileID Then
                            Text = DB.ViscosityParameters(CounterViscosityParam).Units
                            Exit For
                        End If
                    Next
                End If

        End Select

        Return Text
    End Function

    ''' <summary>
    ''' Fixed map from drop-down text to a stored ID, the inverse of GetDropDownText. For example
    ''' "°C" gives 40, and GetDropDownText(40) gives "°C" back. Unknown text gives -1, which
    ''' GetDropDownText turns into "".
    ''' </summary>
    Private Function GetDropDownID(ByVal DropDownText As String) As Integer
        Dim DropDownID As Integer

        Select Case DropDownText
            Case "Liquid"
                DropDownID = 0
            Case "Gas"
                DropDownID = 1
            Case "Steam"
                DropDownID = 2

            ' The temperature units use IDs 39 to 42, separate from the medium IDs 0 to 2, so both
            ' lists can share one pair of functions without clashing.
            Case "°F"
                DropDownID = 39
            Case "°C"
                DropDownID = 40
            Case "K"
                DropDownID = 41
            Case "R"
                DropDownID = 42

            Case Else
                DropDownID = -1
        End Select

        Return DropDownID
    End Function

    ''' <summary>
    ''' Inverse of GetDropDownID. Any ID outside 0 to 2 and 39 to 42, including -1, gives an empty
    ''' string.
    ''' </summary>
    Private Function GetDropDownText(ByVal DropDownID As Integer) As String
        Dim DropDownText As String

        Select Case DropDownID
            Case 0
                DropDownText = "Liquid"
            Case 1
                DropDownText = "Gas"
            Case 2
                DropDownText = "Steam"

            Case 39
                DropDownText = "°F"
            Case 40
                DropDownText = "°C"
            Case 41
                DropDownText = "K"
            Case 42
                DropDownText = "R"

            Case Else
                DropDownText = ""
        End Select

        Return DropDownText
    End Function

    ''' <summary>
    ''' Checks only that the required fields are non-empty, not that they hold numbers. IsValid
    ''' starts True, and any blank required field clears it. Because of that, a medium other than
    ''' Liquid, such as Gas, Steam or an empty selection, always passes.
    ''' </summary>
    Private Function ValidFluidEntry() As Boolean
        Dim IsValid As Boolean

        IsValid = True

        Select Case cboFluidMedium.Text
            Case "Liquid"
                If cboFluidType.Text = "" Then
                    IsValid = False
                End If
                If txtFlowMin.Text = "" Then
                    IsValid = False
                End If
                If txtFlowMax.Text = "" Then
                    IsValid = False
                End If
                If txtPressureNorm.Text = "" Then
                    IsValid = False
                End If
                If txtTemperatureNorm.Text = "" Then
                    IsValid = False
                End If

                If cboUnitsFlow.Text = "" Then
                    IsValid = False
                End If
                If cboUnitsPressure.Text = "" Then
                    IsValid = False
                End If
                If cboUnitsTemperature.Text = "" Then
                    IsValid = False
                End If

                ' A custom liquid also needs its own viscosity, Z, vapour pressure and unit
                ' entries, since no table row supplies them.
                If chkCustomFluid.Checked = True Then
                    If txtViscosityNorm.Text = "" Then
                        IsValid = False
                    End If
                    If txtZnorm.Text = "" Then
                        IsValid = False
                    End If

                    If cboUnitsViscosity.Text = "" Then
                        IsValid = False
                    End If
                    If cboUnitsDensity.Text = "" Then
                        IsValid = False
                    End If
                    If cboVaporPressure.Text = "" Then
                        IsValid = False
                    End If

                    ' Density can be given directly or as specific gravity. The field for
                    ' whichever radio button is checked must be filled, and if neither is checked
                    ' the entry fails.
                    If rdoDensity.Checked = True Then
                        If txtDensityNorm.Text = "" Then
                            IsValid = False
                        End If
                    ElseIf rdoSG.Checked = True Then
                        If txtSpgNorm.Text = "" Then
                            IsValid = False
                        End If
                    Else
                        IsValid = False
                    End If
                End If

            Case "Gas"


            Case "Steam"

        End Select

        Return IsValid
    End Function


    ''' <summary>
    ''' Passes only when Results.MeterModel equals the ModelNo of some row in DB.CoriolisProperties.
    ''' If that array is Nothing the result stays False.
    ''' </summary>
    Private Function ValidSensorSelection() As Boolean
        Dim Valid As Boolean
        Dim Counter As Integer

        Valid = False

        If Not DB.CoriolisProperties Is Nothing Then
            For Counter = 0 To DB.CoriolisProperties.GetUpperBound(0)
                If DB.CoriolisProperties(Counter).ModelNo = Results.MeterModel Then
                    Valid = True
                    Exit For
                End If
            Next
        End If

        Return Valid
    End Function

    ''' <summary>
    ''' Returns True as soon as any one of the four project fields has text. All four must be empty
    ''' for it to return False.
    ''' </summary>
    Private Function ValidProjectInfo() As Boolean
        Dim Valid As Boolean

        Valid = False


        If txtProjectName.Text <> "" Then
            Valid = True
        End If
        If txtTagNumber.Text <> "" Then
            Valid = True
        End If
        If txtDate.Text <> "" Then
            Valid = True
        End If
        If txtSaleRep.Text <> "" Then
            Valid = True
        End If

        Return Valid
    End Function

    ''' <summary>
    ''' Same rule as ValidProjectInfo: a single non-empty customer field out of the seven makes the
    ''' result True.
    ''' </summary>
    Private Function ValidCustomerInfo() As Boolean
        Dim Valid As Boolean

        Valid = False

        If txtCustomerName.Text <> "" Then
            Valid = True
        End If
        If txtContact.Text <> "" Then
            Valid = True
        End If
        If txtCompany.Text <> "" Then
            Valid = True
        End If
        If txtAddress1.Text <> "" Then
            Valid = True
        End If
        If txtAddress2.Text <> "" Then
            Valid = True
        End If
        If txtPhone.Text <> "" Then
            Valid = True
        End If
        If txtFax.Text <> "" Then
            Valid = True
        End If

        Return Valid
    End Function


    ''' <summary>
    ''' Sets the diameter limits for the selected meter through the ByRef arguments. When a series
    ''' is set but no table row matches, or the array is Nothing, Dmin and Dmax are left as the
    ''' caller passed them. The caller should therefore preset them.
    ''' </summary>
    Private Sub GetLimitsD(ByRef Dmin As Single, ByRef Dmax As Single)
        Dim PitotSeries As String
        Dim PitotSensor As String
        Dim PipeSizeComparison As Single
        Dim PitotCounter As Integer
        Dim NonPitotSeries As String
        Dim NonPitotCounter As Integer

        ' Comparing a String with Nothing using = is True for both Nothing and "". So with no
        ' series chosen the wide default range 0 to 1000 is used.
        If FormVariables.MeterSeries = Nothing Then
            Dmin = 0
            Dmax = 1000
        Else
            Select Case FormVariables.MeterType
                Case "Pitot Tube"
                    PitotSeries = ""
                    PitotSensor = ""
                    ' Maps the series shown on the form to the Type key of the pitot table. "AYR /
                    ' ARYSS" shares the "ELLIPSE" key with "Ellipse". A series not listed keeps
                    ' the empty key and so will not match a row with a non-empty Type.
                    Select Case FormVariables.MeterSeries
                        Case "Ellipse"
                            PitotSeries = "ELLIPSE"
                        Case "Round"
                            PitotSeries = "ANNULAR"
                        Case "AYR / ARYSS"
                            PitotSeries = "ELLIPSE"
                    End Select
                    Select Case FormVariables.MeterSensorSize
                        Case "1/2"" (12mm)"
                            PitotSensor = "s1/2"
                        Case "7/8"" (22mm)"
                            PitotSensor = "s7/8"
                        Case "1 1/4"" (32mm)"
                            ' For "AYR / ARYSS" the 1 1/4 inch sensor has two table entries,
                            ' chosen by nominal pipe size. The threshold is 10 for inches and 250
                            ' for millimetres. For example, an 8 in pipe gives 8 < 10 and so
                            ' "AYR1", while a 300 mm pipe gives 300 >= 250 and so "AYR2".
                            If FormVariables.MeterSeries <> "AYR / ARYSS" Then
                                PitotSensor = "s1 1/4"
                            Else
                                ' If PipeUnits is neither "in" nor "mm", PipeSizeComparison stays
                                ' at 0, so any non-negative pipe size picks "AYR2".
                                Select Case FormVariables.PipeUnits
                                    Case "in"
                                        PipeSizeComparison = 10
                                    Case "mm"
                                        PipeSizeComparison = 250
                                End Select
                                ' CDbl raises an exception if PipeNominalSize is empty or not
                                ' numeric, so a pipe size must be set before this path runs.
                                If CDbl(FormVariables.PipeNominalSize) < PipeSizeComparison Then
                                    PitotSensor = "AYR1"
                                Else
                                    PitotSensor = "AYR2"
                                End If
                            End If
                        Case "2 1/4"" (57mm)"
                            PitotSensor = "s2 1/4"
                        Case "5/16"" (8mm)"
                            PitotSensor = "s5/16"
                        Case "3/8"" (9mm)"
                            PitotSensor = "s3/8"
                        Case "1/2"" (12mm)"
                            PitotSensor = "s1/2"
                        Case "1"" (25mm)"
                            PitotSensor = "s1"
                    End Select

                    If Not DB.PitotProperties Is Nothing Then
                        For PitotCounter = 0 To DB.PitotProperties.GetUpperBound(0)
                            ' A row must match both the series key and the sensor key. The first
                            ' such row in array order supplies the limits.
                            If PitotSeries = DB.PitotProperties(PitotCounter).Type And PitotSensor = DB.PitotProperties(PitotCounter).Size Then
                                Dmin = DB.PitotProperties(PitotCounter).Dmin
                                Dmax = DB.PitotProperties(PitotCounter).Dmax

                                Exit For
                            End If
                        Next
                    End If
                Case Else
                    NonPitotSeries = ""
                    ' Maps the remaining series to the Name key of the non-pitot table. "Standard"
                    ' and "Remote Seals" both use "COIN", so they get the same limits. Unlisted
                    ' series keep an empty key.
                    Select Case FormVariables.MeterSeries
                        Case "Low Loss (V/LPL)"
                            NonPitotSeries = "LPL"
                        Case "Classical (SSL)"
                            NonPitotSeries = "SSL"
                        Case "Nozzle (SSM)"
                            NonPitotSeries = "SSM"

                        Case "Standard"
                            NonPitotSeries = "COIN"
                        Case "Remote Seals"
                            NonPitotSeries = "COIN"

                        Case "CV"
                            NonPitotSeries = "CV"
                        Case "V-Brass"
                            NonPitotSeries = "V Brass"
                    End Select

                    If Not DB.NonPitotProperties Is Nothing Then
                        For NonPitotCounter = 0 To DB.NonPitotProperties.GetUpperBound(0)
                            ' The first row whose Name matches supplies Limit_Dmin and Limit_Dmax.
                            ' Later rows with the same Name are never read.
                            If DB.NonPitotProperties(NonPitotCounter).Name = NonPitotSeries Then
                                Dmin = DB.NonPitotProperties(NonPitotCounter).Limit_Dmin
                                Dmax = DB.NonPitotProperties(NonPitotCounter).Limit_Dmax

                                Exit For
                            End If
                        Next
                    End If
            End Select
        End If
    End Sub

    Private Sub FindDPpoints_AlongCurve()


    End Sub
End Class
