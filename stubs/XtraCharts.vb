' Stands in for DevExpress.XtraCharts, the chart control of the DevExpress control suite, which no
' registry serves. Written from the callers in src/ (frmMain*, XtraReport1*): series bound to a data
' source through ArgumentDataMember / ValueDataMembers and data filters, points read back, an XY
' diagram with a primary and secondary Y axes, constant lines, strips, titles, ranges and a legend,
' mouse points mapped to axis values, and a plain GDI+ painting of all of it.
' Building a chart the plain way:
'   Dim s As New Series("Name", ViewType.Line) : s.ArgumentDataMember = "FlowRate"
'   s.ValueDataMembers.AddRange(New String() {"Y_Value"})
'   s.DataFilters.Add(New DataFilter("ID", "System.Int32", DataFilterCondition.Equal, 1))
'   CType(s.View, LineSeriesView).AxisY = diagram.SecondaryAxesY(0) : chart.Series.Add(s)
'   diagram.AxisX.ConstantLines.Add(New ConstantLine("Cursor", 0)), diagram.AxisX.Strips.Add(New Strip("Range", 0, 1)),
'   diagram.SecondaryAxesY.Add(New SecondaryAxisY("DP")), chart.Diagram = diagram, chart.DataSource = list.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Globalization

Namespace DevExpress.XtraCharts

    Public Enum ViewType
        Line
        Area
    End Enum

    Public Enum ScaleType
        Auto
        Qualitative
        Numerical
    End Enum

    Public Enum DataFilterCondition
        Equal
        NotEqual
    End Enum

    Public Enum FillMode
        Empty
        Solid
    End Enum

    ''' <summary>Keeps a data-source row in a series when its column ColumnName meets Condition with Value.</summary>
    Public Class DataFilter
        Public Property ColumnName As String
        Public Property DataType As String
        Public Property Condition As DataFilterCondition
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(columnName As String, dataType As String, condition As DataFilterCondition, value As Object)
            Me.ColumnName = columnName : Me.DataType = dataType : Me.Condition = condition : Me.Value = value
        End Sub

        Friend Function Matches(row As Object) As Boolean
            Dim v As Object = Chart.ReadMember(row, ColumnName)
            Dim same As Boolean = v IsNot Nothing AndAlso Value IsNot Nothing AndAlso
                Convert.ToString(v, CultureInfo.InvariantCulture) = Convert.ToString(Convert.ChangeType(Value, v.GetType(), CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
            Return If(Condition = DataFilterCondition.Equal, same, Not same)
        End Function
    End Class

    Public Class DataFilterCollection
        Inherits List(Of DataFilter)
        Public Sub ClearAndAddRange(filters As DataFilter())
            Clear() : AddRange(filters)
        End Sub
    End Class

    Public Class ValueDataMemberCollection
        Inherits List(Of String)
    End Class

    ''' <summary>One point: its argument (text and number) and its values.</summary>
    Public Class SeriesPoint
        Public Property Argument As String
        Public Property NumericalArgument As Double
        Public Property Values As Double()

        Public Sub New(argument As Double, ParamArray values As Double())
            NumericalArgument = argument
            Me.Argument = argument.ToString()
            Me.Values = values
        End Sub
    End Class

    Public Class SeriesPointCollection
        Inherits List(Of SeriesPoint)
    End Class

    Public Class LineStyle
        Public Property Thickness As Integer = 2
        Public Property DashStyle As DashStyle = DashStyle.Solid
    End Class

    ''' <summary>How a series is drawn: its colour and, for XY views, the Y axis it is scaled on.</summary>
    Public MustInherit Class SeriesViewBase
        Implements ISupportInitialize
        Public Property Color As Color = Color.Empty
        ''' <summary>Nothing or the diagram's AxisY for the primary axis, else one of SecondaryAxesY.</summary>
        Public Property AxisY As Axis
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Friend Function Copy() As SeriesViewBase
            Return DirectCast(MemberwiseClone(), SeriesViewBase)
        End Function
    End Class

    Public Class LineSeriesView
        Inherits SeriesViewBase
        Public Property LineStyle As New LineStyle
    End Class

    Public Class AreaSeriesView
        Inherits SeriesViewBase
        ''' <summary>0 (opaque) to 255 (invisible).</summary>
        Public Property Transparency As Byte = 135
    End Class

    ''' <summary>A series: its points come from the chart's DataSource rows that pass DataFilters.</summary>
    Public Class Series
        Implements ISupportInitialize
        Private m_Visible As Boolean = True
        Public Property Name As String = ""
        Public Property View As SeriesViewBase = New LineSeriesView
        Public Property ArgumentDataMember As String = ""
        Public Property ArgumentScaleType As ScaleType = ScaleType.Numerical
        Public ReadOnly Property ValueDataMembers As New ValueDataMemberCollection
        Public ReadOnly Property DataFilters As New DataFilterCollection
        Public Property Points As New SeriesPointCollection
        Public Property ShowInLegend As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(name As String, viewType As ViewType)
            Me.Name = name
            If viewType = ViewType.Area Then View = New AreaSeriesView
        End Sub

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value : Chart.Touch()
            End Set
        End Property

        ''' <summary>Reads the points from the rows of dataSource (any list); without members or a source the points stay.</summary>
        Friend Sub Bind(dataSource As Object)
            Dim rows = TryCast(dataSource, IEnumerable)
            If rows Is Nothing OrElse ArgumentDataMember = "" OrElse ValueDataMembers.Count = 0 Then Return
            Points.Clear()
            For Each row In rows
                If DataFilters.All(Function(f) f.Matches(row)) Then
                    Dim p As New SeriesPoint(Convert.ToDouble(Chart.ReadMember(row, ArgumentDataMember)),
                        ValueDataMembers.Select(Function(m) Convert.ToDouble(Chart.ReadMember(row, m))).ToArray())
                    p.Argument = Convert.ToString(Chart.ReadMember(row, ArgumentDataMember))
                    Points.Add(p)
                End If
            Next
        End Sub

        Friend Function Copy() As Series
            Dim s = DirectCast(MemberwiseClone(), Series)
            s.View = View.Copy()
            s.Points = New SeriesPointCollection
            s.Points.AddRange(Points)
            Return s
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits List(Of Series)
        ''' <summary>The series named name, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                Return Find(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    Public Class Title
        Private m_Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Text As String
            Get
                Return m_Text
            End Get
            Set(value As String)
                m_Text = value : Chart.Touch()
            End Set
        End Property
    End Class

    ''' <summary>A line across the diagram at AxisValue of its axis.</summary>
    Public Class ConstantLine
        Private m_Visible As Boolean = True
        Private m_AxisValue As Object = 0.0
        Public Property Name As String = ""
        Public Property Color As Color = Color.DarkRed
        Public Property Title As New Title

        Public Sub New()
        End Sub

        Public Sub New(name As String, axisValue As Object)
            Me.Name = name : m_AxisValue = axisValue
        End Sub

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value : Chart.Touch()
            End Set
        End Property

        Public Property AxisValue As Object
            Get
                Return m_AxisValue
            End Get
            Set(value As Object)
                m_AxisValue = value : Chart.Touch()
            End Set
        End Property

        Friend Function Copy() As ConstantLine
            Dim c = DirectCast(MemberwiseClone(), ConstantLine)
            c.Title = New Title With {.Text = Title.Text, .Visible = Title.Visible}
            Return c
        End Function
    End Class

    Public Class StripLimit
        Private m_AxisValue As Object = 0.0
        Public Property AxisValue As Object
            Get
                Return m_AxisValue
            End Get
            Set(value As Object)
                m_AxisValue = value : Chart.Touch()
            End Set
        End Property
    End Class

    ''' <summary>A shaded band of the diagram between MinLimit and MaxLimit of its axis.</summary>
    Public Class Strip
        Private m_Visible As Boolean = True
        Public Property Name As String = ""
        Public Property Color As Color = Color.FromArgb(60, Color.LimeGreen)
        Public Property MinLimit As New StripLimit
        Public Property MaxLimit As New StripLimit

        Public Sub New()
        End Sub

        Public Sub New(name As String, minValue As Object, maxValue As Object)
            Me.Name = name : MinLimit.AxisValue = minValue : MaxLimit.AxisValue = maxValue
        End Sub

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value : Chart.Touch()
            End Set
        End Property

        Friend Function Copy() As Strip
            Dim s = DirectCast(MemberwiseClone(), Strip)
            s.MinLimit = New StripLimit With {.AxisValue = MinLimit.AxisValue}
            s.MaxLimit = New StripLimit With {.AxisValue = MaxLimit.AxisValue}
            Return s
        End Function
    End Class

    ''' <summary>An axis range: automatic from the data, or MinValue to MaxValue.</summary>
    Public Class AxisRange
        Public Property Auto As Boolean = True
        Public Property MinValue As Object
        Public Property MaxValue As Object
        Public Property SideMarginsEnabled As Boolean = True
        Public Property AutoSideMargins As Boolean = True
        Public Sub SetMinMaxValues(minValue As Object, maxValue As Object)
            Me.MinValue = minValue : Me.MaxValue = maxValue : Auto = False : Chart.Touch()
        End Sub
        Friend Function Copy() As AxisRange
            Return DirectCast(MemberwiseClone(), AxisRange)
        End Function
    End Class

    Public Class Axis
        Private m_Visible As Boolean = True
        Public Property Name As String = ""
        Public Property Title As New Title
        Public Property Range As New AxisRange
        ''' <summary>
        ''' This is never read when painting, because only Range sets the drawn span. In DevExpress,
        ''' WholeRange bounds the values the axis covers when it is scrolled or zoomed.
        ''' </summary>
        Public Property WholeRange As New AxisRange
        Public Property ConstantLines As New List(Of ConstantLine)
        Public Property Strips As New List(Of Strip)
        ''' <summary>
        ''' This is only kept: the stub has a single pane and nothing reads it, whereas DevExpress
        ''' uses it to choose the panes the axis shows in.
        ''' </summary>
        Public Property VisibleInPanesSerializable As String = ""
        ''' <summary>
        ''' This is not used when painting, since every axis line and its labels are drawn black. In
        ''' DevExpress this property colours the axis.
        ''' </summary>
        Public Property Color As Color = Color.Black

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value : Chart.Touch()
            End Set
        End Property

        Friend Function Copy() As Axis
            Dim a = DirectCast(MemberwiseClone(), Axis)
            a.Title = New Title With {.Text = Title.Text, .Visible = Title.Visible}
            a.Range = Range.Copy()
            a.ConstantLines = ConstantLines.Select(Function(c) c.Copy()).ToList()
            a.Strips = Strips.Select(Function(s) s.Copy()).ToList()
            Return a
        End Function
    End Class

    Public Class AxisX
        Inherits Axis
    End Class

    Public Class AxisY
        Inherits Axis
    End Class

    Public Class SecondaryAxisY
        Inherits Axis
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class XYDiagramPane
        ''' <summary>
        ''' None of these four settings is read, so this chart never scrolls or zooms. In
        ''' DevExpress, True lets the user scroll or zoom that axis with the mouse.
        ''' </summary>
        Public Property EnableAxisXScrolling As DevExpress.Utils.DefaultBoolean
        Public Property EnableAxisXZooming As DevExpress.Utils.DefaultBoolean
        Public Property EnableAxisYScrolling As DevExpress.Utils.DefaultBoolean
        Public Property EnableAxisYZooming As DevExpress.Utils.DefaultBoolean
    End Class

    Public Class DiagramCoordinates
        Public Property IsEmpty As Boolean = True
        Public Property NumericalArgument As Double
        Public Property NumericalValue As Double
    End Class

    Public MustInherit Class Diagram
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The XY diagram; remembers where it was last painted so PointToDiagram can map a point.</summary>
    Public Class XYDiagram
        Inherits Diagram
        Public Property AxisX As Axis = New AxisX
        Public Property AxisY As Axis = New AxisY
        Public Property SecondaryAxesY As New List(Of SecondaryAxisY)
        Public Property DefaultPane As New XYDiagramPane
        Friend m_Plot As Rectangle
        Friend m_XMin, m_XMax, m_YMin, m_YMax As Double

        ''' <summary>The axis values under point p (client coordinates), empty outside the plot area.</summary>
        Public Function PointToDiagram(p As Point) As DiagramCoordinates
            Dim c As New DiagramCoordinates
            If m_Plot.Width > 0 AndAlso m_Plot.Height > 0 AndAlso m_Plot.Contains(p) Then
                c.IsEmpty = False
                c.NumericalArgument = m_XMin + (p.X - m_Plot.Left) / m_Plot.Width * (m_XMax - m_XMin)
                c.NumericalValue = m_YMax - (p.Y - m_Plot.Top) / m_Plot.Height * (m_YMax - m_YMin)
            End If
            Return c
        End Function

        Friend Function Copy() As XYDiagram
            Dim d = DirectCast(MemberwiseClone(), XYDiagram)
            d.AxisX = AxisX.Copy() : d.AxisY = AxisY.Copy()
            d.SecondaryAxesY = SecondaryAxesY.Select(Function(a) DirectCast(a.Copy(), SecondaryAxisY)).ToList()
            Return d
        End Function
    End Class

    Public Class Legend
        Private m_Visible As Boolean = True
        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value : Chart.Touch()
            End Set
        End Property
    End Class

    Public Class RectangleFillStyle
        Public Property FillMode As FillMode = FillMode.Solid
    End Class

    ''' <summary>The chart itself, shared by ChartControl and the report's XRChart: data, diagram and painting.</summary>
    Public Class Chart
        ''' <summary>
        ''' There is one count for every chart in the process. A change to any chart raises it, so
        ''' each shown ChartControl repaints, not only the changed one; a DevExpress chart repaints
        ''' only itself.
        ''' </summary>
        Private Shared s_Changes As Integer
        Private m_DataSource As Object
        Public Property Series As New SeriesCollection
        ''' <summary>
        ''' This is only kept and no series is ever made from it, whereas DevExpress builds series
        ''' from the template when a series data member is set.
        ''' </summary>
        Public Property SeriesTemplate As New Series
        Public Property Diagram As Diagram = New XYDiagram
        Public Property Legend As New Legend
        Public Property FillStyle As New RectangleFillStyle
        Public Property BackColor As Color = Color.White

        ''' <summary>A count of changes to any chart, so a shown chart knows to repaint.</summary>
        Friend Shared ReadOnly Property Changes As Integer
            Get
                Return s_Changes
            End Get
        End Property

        Friend Shared Sub Touch()
            s_Changes += 1
        End Sub

        Friend Shared Function ReadMember(row As Object, member As String) As Object
            Dim prop = TypeDescriptor.GetProperties(row)(member)
            If prop Is Nothing Then Throw New ArgumentException("No member '" & member & "' in " & row.GetType().Name)
            Return prop.GetValue(row)
        End Function

        Public Property DataSource As Object
            Get
                Return m_DataSource
            End Get
            Set(value As Object)
                m_DataSource = value : RefreshData()
            End Set
        End Property

        ''' <summary>Reads every series' points again from the data source.</summary>
        Public Sub RefreshData()
            For Each s In Series
                s.Bind(m_DataSource)
            Next
            Touch()
        End Sub

        ''' <summary>Takes the points from the data source now, so they are the ones a copy gets.</summary>
        Public Sub DataSnapshot()
            RefreshData()
        End Sub

        ''' <summary>Makes this chart a copy of source: series with their points, diagram, legend.</summary>
        Public Sub Assign(source As Chart)
            Dim sd = TryCast(source.Diagram, XYDiagram)
            Diagram = If(sd Is Nothing, source.Diagram, sd.Copy())
            Series = New SeriesCollection
            For Each s In source.Series
                Dim c = s.Copy()
                If sd IsNot Nothing AndAlso s.View.AxisY IsNot Nothing Then
                    Dim i = sd.SecondaryAxesY.IndexOf(TryCast(s.View.AxisY, SecondaryAxisY))
                    c.View.AxisY = If(i >= 0, DirectCast(Diagram, XYDiagram).SecondaryAxesY(i), DirectCast(Diagram, XYDiagram).AxisY)
                End If
                Series.Add(c)
            Next
            Legend = New Legend With {.Visible = source.Legend.Visible}
            Touch()
        End Sub

        ''' <summary>
        ''' Series without their own colour take one from this fixed list of eight, by their place
        ''' in Series. DevExpress takes default series colours from the chart's palette.
        ''' </summary>
        Private Shared ReadOnly Palette As Color() = {Color.RoyalBlue, Color.OrangeRed, Color.SeaGreen, Color.Goldenrod,
            Color.MediumPurple, Color.Teal, Color.Crimson, Color.SaddleBrown}

        Private Function SeriesColor(s As Series) As Color
            If Not s.View.Color.IsEmpty Then Return s.View.Color
            Return Palette(Math.Max(0, Series.IndexOf(s)) Mod Palette.Length)
        End Function

        Private Shared Function ToDouble(v As Object) As Double
            If v Is Nothing Then Return Double.NaN
            Try
                Return If(TypeOf v Is String, Double.Parse(CStr(v), CultureInfo.InvariantCulture), Convert.ToDouble(v))
            Catch ex As FormatException
                Return Double.NaN
            End Try
        End Function

        Private Shared Function Finite(v As Double) As Boolean
            Return Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)
        End Function

        ''' <summary>The range of the axis: its set range, else the span of the visible series' values on it.</summary>
        Private Sub AxisSpan(axis As Axis, values As IEnumerable(Of Double), ByRef lo As Double, ByRef hi As Double)
            If Not axis.Range.Auto AndAlso Finite(ToDouble(axis.Range.MinValue)) AndAlso Finite(ToDouble(axis.Range.MaxValue)) Then
                lo = ToDouble(axis.Range.MinValue) : hi = ToDouble(axis.Range.MaxValue) : Return
            End If
            Dim v = values.Where(AddressOf Finite).ToList()
            If v.Count = 0 Then lo = 0 : hi = 1 : Return
            lo = v.Min() : hi = v.Max()
            If hi = lo Then lo -= 1 : hi += 1
            If axis.Range.SideMarginsEnabled Then
                Dim m = (hi - lo) * 0.05 : lo -= m : hi += m
            End If
        End Sub

        Private Shared Function TickStep(lo As Double, hi As Double) As Double
            Dim raw = (hi - lo) / 6
            Dim mag = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            For Each f In {1.0, 2.0, 5.0, 10.0}
                If raw <= f * mag Then Return f * mag
            Next
            Return 10 * mag
        End Function

        Private Shared Function Label(t As Double, stp As Double) As String
            t = Math.Round(t / stp) * stp
            Return If(Math.Abs(t) >= 1 OrElse t = 0, t.ToString("#,0.##"), t.ToString("0.####"))
        End Function

        Private Function OnAxis(s As Series, d As XYDiagram, axis As Axis) As Boolean
            Dim a = If(s.View.AxisY, d.AxisY)
            Return a Is axis
        End Function

        ''' <summary>Paints the chart into bounds: strips, series, constant lines, axes with titles, legend.</summary>
        Public Sub Paint(g As Graphics, bounds As Rectangle)
            Using back As New SolidBrush(If(FillStyle.FillMode = FillMode.Empty, Color.White, BackColor))
                g.FillRectangle(back, bounds)
            End Using
            Dim d = TryCast(Diagram, XYDiagram)
            If d Is Nothing Then Return
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim font As New Font("Arial", 8.0!)
            Dim shown = Series.Where(Function(s) s.Visible).ToList()
            Dim yAxes As New List(Of Axis) From {d.AxisY}
            yAxes.AddRange(d.SecondaryAxesY.Where(Function(a) a.Visible))
            Dim plot As New Rectangle(bounds.Left + 60, bounds.Top + 15, bounds.Width - 60 - 15 - 75 * (yAxes.Count - 1), bounds.Height - 15 - 50)
            If plot.Width < 20 OrElse plot.Height < 20 Then Return
            Dim xlo, xhi As Double
            AxisSpan(d.AxisX, shown.SelectMany(Function(s) s.Points.Select(Function(p) p.NumericalArgument)), xlo, xhi)
            d.m_Plot = plot : d.m_XMin = xlo : d.m_XMax = xhi
            Dim X = Function(v As Double) CSng(plot.Left + (v - xlo) / (xhi - xlo) * plot.Width)
            g.FillRectangle(Brushes.White, plot)
            For Each st In d.AxisX.Strips.Where(Function(s) s.Visible)
                Dim a = ToDouble(st.MinLimit.AxisValue), b = ToDouble(st.MaxLimit.AxisValue)
                If Finite(a) AndAlso Finite(b) Then
                    Dim l = Math.Max(plot.Left, Math.Min(X(a), X(b))), r = Math.Min(plot.Right, Math.Max(X(a), X(b)))
                    Using br As New SolidBrush(st.Color)
                        If r > l Then g.FillRectangle(br, l, plot.Top, r - l, plot.Height)
                    End Using
                End If
            Next
            ' X axis ticks and grid
            Dim stp = TickStep(xlo, xhi)
            For t = Math.Ceiling(xlo / stp) * stp To xhi Step stp
                g.DrawLine(Pens.Gainsboro, X(t), plot.Top, X(t), plot.Bottom)
                Dim txt = Label(t, stp)
                g.DrawString(txt, font, Brushes.Black, X(t) - g.MeasureString(txt, font).Width / 2, plot.Bottom + 3)
            Next
            If d.AxisX.Title.Visible AndAlso d.AxisX.Title.Text <> "" Then
                Dim sz = g.MeasureString(d.AxisX.Title.Text, font)
                g.DrawString(d.AxisX.Title.Text, font, Brushes.Black, plot.Left + (plot.Width - sz.Width) / 2, plot.Bottom + 22)
            End If
            g.SetClip(plot)
            Dim ys As New Dictionary(Of Axis, Func(Of Double, Single))
            Dim spans As New Dictionary(Of Axis, Double())
            For Each ax In yAxes
                Dim ylo, yhi As Double, axis = ax
                AxisSpan(ax, shown.Where(Function(s) OnAxis(s, d, axis)).SelectMany(Function(s) s.Points.SelectMany(Function(p) p.Values)), ylo, yhi)
                spans(ax) = {ylo, yhi}
                ys(ax) = Function(v As Double) CSng(plot.Bottom - (v - ylo) / (yhi - ylo) * plot.Height)
                If ax Is d.AxisY Then d.m_YMin = ylo : d.m_YMax = yhi
            Next
            For Each s In shown
                If Not ys.ContainsKey(If(s.View.AxisY, d.AxisY)) Then Continue For
                Dim Y = ys(If(s.View.AxisY, d.AxisY))
                Dim pts = s.Points.Where(Function(p) Finite(p.NumericalArgument) AndAlso p.Values.Length > 0 AndAlso Finite(p.Values(0))).
                    Select(Function(p) New PointF(X(p.NumericalArgument), Y(p.Values(0)))).ToArray()
                If pts.Length = 0 Then Continue For
                Dim col = SeriesColor(s)
                If TypeOf s.View Is AreaSeriesView Then
                    Dim zero = Math.Max(plot.Top, Math.Min(plot.Bottom, Y(0)))
                    Dim poly As New List(Of PointF) From {New PointF(pts(0).X, zero)}
                    poly.AddRange(pts) : poly.Add(New PointF(pts(pts.Length - 1).X, zero))
                    Using br As New SolidBrush(Color.FromArgb(255 - CType(s.View, AreaSeriesView).Transparency, col))
                        g.FillPolygon(br, poly.ToArray())
                    End Using
                End If
                If pts.Length > 1 Then
                    Dim ls = If(TypeOf s.View Is LineSeriesView, CType(s.View, LineSeriesView).LineStyle, New LineStyle With {.Thickness = 1})
                    Using pen As New Pen(col, ls.Thickness) With {.DashStyle = ls.DashStyle}
                        g.DrawLines(pen, pts)
                    End Using
                End If
            Next
            ' constant lines: vertical on the X axis, horizontal on a Y axis
            Using pen As New Pen(Color.DarkRed, 1) With {.DashStyle = DashStyle.Dash}
                For Each cl In d.AxisX.ConstantLines.Where(Function(c) c.Visible AndAlso Finite(ToDouble(c.AxisValue)))
                    pen.Color = cl.Color
                    Dim xv = X(ToDouble(cl.AxisValue))
                    g.DrawLine(pen, xv, plot.Top, xv, plot.Bottom)
                    If cl.Title.Visible Then g.DrawString(cl.Title.Text, font, Brushes.DarkRed, xv + 2, plot.Top + 2)
                Next
                For Each ax In yAxes
                    For Each cl In ax.ConstantLines.Where(Function(c) c.Visible AndAlso Finite(ToDouble(c.AxisValue)))
                        pen.Color = cl.Color
                        Dim yv = ys(ax)(ToDouble(cl.AxisValue))
                        g.DrawLine(pen, plot.Left, yv, plot.Right, yv)
                        If cl.Title.Visible Then g.DrawString(cl.Title.Text, font, Brushes.DarkRed, If(ax Is d.AxisY, plot.Left + 2, plot.Right - 40), yv - 13)
                    Next
                Next
            End Using
            g.ResetClip()
            g.DrawRectangle(Pens.Black, plot)
            ' Y axes: the primary on the left, secondary ones side by side on the right
            For i = 0 To yAxes.Count - 1
                Dim ax = yAxes(i), Y = ys(ax), lo = spans(ax)(0), hi = spans(ax)(1)
                Dim xpos = If(i = 0, plot.Left, plot.Right + 75 * (i - 1))
                g.DrawLine(Pens.Black, xpos, plot.Top, xpos, plot.Bottom)
                stp = TickStep(lo, hi)
                For t = Math.Ceiling(lo / stp) * stp To hi Step stp
                    Dim txt = Label(t, stp), w = g.MeasureString(txt, font).Width
                    g.DrawString(txt, font, Brushes.Black, If(i = 0, xpos - w - 2, xpos + 2), Y(t) - 6)
                Next
                If ax.Title.Visible AndAlso ax.Title.Text <> "" Then
                    Dim state = g.Save()
                    g.TranslateTransform(If(i = 0, bounds.Left + 2, xpos + 60), plot.Top + plot.Height / 2.0F + g.MeasureString(ax.Title.Text, font).Width / 2)
                    g.RotateTransform(-90)
                    g.DrawString(ax.Title.Text, font, Brushes.Black, 0, 0)
                    g.Restore(state)
                End If
            Next
            ' The legend is always drawn inside the plot's top-right corner, over the data. A
            ' DevExpress legend is placed by its alignment settings, outside the plot on the right
            ' by default.
            If Legend.Visible Then
                Dim items = shown.Where(Function(s) s.ShowInLegend AndAlso s.Name <> "").ToList()
                If items.Count > 0 Then
                    Dim w = items.Max(Function(s) g.MeasureString(s.Name, font).Width) + 24
                    Dim box As New RectangleF(plot.Right - w - 4, plot.Top + 4, w, items.Count * 14 + 4)
                    g.FillRectangle(Brushes.White, box) : g.DrawRectangle(Pens.Gray, box.X, box.Y, box.Width, box.Height)
                    For i = 0 To items.Count - 1
                        Using br As New SolidBrush(SeriesColor(items(i)))
                            g.FillRectangle(br, box.X + 4, box.Y + 6 + i * 14, 12, 6)
                        End Using
                        g.DrawString(items(i).Name, font, Brushes.Black, box.X + 20, box.Y + 2 + i * 14)
                    Next
                End If
            End If
            font.Dispose()
        End Sub
    End Class

    ''' <summary>The chart as a Windows Forms control.</summary>
    Public Class ChartControl
        Inherits Control
        Implements ISupportInitialize
        Private m_Seen As Integer = -1

        Public Sub New()
            DoubleBuffered = True
            AddHandler Application.Idle, AddressOf OnIdle
        End Sub

        Public ReadOnly Property Chart As New Chart

        Public Property Diagram As Diagram
            Get
                Return Chart.Diagram
            End Get
            Set(value As Diagram)
                Chart.Diagram = value
            End Set
        End Property

        Public ReadOnly Property Series As SeriesCollection
            Get
                Return Chart.Series
            End Get
        End Property

        Public WriteOnly Property SeriesSerializable As Series()
            Set(value As Series())
                Chart.Series.Clear() : Chart.Series.AddRange(value)
            End Set
        End Property

        Public ReadOnly Property SeriesTemplate As Series
            Get
                Return Chart.SeriesTemplate
            End Get
        End Property

        Public ReadOnly Property Legend As Legend
            Get
                Return Chart.Legend
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return Chart.DataSource
            End Get
            Set(value As Object)
                Chart.DataSource = value
            End Set
        End Property

        Public Sub RefreshData()
            Chart.RefreshData()
        End Sub

        ''' <summary>
        ''' The repaint waits for Application.Idle, and only setters that call Touch count. Adding
        ''' to Points, Series, ConstantLines or Strips directly shows nothing until some other
        ''' change, whereas in DevExpress such collection changes repaint the chart.
        ''' </summary>
        Private Sub OnIdle(sender As Object, e As EventArgs)
            If m_Seen <> Chart.Changes Then m_Seen = Chart.Changes : Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Chart.BackColor = BackColor
            Chart.Paint(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e) : Invalidate()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            RemoveHandler Application.Idle, AddressOf OnIdle
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit do nothing here, so each change made during setup takes effect at
        ''' once. A DevExpress chart holds back its updates between the two calls.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

' DevExpress.Utils members that the chart and the report settings name.
Namespace DevExpress.Utils
    ''' <summary>A position in report units (hundredths of an inch).</summary>
    Public Structure PointFloat
        Public Property X As Single
        Public Property Y As Single
        Public Sub New(x As Single, y As Single)
            Me.X = x : Me.Y = y
        End Sub
    End Structure

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum
End Namespace
