Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The meter form quick view with the Options tab's flow unit, and the print preview, driven
''' through frmMain under Xvfb: water 100 to 800 lb/h, the first suitable model, the graph viewed.
''' </summary>
<Collection("Program state")>
Public Class MeterFormTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Ctl(o As Object, name As String) As Object
        Return o.GetType().GetProperty(name, Flags).GetValue(o)
    End Function

    ''' <summary>One tick of the live recalculation.</summary>
    Private Shared Sub Tick(f As frmMain)
        GetType(Timer).GetMethod("OnTick", Flags).Invoke(Ctl(f, "Timer1"), New Object() {EventArgs.Empty})
    End Sub

    Private Shared Function Ready(Optional FlowUnit As String = "lb/h") As frmMain
        Results = New clsResults
        FormVariables = New clsFormVariables
        Dim f As New frmMain
        f.Show()
        Application.DoEvents()
        Ctl(f, "cboFluidMedium").SelectedItem = "Liquid"
        Ctl(f, "cboFluidType").SelectedItem = "Water"
        Ctl(f, "cboUnitsFlow").SelectedItem = FlowUnit
        Ctl(f, "txtFlowMin").Text = "100"
        Ctl(f, "txtFlowMax").Text = "800"
        Ctl(f, "txtPressureNorm").Text = "50"
        Ctl(f, "txtTemperatureNorm").Text = "70"
        Tick(f)
        Ctl(f, "btnNextFluid").PerformClick()
        Ctl(f, "btnNextMeterSelection").PerformClick()
        ' The live recalculation runs again after the graph (which leaves Results at its last curve point).
        Tick(f)
        Ctl(f, "txtProjectName").Text = "Plant 7"
        Return f
    End Function

    ''' <summary>The report's volume flow column for a fresh XtraReport1 filled by frmMain.FillReport.</summary>
    Private Shared Function VolumeColumn(f As frmMain) As Object
        Dim rpt = Activator.CreateInstance(GetType(frmMain).Assembly.GetType("Coriolis.XtraReport1"))
        GetType(frmMain).GetMethod("FillReport", Flags).Invoke(f, New Object() {rpt})
        Return New With {.Unit = Ctl(rpt, "tbResultsVolumeFlowUnits").Text, .First = CDbl(Trim(Ctl(rpt, "tbResultsVolumeFlow1").Text)),
                         .Project = Ctl(rpt, "tbProjectName").Text}
    End Function

    <Fact>
    Public Sub Quick_view_shows_filled_report_with_chart_and_chosen_volume_unit()
        Using f = Ready()
            Ctl(f, "navBarControl").Items(5).Links(0).PerformClick()
            Assert.Equal(5, Ctl(f, "xTabControl1").SelectedTabPageIndex)
            Dim pages As List(Of Image) = Ctl(f, "PrintControl1").PrintingSystem.Pages
            Assert.Single(pages)
            ' Inside the chart's frame (report x 55, y 442 plus the top margin 25, 1.5 pixels a unit): its Gainsboro back colour.
            Assert.Equal(Color.Gainsboro.ToArgb(), CType(pages(0), Bitmap).GetPixel(CInt((50 + 5) * 1.5), CInt((25 + 417) * 1.5)).ToArgb())

            ' 100 lb/h of water (62.36 lb/ft3) is 0.2 gal/min, the default for a mass unit; the Options tab's choice then rules.
            Dim conv As ComboBox = Ctl(f, "cboFlowUnitConversion")
            Assert.Equal("gal/min", conv.Text)
            Dim col = VolumeColumn(f)
            Assert.Equal("Plant 7", col.Project)
            Assert.Equal("gal/min", col.Unit)
            Assert.InRange(CDbl(col.First), 0.199, 0.201)
            conv.SelectedItem = "gal/h"
            col = VolumeColumn(f)
            Assert.Equal("gal/h", col.Unit)
            Assert.InRange(CDbl(col.First), 11.9, 12.1)
        End Using
    End Sub

    ''' <summary>
    ''' A new pressure-loss unit on the graph page redraws the curve in it: at the maximum flow the
    ''' curve reads the Maximum label, which the next tick of the live recalculation shows.
    ''' </summary>
    <Fact>
    Public Sub New_DP_unit_redraws_the_pressure_loss_curve_in_that_unit()
        Using f = Ready()
            Dim dp As ComboBox = Ctl(f, "cboUnitsDP")
            dp.SelectedItem = If(dp.Text = "psi", "kPa", "psi")
            Tick(f)
            Dim points As List(Of DevExpress.XtraCharts.SeriesPoint) = Ctl(f, "ChartControl1").Series(2).Points
            Dim atMax = points.OrderBy(Function(p) Math.Abs(p.NumericalArgument - 800)).First()
            Assert.InRange(atMax.Values(0) / CDbl(Ctl(f, "lblMaxDP").Text), 0.9, 1.1)
        End Using
    End Sub

    ''' <summary>A metric mass entry goes to the metric volume unit: 100 kg/h of water is 0.1 m3/h.</summary>
    <Fact>
    Public Sub Metric_mass_entry_converts_to_metric_volume()
        Using f = Ready("kg/h")
            Dim col = VolumeColumn(f)
            Assert.Equal("m³/h", col.Unit)
            Assert.InRange(CDbl(col.First), 0.0999, 0.1003)
        End Using
    End Sub

    <Fact>
    Public Sub Print_preview_opens_its_own_window_with_the_page()
        Using f = Ready()
            Dim before = Application.OpenForms.Count
            Ctl(f, "navBarControl").Items(6).Links(0).PerformClick()
            Dim preview = Application.OpenForms.Cast(Of Form).Last()
            Try
                Assert.Equal(before + 1, Application.OpenForms.Count)
                Dim pc = preview.Controls.OfType(Of DevExpress.XtraPrinting.Control.PrintControl).Single()
                Assert.Single(pc.PrintingSystem.Pages)
            Finally
                preview.Close()
            End Try
        End Using
    End Sub
End Class
