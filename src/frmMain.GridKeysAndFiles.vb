' Builds the meter-selection grid from the Coriolis model table, rating each model's flow range
' against the user's min and max flow and flagging three pressure checks per model, then focuses a
' preferred row and copies that row's range and model into Results. Numeric text boxes accept only
' digits, backspace, one decimal separator and a leading minus, and Escape restores the text saved
' when the box was entered. Job settings are saved to and read back from a .bmi file of key=value
' lines, with combo selections stored as IDs and turned back into items on open. The code shares
' FormVariables, Results, MeterSelectionArray and Timer1, and Timer1 is switched off while grid
' calculations run.
#Region "Imports"

Imports System.IO

#End Region

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Meter Selection Grid Right Panel Methods"

    ''' <summary>
    ''' Rebuilds MeterSelectionArray with one row per database model, in database order, so list
    ''' index, model index and grid row handle all line up. A row is then picked in three passes of
    ''' falling strictness, and GridClick publishes it to Results.
    ''' </summary>
    Private Sub LoadMeterSelectionGrid()

        Dim SelectedMeterIndex As Integer
        Dim FluidDensityMin As Single = FormVariables.DensityMin
        Dim FluidDensityMax As Single = FormVariables.DensityMax
        Dim MeterMinFlow As Single
        Dim MeterMaxFlow As Single
        Dim InRangeMin As String
        Dim InRangeMax As String
        Dim Model As String
        Dim FlowUnit As String = FormVariables.UnitsFlow
        Dim MinFlowString As String
        Dim MaxFlowString As String
        Dim userflowmin As Single
        Dim userflowmax As Single
        Dim ModelFound As Boolean
        Dim ErrVape As Boolean
        Dim ErrLP As Boolean
        Dim ErrDP As Boolean
        Dim myMeter As clsMeterSelection

        InRangeMin = ""
        InRangeMax = ""
        userflowmin = FormVariables.FlowMin
        userflowmax = FormVariables.FlowMax
        ModelFound = False
        ErrVape = False
        ErrLP = False
        ErrDP = False
        ' The list is emptied before the database check, so with no database the grid source is
        ' left as an empty list rather than stale rows.
        MeterSelectionArray.Clear()
        If DB.CoriolisProperties Is Nothing Then Exit Sub
        ' Timer1 stays off while the per-model calculations run, but each FindGridErrors call
        ' turns it back on when it returns.
        Timer1.Enabled = False
        For MasterListIndex = 0 To DB.CoriolisProperties.GetUpperBound(0)
            Model = DB.CoriolisProperties(MasterListIndex).ModelNo
            MeterMinFlow = DB.CoriolisProperties(MasterListIndex).MinLbm
            MeterMaxFlow = DB.CoriolisProperties(MasterListIndex).MaxLbm
            ' The minimum is converted with the minimum fluid density and the maximum with the
            ' maximum density, so each limit uses its own density bound.
            MeterMinFlow = Convert_Lbm_to_SelectedUnit(MeterMinFlow, FluidDensityMin)
            MeterMaxFlow = Convert_Lbm_to_SelectedUnit(MeterMaxFlow, FluidDensityMax)
            MinFlowString = FormatSigFig(MeterMinFlow, 3)
            MaxFlowString = FormatSigFig(MeterMaxFlow, 3)
            ' Above the meter maximum by no more than 25% of the meter maximum gives "Close". For
            ' example, user max 100 against meter max 90: 100 * 0.8 = 80 is not above 90, so the
            ' result is "Close (+10.00)". Against meter max 70, 80 > 70 gives "No".
            If userflowmax > MeterMaxFlow Then
                If userflowmax * 0.8 > MeterMaxFlow Then
                    InRangeMax = "No"
                Else
                    InRangeMax = "Close (+" & Format(userflowmax - MeterMaxFlow, "0.00") & ")"
                End If
            Else
                InRangeMax = "Yes"
            End If
            ' This mirrors the max test with a 1.25 factor. For example, user min 10 against meter
            ' min 12: 12.5 is not below 12, so the result is "Close (-2.00)". Against meter min
            ' 15, 12.5 < 15 gives "No".
            If userflowmin < MeterMinFlow Then
                If userflowmin * 1.25 < MeterMinFlow Then
                    InRangeMin = "No"
                Else
                    InRangeMin = "Close (-" & Format(MeterMinFlow - userflowmin, "0.00") & ")"
                End If
            Else
                InRangeMin = "Yes"
            End If
            ' The three flags are passed ByRef and overwritten for each model before the row is
            ' built. Each call also clears and rewrites Results and FormVariables fields.
            FindGridErrors(MasterListIndex, ErrVape, ErrLP, ErrDP)
            MeterSelectionArray.Add(New clsMeterSelection(Model, MinFlowString, MaxFlowString, FlowUnit, InRangeMin, InRangeMax, ErrVape, ErrLP, ErrDP))
        Next
        'Select first meter that is in range for min & max flows with no errors.
        For MeterSelectionListIndex = 0 To DB.CoriolisProperties.GetUpperBound(0)
            ' First pass: the first model with all three error flags false and both ranges exactly
            ' "Yes".
            myMeter = MeterSelectionArray(MeterSelectionListIndex)
            If myMeter.ErrorPressureVapor = False And myMeter.ErrorLinePressure = False And myMeter.ErrorDiffPressure = False Then
                If myMeter.InRangeMin = "Yes" And myMeter.InRangeMax = "Yes" Then
                    SelectedMeterIndex = MeterSelectionListIndex
                    ModelFound = True
                    Exit For
                End If
            End If
        Next
        ' Second pass: still error-free, but a "Close" rating on either limit is now accepted.
        If ModelFound = False Then
            For MeterSelectionListIndex = 0 To DB.CoriolisProperties.GetUpperBound(0)
                myMeter = MeterSelectionArray(MeterSelectionListIndex)
                If myMeter.ErrorPressureVapor = False And myMeter.ErrorLinePressure = False And myMeter.ErrorDiffPressure = False Then
                    If myMeter.InRangeMin <> "No" And myMeter.InRangeMax <> "No" Then
                        SelectedMeterIndex = MeterSelectionListIndex
                        ModelFound = True
                        Exit For
                    End If
                End If
            Next
        End If
        ' Last pass ignores the error flags and wants both ranges "Yes". If this also fails, no
        ' row is focused and the grid keeps whatever row it had.
        If ModelFound = False Then
            For MeterSelectionListIndex = 0 To DB.CoriolisProperties.GetUpperBound(0)
                myMeter = MeterSelectionArray(MeterSelectionListIndex)
                If myMeter.InRangeMin = "Yes" And myMeter.InRangeMax = "Yes" Then
                    SelectedMeterIndex = MeterSelectionListIndex
                    ModelFound = True
                    Exit For
                End If
            Next
        End If

        ' RefreshDataSource is needed because the same list instance is reassigned after being
        ' cleared and refilled.
        GridControl1.DataSource = MeterSelectionArray
        GridControl1.RefreshDataSource()
        If ModelFound = True Then
            GridView1.FocusedRowHandle = SelectedMeterIndex
        End If
        ' GridClick must run after the scan because FindGridErrors cleared Results for each model.
        ' This call puts the selected meter's model and range back into Results.
        GridClick()
        GridControl1.Focus()

        Timer1.Enabled = True

    End Sub
    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click
        GridClick()
    End Sub
    ''' <summary>
    ''' Copies the focused row's model and formatted min/max flow strings into Results, using the
    ''' focused row handle directly as the index into MeterSelectionArray.
    ''' </summary>
    Private Sub GridClick()
        ' Negative handles mean no data row is focused, so Results is left as it was.
        If GridView1.FocusedRowHandle < 0 Then Exit Sub
        Dim selectedMeter As clsMeterSelection
        selectedMeter = MeterSelectionArray.Item(GridView1.FocusedRowHandle)

        Results.MeterRangeMin = selectedMeter.MinFlow
        Results.MeterRangeMax = selectedMeter.MaxFlow
        Results.MeterModel = selectedMeter.Model.ToString
        GridControl1.Focus()

    End Sub
    ''' <summary>
    ''' Runs the normal-condition calculations for one database model and returns its three error
    ''' flags through the ByRef arguments.
    ''' </summary>
    Private Sub FindGridErrors(ByVal MeterListIndex As Integer, ByRef ErrVP As Boolean, ByRef ErrLP As Boolean, ByRef ErrDP As Boolean)
        Timer1.Enabled = False
        Dim Hw As Single
        Dim ID As Single

        ID = DB.CoriolisProperties(MeterListIndex).ID
        ' Results is wiped for every model checked. After a full grid load it keeps only these
        ' fields for the last model until GridClick runs.
        Results.Clear()
        Results.MeterModel = DB.CoriolisProperties(MeterListIndex).ModelNo
        ' Before the calculation objects are built, the normal flow is set to the user's maximum
        ' flow and the meter ID is written to both Results.D and FormVariables.CoriolisID.
        FormVariables.FlowNorm = FormVariables.FlowMax
        Results.D = ID
        FormVariables.CoriolisID = ID

        Dim RDcoriolis As LE_Calc_RD

        RDcoriolis = New LE_Calc_RD(Condition.Norm)
        Dim MeterNorm As New LE_Calc_hw(Condition.Norm)
        Hw = MeterNorm.hw
        ' All three checks take the same hw value from the Condition.Norm calculation.
        ErrDP = CheckPLossLine(Hw)
        ErrVP = CheckPLossVapor(Hw)
        ErrLP = CheckPdrop(Hw)
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Space moves the focus one row down and Backspace one row up. Handled is set only when the
    ''' focus actually moved, so at the first or last row the key reaches the grid's default
    ''' handling.
    ''' </summary>
    Private Sub gridcontrol1_ProcessGridKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridControl1.ProcessGridKey
        ' Group rows are skipped so navigation only steps between data rows.
        If GridView1.IsGroupRow(GridView1.FocusedRowHandle) Then Exit Sub
        If e.KeyCode = Keys.Space Then
            If GridView1.FocusedRowHandle < GridView1.DataRowCount - 1 Then
                GridView1.FocusedRowHandle += 1
                e.Handled = True
            End If
        End If
        If e.KeyCode = Keys.Back Then
            If GridView1.FocusedRowHandle > 0 Then
                GridView1.FocusedRowHandle -= 1
                e.Handled = True
            End If
        End If

    End Sub
