Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The main window's jobs driven through frmMain as the program joins it (run under Xvfb). A
''' message box or file dialog that a path opens is answered as the user does (ClickAnswering).
''' </summary>
<Collection("Program state")>
Public Class MainWindowTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Ctl(Of T)(f As frmMain, name As String) As T
        Return CType(GetType(frmMain).GetProperty(name, Flags).GetValue(f), T)
    End Function

    ''' <summary>Calls a non-public method, e.g. a control's OnKeyPress, as the control would.</summary>
    Private Shared Sub Raise(target As Object, method As String, ParamArray args() As Object)
        target.GetType().GetMethod(method, Flags, Nothing, args.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(target, args)
    End Sub

    ''' <summary>One tick of the live recalculation.</summary>
    Private Shared Sub Tick(f As frmMain)
        Raise(Ctl(Of Timer)(f, "Timer1"), "OnTick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Starts the window as the program does (fresh results, which the window's table is made
    ''' from once per start), runs the job, then closes it as the user would.
    ''' </summary>
    Private Shared Sub Run(job As Action(Of frmMain))
        Results = New clsResults
        FormVariables = New clsFormVariables
        Dim f As New frmMain
        f.Show()
        Application.DoEvents()
        Try
            job(f)
        Finally
            ' The live recalculation's timer belongs to the window's components, which closing leaves
            ' running; the program ends there, the next test does not, so the timer stops here.
            Ctl(Of Timer)(f, "Timer1").Stop()
            f.Close()
        End Try
    End Sub

    ''' <summary>Fills the fluid page for water and runs one tick of the live recalculation.</summary>
    Private Shared Sub EnterWater(f As frmMain)
        Ctl(Of ComboBox)(f, "cboFluidMedium").SelectedItem = "Liquid"
        Ctl(Of ComboBox)(f, "cboFluidType").SelectedItem = "Water"
        Ctl(Of Control)(f, "txtFlowMin").Text = "100"
        Ctl(Of Control)(f, "txtFlowMax").Text = "2000"
        Ctl(Of Control)(f, "txtPressureNorm").Text = "50"
        Ctl(Of Control)(f, "txtTemperatureNorm").Text = "70"
        Tick(f)
    End Sub

    <Fact>
    Public Sub Start_loads_units_version_and_first_page()
        Run(Sub(f)
            Assert.Matches("   v[0-9.]+\." & DB.VersionMajor & "\." & DB.VersionMinor & "$", f.Text)
            Assert.NotEmpty(Ctl(Of ComboBox)(f, "cboUnitsFlow").Items)
            Assert.Equal(0, Ctl(Of DevExpress.XtraTab.XtraTabControl)(f, "xTabControl1").SelectedTabPageIndex)
            Dim update = Ctl(Of Kjs.AppLife.Update.Controller.StatusStripUpdateDisplay)(f, "StatusStripUpdateDisplay1")
            Assert.Contains(Ctl(Of Kjs.AppLife.Update.Controller.UpdateController)(f, "UpdateController1").Version.ToString(), update.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Liquid_page_computes_properties_then_grid_and_graph_follow()
        Run(Sub(f)
            EnterWater(f)
            Assert.InRange(CDbl(Ctl(Of Control)(f, "txtDensityNorm").Text), 62, 62.5)
            Assert.True(Ctl(Of Button)(f, "btnNextFluid").Enabled)

            Ctl(Of Button)(f, "btnNextFluid").PerformClick()
            Dim view = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            Assert.Equal(1, Ctl(Of DevExpress.XtraTab.XtraTabControl)(f, "xTabControl1").SelectedTabPageIndex)
            Assert.Equal(DB.CoriolisProperties.Length, view.DataRowCount)

            ' Space moves to the next model; a click picks the focused one.
            view.FocusedRowHandle = 0
            Dim grid = Ctl(Of DevExpress.XtraGrid.GridControl)(f, "GridControl1")
            Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Space))
            Assert.Equal(1, view.FocusedRowHandle)
            Raise(grid, "OnClick", EventArgs.Empty)
            Assert.Equal(DB.CoriolisProperties(1).ModelNo, Results.MeterModel)

            Ctl(Of Button)(f, "btnNextMeterSelection").PerformClick()
            Dim chart = Ctl(Of DevExpress.XtraCharts.ChartControl)(f, "ChartControl1")
            Assert.Equal(2, Ctl(Of DevExpress.XtraTab.XtraTabControl)(f, "xTabControl1").SelectedTabPageIndex)
            Assert.NotEmpty(chart.Series(0).Points)
            chart.Refresh()
            Raise(chart, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, chart.Width \ 2, chart.Height \ 2, 0))
            Assert.True(IsNumeric(Ctl(Of Control)(f, "lblCursorFlow").Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub Gas_page_computes_Z_by_the_chosen_method_with_base_conditions_editable()
        Run(Sub(f)
            Ctl(Of ComboBox)(f, "cboFluidMedium").SelectedItem = "Liquid"
            Tick(f)
            Ctl(Of ComboBox)(f, "cboFluidMedium").SelectedItem = "Gas"
            Ctl(Of ComboBox)(f, "cboFluidType").SelectedItem = "Methane"
            Ctl(Of ComboBox)(f, "cboUnitsFlow").SelectedItem = "lb/h"
            For Each box In {"txtFlowMin=100", "txtFlowMax=1000", "txtPressureNorm=2000", "txtTemperatureNorm=60"}
                Ctl(Of Control)(f, box.Split("="c)(0)).Text = box.Split("="c)(1)
            Next
            Tick(f)
            ' A mass unit has no Standard/Normal choice; the gas's base conditions still drop down.
            Assert.True(Ctl(Of Control)(f, "btnEditBase").Visible)

            ' Methane at Tr 1.52, Pr 3.0 (generalized chart: Z about 0.83): Peng-Robinson 0.778 by default.
            Dim z = Ctl(Of Control)(f, "txtZnorm")
            Dim pr = CDbl(z.Text)
            Ctl(Of CheckBox)(f, "chkUseDefaultZmethod").Checked = False
            Dim method = Ctl(Of ComboBox)(f, "cboZmethod")
            method.SelectedItem = "Soave_Redlich_Kwong"
            Tick(f)
            Dim srk = CDbl(z.Text)
            Assert.True(srk > pr + 0.02, srk & " against " & pr)
            For Each other In {"Patel_Teja", "Esmaeilzadeh_Roshanfekr"}
                method.SelectedItem = other
                Tick(f)
                Assert.InRange(CDbl(z.Text), srk - 0.02, srk + 0.01)
            Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Runs a click whose handler shows a modal window (message box or file dialog); a timer started
    ''' before the click ticks while the window is open and answers it, as the user does.
    ''' </summary>
    Private Shared Sub ClickAnswering(click As Action, answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(d) d.Modal)
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   answer(dialog)
                               End Sub
        timer.Start()
        click()
        timer.Dispose()
    End Sub

    ''' <summary>Runs a click whose handler shows a message box and answers it with OK.</summary>
    Private Shared Sub ClickAnsweringMessageBox(click As Action)
        ClickAnswering(click, Sub(box) box.Controls.OfType(Of Button).First().PerformClick())
    End Sub

    <Fact>
    Public Sub Skipped_steps_send_the_user_to_a_filled_grid_then_a_drawn_graph()
        Run(Sub(f)
            EnterWater(f)
            Dim nav = Ctl(Of DevExpress.XtraNavBar.NavBarControl)(f, "navBarControl")
            ClickAnsweringMessageBox(Sub() nav.Items(2).Links(0).PerformClick())
            Assert.Equal(1, Ctl(Of DevExpress.XtraTab.XtraTabControl)(f, "xTabControl1").SelectedTabPageIndex)
            Assert.Equal(DB.CoriolisProperties.Length, Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1").DataRowCount)
            ClickAnsweringMessageBox(Sub() nav.Items(5).Links(0).PerformClick())
            Assert.Equal(2, Ctl(Of DevExpress.XtraTab.XtraTabControl)(f, "xTabControl1").SelectedTabPageIndex)
            Assert.NotEmpty(Ctl(Of DevExpress.XtraCharts.ChartControl)(f, "ChartControl1").Series(0).Points)
            End Sub)
    End Sub

    <Fact>
    Public Sub Numeric_boxes_take_digits_one_separator_and_escape_restores()
        Run(Sub(f)
            Dim box = Ctl(Of DevExpress.XtraEditors.TextEdit)(f, "txtFlowMin")
            Dim sep = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
            Raise(box, "OnEnter", EventArgs.Empty)
            box.Text = "1" & sep & "5"
            For Each ch In New Char() {"x"c, sep, "7"c}
                Dim e As New KeyPressEventArgs(ch)
                Raise(box, "OnKeyPress", e)
                Assert.Equal(ch <> "7"c, e.Handled)
            Next
            Raise(box, "OnKeyPress", New KeyPressEventArgs(ChrW(27)))
            Assert.Equal("", box.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Nav_links_pages_and_group_captions()
        Run(Sub(f)
            Dim nav = Ctl(Of DevExpress.XtraNavBar.NavBarControl)(f, "navBarControl")
            Dim tabs = Ctl(Of DevExpress.XtraTab.XtraTabControl)(f, "xTabControl1")
            ' A click on the second page's header, as the mouse delivers it once the headers are drawn.
            tabs.Refresh()
            Raise(tabs, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, TextRenderer.MeasureText(tabs.TabPages(0).Text, tabs.Font).Width + 30, 10, 0))
            Raise(tabs, "OnClick", EventArgs.Empty)
            Assert.Equal(1, tabs.SelectedTabPageIndex)
            Assert.True(tabs.TabPages(1).Visible)
            nav.Items(3).Links(0).PerformClick()
            Assert.Equal(3, tabs.SelectedTabPageIndex)
            Assert.True(tabs.TabPages(4).PageVisible)
            Assert.False(tabs.TabPages(0).PageVisible)
            Ctl(Of Button)(f, "btnNextGeneral").PerformClick()
            Assert.Equal(4, tabs.SelectedTabPageIndex)
            Ctl(Of Button)(f, "btnBackCustomer").PerformClick()
            Assert.Equal(3, tabs.SelectedTabPageIndex)

            ' A click on a group caption (found by the mouse-move hit test) collapses the group.
            Raise(nav, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 10, 5, 0))
            Raise(nav, "OnClick", EventArgs.Empty)
            Assert.False(nav.Groups(0).Expanded)

            Ctl(Of Button)(f, "btnFillDate").PerformClick()
            Assert.Equal(Today.ToShortDateString, Ctl(Of TextBox)(f, "txtDate").Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Alt_D_toggles_calculation_results_page()
        Run(Sub(f)
            Dim tabs = Ctl(Of DevExpress.XtraTab.XtraTabControl)(f, "xTabControl1")
            Raise(f, "OnKeyDown", New KeyEventArgs(Keys.D Or Keys.Alt))
            Assert.True(tabs.TabPages(7).PageVisible)
            Assert.Equal(7, tabs.SelectedTabPageIndex)
            Raise(f, "OnKeyDown", New KeyEventArgs(Keys.D Or Keys.Alt))
            Assert.False(tabs.TabPages(7).PageVisible)
            End Sub)
    End Sub

    <Fact>
    Public Sub New_calculation_and_custom_fluid_menu_items()
        Run(Sub(f)
            EnterWater(f)
            Ctl(Of DevExpress.XtraBars.BarButtonItem)(f, "BarButtonItem1").PerformClick()
            Assert.Equal("", Ctl(Of Control)(f, "txtFlowMin").Text)
            Assert.Equal(-1, Ctl(Of ComboBox)(f, "cboFluidType").SelectedIndex)

            ' Edit fluid properties makes a custom fluid: density is entered, SG is filled in.
            Ctl(Of DevExpress.XtraBars.BarButtonItem)(f, "iEditFluidProperties").PerformClick()
            Tick(f)
            Assert.True(Ctl(Of RadioButton)(f, "rdoDensity").Checked)
            Assert.False(Ctl(Of DevExpress.XtraEditors.TextEdit)(f, "txtDensityNorm").Properties.ReadOnly)
            Assert.True(Ctl(Of DevExpress.XtraEditors.TextEdit)(f, "txtSpgNorm").Properties.ReadOnly)

            ' A new calculation after a custom fluid lets the user pick another medium.
            Ctl(Of DevExpress.XtraBars.BarButtonItem)(f, "BarButtonItem1").PerformClick()
            Assert.True(Ctl(Of ComboBox)(f, "cboFluidMedium").Enabled)
            End Sub)
    End Sub

    ''' <summary>Clicks a menu item whose handler shows a file dialog and answers it with the path, as the user types it.</summary>
    Private Shared Sub ClickAnsweringFileDialog(item As DevExpress.XtraBars.BarButtonItem, path As String)
        Dim inside As Func(Of Control, IEnumerable(Of Control)) = Nothing
        inside = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(k) inside(k).Concat({k}))
        ClickAnswering(AddressOf item.PerformClick,
                       Sub(dialog)
                           inside(dialog).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                           inside(dialog).OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                       End Sub)
    End Sub

    <Fact>
    Public Sub Save_as_and_open_restore_a_custom_liquid()
        Dim path = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName() & ".bmi")
        Run(Sub(f)
            Ctl(Of ComboBox)(f, "cboFluidMedium").SelectedItem = "Liquid"
            Ctl(Of ComboBox)(f, "cboFluidType").SelectedItem = "Other"
            Ctl(Of RadioButton)(f, "rdoSG").Checked = True
            For Each box In {"txtSpgNorm=0.9", "txtViscosityNorm=2", "txtZnorm=0.3", "txtFlowMin=500", "txtFlowMax=3000", "txtPressureNorm=3", "txtTemperatureNorm=25", "txtProjectName=Plant 7, Unit 2.5"}
                Ctl(Of Control)(f, box.Split("="c)(0)).Text = box.Split("="c)(1)
            Next
            Ctl(Of ComboBox)(f, "cboUnitsPressure").SelectedItem = "bar"
            Ctl(Of ComboBox)(f, "cboVaporPressure").SelectedItem = "psi"
            Tick(f)
            ClickAnsweringFileDialog(Ctl(Of DevExpress.XtraBars.BarButtonItem)(f, "iSaveAs"), path)
            ' File > New leaves the property boxes and units; the user changes them before opening.
            Ctl(Of DevExpress.XtraBars.BarButtonItem)(f, "iNew").PerformClick()
            Ctl(Of Control)(f, "txtZnorm").Text = ""
            Ctl(Of Control)(f, "txtSpgNorm").Text = ""
            Ctl(Of ComboBox)(f, "cboVaporPressure").SelectedItem = "kPa"

            ClickAnsweringFileDialog(Ctl(Of DevExpress.XtraBars.BarButtonItem)(f, "iOpen"), path)
            Assert.Equal("0.3", Ctl(Of Control)(f, "txtZnorm").Text)
            Assert.Equal("psi", Ctl(Of ComboBox)(f, "cboVaporPressure").Text)
            Assert.Equal("bar", Ctl(Of ComboBox)(f, "cboUnitsPressure").Text)
            Assert.Equal("0.9", Ctl(Of Control)(f, "txtSpgNorm").Text)
            Assert.Equal("Plant 7, Unit 2.5", Ctl(Of Control)(f, "txtProjectName").Text)
            ' A custom liquid entered by density comes back by density.
            Ctl(Of RadioButton)(f, "rdoDensity").Checked = True
            Ctl(Of Control)(f, "txtDensityNorm").Text = "66.5"
            ClickAnsweringFileDialog(Ctl(Of DevExpress.XtraBars.BarButtonItem)(f, "iSaveAs"), path & ".bmi")
            Ctl(Of DevExpress.XtraBars.BarButtonItem)(f, "iNew").PerformClick()
            Ctl(Of Control)(f, "txtDensityNorm").Text = ""
            ClickAnsweringFileDialog(Ctl(Of DevExpress.XtraBars.BarButtonItem)(f, "iOpen"), path & ".bmi")
            Assert.Equal("66.5", Ctl(Of Control)(f, "txtDensityNorm").Text)
            End Sub)
        System.IO.File.Delete(path)
        System.IO.File.Delete(path & ".bmi")
    End Sub

    <Fact>
    Public Sub Closing_saves_unit_choices_for_the_next_start()
        Dim other As Integer
        Run(Sub(f)
                Dim dp = Ctl(Of ComboBox)(f, "cboUnitsDP")
                other = If(dp.SelectedIndex = 1, 2, 1)
                dp.SelectedIndex = other
            End Sub)
        Run(Sub(f) Assert.Equal(other, Ctl(Of ComboBox)(f, "cboUnitsDP").SelectedIndex))
    End Sub
End Class