#End Region

#Region "Keypress"

    ''' <summary>
    ''' Filters keystrokes for the numeric text boxes. A rejected key has its KeyChar set to
    ''' character 0 and is marked handled, so it never reaches the box.
    ''' </summary>
    Private Sub ConfigureKeypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSpecificHeatRatio.KeyPress, txtZbase.KeyPress, _
        txtSpgBase.KeyPress, txtViscosityNorm.KeyPress, txtDensityNorm.KeyPress, txtZnorm.KeyPress, txtMW.KeyPress, txtSpgNorm.KeyPress, _
        txtPressureNorm.KeyPress, txtTemperatureNorm.KeyPress, txtFlowMin.KeyPress, txtFlowMax.KeyPress, txtTemperatureBase.KeyPress, txtPressureBase.KeyPress
        Dim DecimalSeparator As String
        Dim ascii As Short
        Dim InType As Char
        Dim tb As DevExpress.XtraEditors.TextEdit

        ascii = CShort(Asc(e.KeyChar))
        ' InType is fixed to "F" here, so only the floating-point rules below run.
        InType = "F"

        tb = CType(sender, DevExpress.XtraEditors.TextEdit)
        ' Escape (27) puts back the text captured by txtBox_Enter and skips all filtering.
        If ascii = 27 Then  'Escape key pressed
            tb.Text = ESCrecallText     'Set text back
            Exit Sub
        End If

        ' The separator comes from the current thread culture, so the allowed key is "." or ","
        ' depending on locale. Asc takes its first character.
        DecimalSeparator = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator.ToString()
        If InType = "I" Then  'integer values only
            If (ascii < 48 Or ascii > 57) And ascii <> 8 Then
                ascii = 0
            End If
        ElseIf InType = "F" Then
            ' Until a separator has been typed, one separator is allowed. For example, with text
            ' "12" a "." is accepted; with text "1.5" a second "." fails the digit test and is
            ' dropped.
            If InStr(tb.Text, DecimalSeparator, CompareMethod.Text) = 0 Then  'No DecimalSeparator yet
                If tb.Text.Length = 0 Then
                    ' Minus (45) is accepted only while the box is empty, whatever the caret
                    ' position, so it can only start the number.
                    If (ascii < 48 Or ascii > 57) And ascii <> 8 And ascii <> Asc(DecimalSeparator) And ascii <> 45 Then
                        ascii = 0
                    End If
                Else
                    If (ascii < 48 Or ascii > 57) And ascii <> 8 And ascii <> Asc(DecimalSeparator) Then
                        ascii = 0
                    End If
                End If
            Else  'there is already a DecimalSeparator, so disallow a second one
                ' With a separator present, the box is non-empty, so in practice only the second
                ' branch applies: digits and backspace.
                If tb.Text.Length = 0 Then
                    If (ascii < 48 Or ascii > 57) And ascii <> 8 And ascii <> 45 Then
                        ascii = 0
                    End If
                Else
                    If (ascii < 48 Or ascii > 57) And ascii <> 8 Then
                        ascii = 0
                    End If
                End If
            End If
        End If

        ' Chr(0) for a rejected key, otherwise the unchanged character.
        e.KeyChar = Chr(ascii)

        If ascii = 0 Then
            e.Handled = True
        Else
            e.KeyChar = Chr(ascii) 'have to set it again, if changed to 0
        End If
    End Sub
    ''' <summary>
    ''' Saves each numeric box's text on entry so the Escape handling in ConfigureKeypress can
    ''' restore it.
    ''' </summary>
    Private Sub txtBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecificHeatRatio.Enter, txtZbase.Enter, _
        txtSpgBase.Enter, txtViscosityNorm.Enter, txtDensityNorm.Enter, txtZnorm.Enter, txtMW.Enter, _
        txtSpgNorm.Enter, txtPressureNorm.Enter, txtTemperatureNorm.Enter, txtFlowMin.Enter, _
        txtFlowMax.Enter, txtTemperatureBase.Enter, txtPressureBase.Enter

        ' Save text incase of Escape key
        Dim tb As DevExpress.XtraEditors.TextEdit

        tb = CType(sender, DevExpress.XtraEditors.TextEdit)
        ESCrecallText = tb.Text
    End Sub

#End Region

#Region "Save & Open Methods"

    ''' <summary>
    ''' Alt+D toggles the visibility of the tab page at index 7 and switches to it when it is shown.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.D AndAlso e.Modifiers = Keys.Alt Then
            If xTabControl1.TabPages(7).PageVisible = False Then
                xTabControl1.TabPages(7).PageVisible = True
                xTabControl1.SelectedTabPageIndex = 7
            Else
                xTabControl1.TabPages(7).PageVisible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the current job as CrLf-terminated key=value lines. Most keys are control Name values
    ''' so iOpen_ItemClick can match them. The Version, Database Version, Creation Date, Sensor and
    ''' SensorID lines have no case in the open handler.
    ''' </summary>
    Private Sub iSaveAs_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iSaveAs.ItemClick
        Dim strpath As String
        Dim writer As StreamWriter
        Dim myProperties As clsFormVariables
        Dim SensorID As Single
        Dim i As Integer


        SaveFileDialog1.Title = "Save File"
        SaveFileDialog1.Filter = "Text Files (*.bmi) | *.bmi"

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' SensorID stays 0 when there is no database or no model matches.
            If DB.CoriolisProperties Is Nothing = False Then
                For i = 0 To DB.CoriolisProperties.GetUpperBound(0)
                    If DB.CoriolisProperties(i).ModelNo = Results.MeterModel Then
                        SensorID = DB.CoriolisProperties(i).FileID
                        Exit For
                    End If
                Next
            End If

            ' StreamWriter overwrites an existing file at this path.
            strpath = SaveFileDialog1.FileName
            writer = New StreamWriter(strpath)
            myProperties = FormVariables
            'write the version of coriolis selection tool
            writer.Write("Version=" & Application.ProductVersion & ControlChars.CrLf)
            writer.Write("Database Version=" & DB.VersionMajor & "." & DB.VersionMinor & ControlChars.CrLf)
            writer.Write("Creation Date=" & Now & ControlChars.CrLf & ControlChars.CrLf)
            writer.Write("Sensor=" & Results.MeterModel & ControlChars.CrLf)
            writer.Write("SensorID=" & SensorID & ControlChars.CrLf)
            ' Combo selections are written as numeric IDs from GetDropDownID or GetFileID, not as
            ' their display text. Open turns them back into items with GetDropDownText or
            ' GetFileIDtext.
            writer.Write(cboFluidMedium.Name & "=" & GetDropDownID(myProperties.FluidMedium) & ControlChars.CrLf)
            writer.Write(cboFluidType.Name & "=" & GetFileID(myProperties.FluidType) & ControlChars.CrLf)
            writer.Write(cboFluidName.Name & "=" & GetFileID(myProperties.FluidName) & ControlChars.CrLf)
            writer.Write(txtFlowMin.Name & "=" & txtFlowMin.Text & ControlChars.CrLf)
            writer.Write(txtFlowMax.Name & "=" & txtFlowMax.Text & ControlChars.CrLf)
            writer.Write(txtPressureNorm.Name & "=" & txtPressureNorm.Text & ControlChars.CrLf)
            writer.Write(txtTemperatureNorm.Name & "=" & txtTemperatureNorm.Text & ControlChars.CrLf)
            ' The Boolean is concatenated as "True" or "False", which the open handler reads back
            ' with CBool.
            writer.Write("GaugeAbsolute=" & rdoAbsolute.Checked & ControlChars.CrLf)
            writer.Write(cboUnitsFlow.Name & "=" & GetFileID(myProperties.UnitsFlow) & ControlChars.CrLf)
            writer.Write(cboUnitsPressure.Name & "=" & GetFileID(myProperties.UnitsPressure) & ControlChars.CrLf)
            writer.Write(cboUnitsTemperature.Name & "=" & GetDropDownID(myProperties.UnitsTemperature) & ControlChars.CrLf)
            writer.Write(cboBase.Name & "=" & GetFileID(myProperties.BaseUnitSelection) & ControlChars.CrLf)
            writer.Write(cboUnitsVelocity.Name & "=" & GetFileID(myProperties.UnitsVelocity) & ControlChars.CrLf)
            writer.Write(cboUnitsDP.Name & "=" & GetFileID(myProperties.UnitsDP) & ControlChars.CrLf)
            writer.Write(cboUnitsViscosity.Name & "=" & GetFileID(myProperties.UnitsViscosity) & ControlChars.CrLf)
            writer.Write(cboVaporPressure.Name & "=" & GetFileID(myProperties.UnitsVaporPressure) & ControlChars.CrLf)
            writer.Write(cboUnitsDensity.Name & "=" & GetFileID(myProperties.UnitsDensity) & ControlChars.CrLf)

            ' The custom-fluid keys follow only when the box is checked, and only the checked
            ' radio button among density, SG and MW gets a line.
            writer.Write(chkCustomFluid.Name & "=" & chkCustomFluid.Checked & ControlChars.CrLf)
            If chkCustomFluid.Checked Then
                If rdoDensity.Checked Then
                    writer.Write(rdoDensity.Name & "=" & rdoDensity.Checked & ControlChars.CrLf)
                End If
                If rdoSG.Checked Then
                    writer.Write(rdoSG.Name & "=" & rdoSG.Checked & ControlChars.CrLf)
                End If
                If rdoMW.Checked Then
                    writer.Write(rdoMW.Name & "=" & rdoMW.Checked & ControlChars.CrLf)
                End If

                ' Only the "Liquid" medium adds property lines. "Gas" and "Steam" add nothing
                ' beyond the radio button line.
                Select Case FormVariables.FluidMedium
                    Case "Liquid"
                        writer.Write(txtViscosityNorm.Name & "=" & txtViscosityNorm.Text & ControlChars.CrLf)
                        ' Vapor pressure is taken from txtZnorm and saved under "Vapor Pressure", one
                        ' of the two keys open accepts for it.
                        writer.Write("Vapor Pressure" & "=" & txtZnorm.Text & ControlChars.CrLf)
                        If rdoDensity.Checked Then
                            writer.Write(txtDensityNorm.Name & "=" & txtDensityNorm.Text & ControlChars.CrLf)
                        ElseIf rdoSG.Checked Then
                            writer.Write(txtSpgNorm.Name & "=" & txtSpgNorm.Text & ControlChars.CrLf)
                        End If

                    Case "Gas"

                    Case "Steam"

                End Select
            End If
            myProperties = Nothing

            'Front Page
            writer.Write(txtProjectName.Name & "=" & txtProjectName.Text & ControlChars.CrLf)
            writer.Write(txtTagNumber.Name & "=" & txtTagNumber.Text & ControlChars.CrLf)
            writer.Write(txtDate.Name & "=" & txtDate.Text & ControlChars.CrLf)
            writer.Write(txtSaleRep.Name & "=" & txtSaleRep.Text & ControlChars.CrLf)
            writer.Write(txtCustomerName.Name & "=" & txtCustomerName.Text & ControlChars.CrLf)
            writer.Write(txtContact.Name & "=" & txtContact.Text & ControlChars.CrLf)
            writer.Write(txtCompany.Name & "=" & txtCompany.Text & ControlChars.CrLf)
            writer.Write(txtAddress1.Name & "=" & txtAddress1.Text & ControlChars.CrLf)
            writer.Write(txtAddress2.Name & "=" & txtAddress2.Text & ControlChars.CrLf)
            writer.Write(txtPhone.Name & "=" & txtPhone.Text & ControlChars.CrLf)
            writer.Write(txtFax.Name & "=" & txtFax.Text & ControlChars.CrLf)
            writer.Write(txtEmail.Name & "=" & txtEmail.Text & ControlChars.CrLf)

            ' The front-page text is written raw, so a value containing "=" or a line break will
            ' not read back intact.
            writer.Close()
        End If 'Save Dialogue yes or no

    End Sub
    ''' <summary>
    ''' Reads a .bmi file line by line after ClearAll, splits each line at "=", and applies known
    ''' keys to controls in file order. Unknown keys and blank lines match no case and are ignored.
    ''' </summary>
    Private Sub iOpen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iOpen.ItemClick

        Dim DecimalSeparator As String
        Dim myStreamReader As StreamReader
        Dim myFileDialog As OpenFileDialog
        Dim SplitChar() As Char
        Dim Parts() As String
        Dim Part As String
        Dim myString As String
        Dim strpath As String

        myFileDialog = New OpenFileDialog()

        DecimalSeparator = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator.ToString()

        myFileDialog.InitialDirectory = My.Settings.OpenFilePath
        myFileDialog.Filter = "txt files (*.bmi)|*.bmi"
        myFileDialog.FilterIndex = 1
        myFileDialog.RestoreDirectory = True

        If myFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The folder of the chosen file is kept in settings and becomes the starting folder
            ' next time.
            My.Settings.OpenFilePath = Path.GetDirectoryName(myFileDialog.FileName) 'Save file path
            strpath = myFileDialog.FileName  'Get filedialog filepath
            ClearAll()
            SplitChar = {Convert.ToChar("=")}

            'Request text from the specific path.
            myStreamReader = New StreamReader(strpath)
            Using myStreamReader
            Do Until myStreamReader.EndOfStream  'Read until the end of file.
                myString = myStreamReader.ReadLine 'Read 1 line from file
                ' Only Parts(1) is used as the value, so a value containing "=" is cut at its
                ' first "=". A matched key whose line has no "=" has no Parts(1) to read.
                Parts = myString.Split(SplitChar) 'Only read the first part of the line
                Part = Parts(0)
                Select Case Part
                    Case "chkCustomFluid"
                        ' The string "True" or "False" is converted implicitly to Boolean.
                        chkCustomFluid.Checked = Parts(1)
                    Case "cboFluidMedium"
                        ' The saved number is converted back to an item via the same ID scheme
                        ' used by save. An entry that is not an integer makes CInt throw.
                        cboFluidMedium.SelectedItem = GetDropDownText(CInt(Parts(1)))
                    Case "cboFluidType"
                        cboFluidType.SelectedItem = GetFileIDtext("FluidType", CInt(Parts(1)))
                    Case "cboFluidName"
                        cboFluidName.SelectedItem = GetFileIDtext("FluidName", CInt(Parts(1)))

                    Case "cboUnitsFlow"
                        cboUnitsFlow.SelectedItem = GetFileIDtext("UnitsFlow", CInt(Parts(1)))
                    Case "cboUnitsPressure"
                        cboUnitsPressure.SelectedItem = GetFileIDtext("UnitsPressure", CInt(Parts(1)))
                    Case "cboUnitsDP"
                        cboUnitsDP.SelectedItem = GetFileIDtext("UnitsDPpressure", CInt(Parts(1)))
                    Case "cboUnitsVelocity"
                        cboUnitsVelocity.SelectedItem = GetFileIDtext("UnitsVelocity", CInt(Parts(1)))
                    Case "cboUnitsTemperature"
                        cboUnitsTemperature.SelectedItem = GetDropDownText(CInt(Parts(1)))
                    ' cboBase is written by save, but reading its key changes nothing.
                    Case "cboBase"

                    Case "cboUnitsViscosity"
                        cboUnitsViscosity.SelectedItem = GetFileIDtext("UnitsViscosity", CInt(Parts(1)))
                    Case "cboVaporPressure"
                        cboVaporPressure.SelectedItem = GetFileIDtext("UnitsVaporPressure", CInt(Parts(1)))
                    Case "cboUnitsDensity"
                        cboUnitsDensity.SelectedItem = GetFileIDtext("UnitsDensity", CInt(Parts(1)))

                    Case "GaugeAbsolute"
                        ' Sets the pressure-reference label to "(A)" or "(G)" and checks the
                        ' matching radio button.
                        If CBool(Parts(1)) Then
                            PopupContainerEdit1.Text = "(A)"
                            rdoAbsolute.Checked = True
                        Else
                            PopupContainerEdit1.Text = "(G)"
                            rdoGauge.Checked = True
                        End If

                    Case "rdoDensity"
                        rdoDensity.Checked = Parts(1)
                    Case "rdoSG"
                        rdoSG.Checked = Parts(1)
                    Case "rdoMW"
                        rdoMW.Checked = Parts(1)

                    Case "txtFlowMin"
                        ' Numeric fields are converted to the current culture's decimal separator.
                        ' For example, "1,5" saved on a comma locale becomes "1.5" on a dot
                        ' locale.
                        txtFlowMin.Text = FormatDecimalSeparator(Parts(1), DecimalSeparator)
                    Case "txtFlowMax"
                        txtFlowMax.Text = FormatDecimalSeparator(Parts(1), DecimalSeparator)
                    Case "txtPressureNorm"
                        txtPressureNorm.Text = FormatDecimalSeparator(Parts(1), DecimalSeparator)
                    Case "txtTemperatureNorm"
                        txtTemperatureNorm.Text = FormatDecimalSeparator(Parts(1), DecimalSeparator)
                    Case "txtViscosityNorm"
                        txtViscosityNorm.Text = FormatDecimalSeparator(Parts(1), DecimalSeparator)
                    Case "txtSpgNorm"
                        txtSpgNorm.Text = FormatDecimalSeparator(Parts(1), DecimalSeparator)
                    Case "txtDensityNorm"
                        txtDensityNorm.Text = FormatDecimalSeparator(Parts(1), DecimalSeparator)

                        ' Front Page
                    Case "txtProjectName"
                        txtProjectName.Text = Parts(1)
                    Case "txtTagNumber"
                        txtTagNumber.Text = Parts(1)
                    Case "txtDate"
                        txtDate.Text = Parts(1)
                    Case "txtSaleRep"
                        txtSaleRep.Text = Parts(1)
                    Case "txtCustomerName"
                        txtCustomerName.Text = Parts(1)
                    Case "txtContact"
                        txtContact.Text = Parts(1)
                    Case "txtCompany"
                        txtCompany.Text = Parts(1)
                    Case "txtAddress1"
                        txtAddress1.Text = Parts(1)
                    Case "txtAddress2"
                        txtAddress2.Text = Parts(1)
                    Case "txtPhone"
                        txtPhone.Text = Parts(1)
                    Case "txtFax"
                        txtFax.Text = Parts(1)
                    Case "txtEmail"
                        txtEmail.Text = Parts(1)
                    ' Both the spaced and unspaced key spellings load into txtZnorm.
                    Case "VaporPressure", "Vapor Pressure"
                        txtZnorm.Text = FormatDecimalSeparator(Parts(1), DecimalSeparator)

                End Select
            Loop
            End Using
            ' Refreshes the navigation after all fields are loaded.
            UpdateNavBar(0, 0)
        End If
    End Sub
    Private Sub iNew_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iNew.ItemClick
        ClearAll()
    End Sub

    ''' <summary>
    ''' End stops the application at once.
    ''' </summary>
    Private Sub iExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iExit.ItemClick
        End
    End Sub
    Private Sub iPrint_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iPrint.ItemClick
        MeterFormPrintPreview()
    End Sub
    Private Sub iEditFluidProperties_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iEditFluidProperties.ItemClick
        chkCustomFluid.Checked = True
        UpdateNavBar(0, 0)
    End Sub
    ''' <summary>
    ''' Replaces every "," with "." or the reverse to match the given separator. For any other
    ''' separator no branch assigns the result, so the function returns Nothing.
    ''' </summary>
    Private Function FormatDecimalSeparator(ByVal StringToCheck As String, ByVal DecimalSeparator As String) As String

        ' This code is added to recognize the good decimal place
        'Change "," to "." or vice versa
        ' Correct the textbox to the current computer settings
        If DecimalSeparator = "." Then
            FormatDecimalSeparator = Replace(StringToCheck, ",", ".")
        ElseIf DecimalSeparator = "," Then
            FormatDecimalSeparator = Replace(StringToCheck, ".", ",")
        End If

    End Function

#End Region

#Region "Display MeterTree Navigation"

    ''' <summary>
    ''' Shows nav-bar hit-test details in the label controls, using "None" for each missing part.
    ''' </summary>
    Private Sub ShowHitInfo(ByVal hi As DevExpress.XtraNavBar.NavBarHitInfo, ByVal p As System.Drawing.Point)
        Dim notInfo As String = "None"

        ' When hi is Nothing, lbIndex is not updated and keeps its previous text.
        If hi Is Nothing Then
            lbLink.Text = notInfo
            lbGroup.Text = lbLink.Text
            lbHitTest.Text = lbGroup.Text
        Else
            lbHitTest.Text = hi.HitTest.ToString()
            If hi.Group IsNot Nothing Then
                lbGroup.Text = hi.Group.Caption
                lbIndex.Text = hi.Group.Collection.IndexOf(hi.Group)
            Else
                lbGroup.Text = notInfo
                lbIndex.Text = notInfo
            End If
            If hi.Link IsNot Nothing Then
                lbLink.Text = hi.Link.Caption
            Else
                lbLink.Text = notInfo
            End If
        End If

        ' Point.Empty (0, 0) clears the point label instead of showing coordinates.
        If Not (p.Equals(Point.Empty)) Then
            lbPoint.Text = "X = " + p.X.ToString() + "; " + "Y = " + p.Y.ToString()
        Else
            lbPoint.Text = ""
        End If
    End Sub

#End Region

End Class
