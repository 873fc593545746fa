' Stands in for DevExpress.XtraReports.UI (and DevExpress.XtraReports.ScriptLanguage), the report
' designer and renderer of the DevExpress control suite, which no registry serves. Written from the
' callers in src/ (XtraReport1*, frmMain*): a report of bands holding labels, tables (rows and cells
' sized by Weight), pictures and a chart, placed in hundredths of an inch. CreateDocument draws the
' report onto one page image in its PrintingSystem; ShowPreview opens a window that shows that page.
' Font, text alignment, padding, borders and colours are inherited from the parent control when a
' control sets none, and used in the drawing; the other look-and-feel settings are only kept.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports

    Public Enum ScriptLanguage
        CSharp
        VisualBasic
    End Enum

End Namespace

Namespace DevExpress.XtraReports.UI

    Public Class StylePriority
        Public Property UseFont As Boolean = True
        Public Property UseBorders As Boolean = True
        Public Property UsePadding As Boolean = True
        Public Property UseTextAlignment As Boolean = True
        Public Property UseBackColor As Boolean = True
    End Class

    ''' <summary>A control's children (controls, table rows, row cells): each added one gets the owner as its Parent.</summary>
    Public Class XRControlCollection(Of T As XRControl)
        Inherits List(Of T)
        Private ReadOnly m_Owner As XRControl
        Public Sub New(owner As XRControl)
            m_Owner = owner
        End Sub
        Public Overloads Sub AddRange(controls As T())
            For Each c In controls
                c.Parent = m_Owner
            Next
            MyBase.AddRange(controls)
        End Sub
    End Class

    ''' <summary>A report control placed at LocationFloat with SizeF inside its parent, in hundredths of an inch.</summary>
    Public Class XRControl
        Inherits Component
        Private m_Font As Font
        Private m_Padding As PaddingInfo
        Private m_TextAlignment As TextAlignment?
        Private m_Borders As BorderSide?
        Private m_BorderColor As Color = Color.Empty
        Private m_BackColor As Color = Color.Empty
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property LocationFloat As New DevExpress.Utils.PointFloat(0, 0)
        Public Property SizeF As New SizeF(100, 25)
        Public Property ForeColor As Color = Color.Black
        Public ReadOnly Property StylePriority As New StylePriority
        Public Property Parent As XRControl
        Public ReadOnly Property Controls As XRControlCollection(Of XRControl)

        Public Sub New()
            Controls = New XRControlCollection(Of XRControl)(Me)
        End Sub

        Public Property Font As Font
            Get
                Return If(m_Font, If(Parent Is Nothing, New Font("Times New Roman", 9.75!), Parent.Font))
            End Get
            Set(value As Font)
                m_Font = value
            End Set
        End Property

        Public Property Padding As PaddingInfo
            Get
                Return If(m_Padding, If(Parent Is Nothing, New PaddingInfo(0, 0, 0, 0, 100), Parent.Padding))
            End Get
            Set(value As PaddingInfo)
                m_Padding = value
            End Set
        End Property

        Public Property TextAlignment As TextAlignment
            Get
                Return If(m_TextAlignment, If(Parent Is Nothing, TextAlignment.TopLeft, Parent.TextAlignment))
            End Get
            Set(value As TextAlignment)
                m_TextAlignment = value
            End Set
        End Property

        Public Property Borders As BorderSide
            Get
                Return If(m_Borders, If(Parent Is Nothing, BorderSide.None, Parent.Borders))
            End Get
            Set(value As BorderSide)
                m_Borders = value
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return If(Not m_BorderColor.IsEmpty OrElse Parent Is Nothing, If(m_BorderColor.IsEmpty, Color.Black, m_BorderColor), Parent.BorderColor)
            End Get
            Set(value As Color)
                m_BorderColor = value
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return If(Not m_BackColor.IsEmpty OrElse Parent Is Nothing, m_BackColor, Parent.BackColor)
            End Get
            Set(value As Color)
                m_BackColor = value
            End Set
        End Property

        ''' <summary>Draws this control and its children with its top-left corner at origin.</summary>
        Friend Overridable Sub Draw(g As Graphics, origin As PointF)
            Dim r As New RectangleF(origin.X + LocationFloat.X, origin.Y + LocationFloat.Y, SizeF.Width, SizeF.Height)
            DrawBox(g, r)
            For Each c In Controls.Where(Function(x) x.Visible)
                c.Draw(g, r.Location)
            Next
        End Sub

        ''' <summary>Back colour, content, then the borders of r.</summary>
        Friend Sub DrawBox(g As Graphics, r As RectangleF)
            If Not BackColor.IsEmpty AndAlso BackColor.A > 0 Then
                Using b As New SolidBrush(BackColor)
                    g.FillRectangle(b, r)
                End Using
            End If
            DrawContent(g, r)
            Dim bs = Borders
            Using p As New Pen(BorderColor)
                If bs.HasFlag(BorderSide.Left) Then g.DrawLine(p, r.Left, r.Top, r.Left, r.Bottom)
                If bs.HasFlag(BorderSide.Top) Then g.DrawLine(p, r.Left, r.Top, r.Right, r.Top)
                If bs.HasFlag(BorderSide.Right) Then g.DrawLine(p, r.Right, r.Top, r.Right, r.Bottom)
                If bs.HasFlag(BorderSide.Bottom) Then g.DrawLine(p, r.Left, r.Bottom, r.Right, r.Bottom)
            End Using
        End Sub

        Friend Overridable Sub DrawContent(g As Graphics, r As RectangleF)
        End Sub
    End Class

    ''' <summary>Text drawn inside its padding with its alignment and font.</summary>
    Public Class XRLabel
        Inherits XRControl

        Friend Overrides Sub DrawContent(g As Graphics, r As RectangleF)
            If String.IsNullOrEmpty(Text) Then Return
            Dim p = Padding, k = 100.0F / p.Dpi
            Dim inner As New RectangleF(r.X + p.Left * k, r.Y + p.Top * k, r.Width - (p.Left + p.Right) * k, r.Height - (p.Top + p.Bottom) * k)
            Dim a = CInt(TextAlignment)
            Using f As New StringFormat With {.Alignment = CType(a Mod 3, StringAlignment), .LineAlignment = CType(a \ 3, StringAlignment)},
                  b As New SolidBrush(ForeColor)
                g.DrawString(Text, Font, b, inner, f)
            End Using
        End Sub
    End Class

    Public Class XRTableCell
        Inherits XRLabel
        Public Property Weight As Double = 1
    End Class

    ''' <summary>A table row: its cells share its width in proportion to their Weight.</summary>
    Public Class XRTableRow
        Inherits XRControl
        Public Property Weight As Double = 1
        Public ReadOnly Property Cells As XRControlCollection(Of XRTableCell)

        Public Sub New()
            Cells = New XRControlCollection(Of XRTableCell)(Me)
        End Sub

        Friend Sub DrawRow(g As Graphics, r As RectangleF)
            DrawBox(g, r)
            Dim total = Cells.Sum(Function(c) c.Weight), x = r.X
            For Each c In Cells
                Dim w = CSng(If(total > 0, r.Width * c.Weight / total, 0))
                If c.Visible Then c.DrawBox(g, New RectangleF(x, r.Y, w, r.Height))
                x += w
            Next
        End Sub
    End Class

    ''' <summary>A table: its rows share its height in proportion to their Weight.</summary>
    Public Class XRTable
        Inherits XRControl
        Implements ISupportInitialize
        Public ReadOnly Property Rows As XRControlCollection(Of XRTableRow)

        Public Sub New()
            Rows = New XRControlCollection(Of XRTableRow)(Me)
        End Sub

        Friend Overrides Sub Draw(g As Graphics, origin As PointF)
            Dim r As New RectangleF(origin.X + LocationFloat.X, origin.Y + LocationFloat.Y, SizeF.Width, SizeF.Height)
            Dim total = Rows.Sum(Function(x) x.Weight), y = r.Y
            For Each row In Rows
                Dim h = CSng(If(total > 0, r.Height * row.Weight / total, 0))
                If row.Visible Then row.DrawRow(g, New RectangleF(r.X, y, r.Width, h))
                y += h
            Next
            DrawBox(g, r)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A picture: Normal draws it at its size from the top left, Squeeze shrinks a larger one to fit.</summary>
    Public Class XRPictureBox
        Inherits XRControl
        Public Property Image As Image
        Public Property Sizing As ImageSizeMode = ImageSizeMode.Normal

        Friend Overrides Sub DrawContent(g As Graphics, r As RectangleF)
            If Image Is Nothing Then Return
            Dim w As Single = Image.Width, h As Single = Image.Height
            If Sizing = ImageSizeMode.StretchImage Then w = r.Width : h = r.Height
            If Sizing = ImageSizeMode.ZoomImage OrElse (Sizing = ImageSizeMode.Squeeze AndAlso (w > r.Width OrElse h > r.Height)) Then
                Dim k = Math.Min(r.Width / w, r.Height / h) : w *= k : h *= k
            End If
            Dim x = If(Sizing = ImageSizeMode.Normal, r.X, r.X + (r.Width - w) / 2), y = If(Sizing = ImageSizeMode.Normal, r.Y, r.Y + (r.Height - h) / 2)
            Dim state = g.Save()
            g.SetClip(r, Drawing2D.CombineMode.Intersect)
            g.DrawImage(Image, x, y, w, h)
            g.Restore(state)
        End Sub
    End Class

    ''' <summary>A chart on the report, drawn by the same Chart as the window's ChartControl.</summary>
    Public Class XRChart
        Inherits XRControl
        Implements ISupportInitialize
        Public ReadOnly Property Chart As New DevExpress.XtraCharts.Chart

        Public Property Diagram As DevExpress.XtraCharts.Diagram
            Get
                Return Chart.Diagram
            End Get
            Set(value As DevExpress.XtraCharts.Diagram)
                Chart.Diagram = value
            End Set
        End Property

        Public ReadOnly Property Series As DevExpress.XtraCharts.SeriesCollection
            Get
                Return Chart.Series
            End Get
        End Property

        Public WriteOnly Property SeriesSerializable As DevExpress.XtraCharts.Series()
            Set(value As DevExpress.XtraCharts.Series())
                Chart.Series.Clear() : Chart.Series.AddRange(value)
            End Set
        End Property

        Public ReadOnly Property SeriesTemplate As DevExpress.XtraCharts.Series
            Get
                Return Chart.SeriesTemplate
            End Get
        End Property

        Public ReadOnly Property Legend As DevExpress.XtraCharts.Legend
            Get
                Return Chart.Legend
            End Get
        End Property

        Public ReadOnly Property FillStyle As DevExpress.XtraCharts.RectangleFillStyle
            Get
                Return Chart.FillStyle
            End Get
        End Property

        Friend Overrides Sub DrawContent(g As Graphics, r As RectangleF)
            Chart.BackColor = If(BackColor.IsEmpty, Color.White, BackColor)
            Dim state = g.Save()
            g.SetClip(r, Drawing2D.CombineMode.Intersect)
            Chart.Paint(g, Rectangle.Round(r))
            g.Restore(state)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Band
        Inherits XRControl
        Public Property HeightF As Single
    End Class

    Public Class DetailBand
        Inherits Band
    End Class

    Public Class TopMarginBand
        Inherits Band
    End Class

    Public Class BottomMarginBand
        Inherits Band
    End Class

    Public Class BandCollection
        Inherits List(Of Band)
    End Class

    ''' <summary>A one-page report on a Letter page (850 by 1100 hundredths of an inch).</summary>
    Public Class XtraReport
        Inherits Component
        Implements ISupportInitialize
        ''' <summary>Page pixels per hundredth of an inch.</summary>
        Private Const Scale As Single = 1.5F
        Public ReadOnly Property Bands As New BandCollection
        Public Property Margins As New Margins(100, 100, 100, 100)
        Public Property PageWidth As Integer = 850
        Public Property PageHeight As Integer = 1100
        Public Property ScriptLanguage As ScriptLanguage
        Public Property Version As String = ""
        Public Property ShowPreviewMarginLines As Boolean = True
        Public ReadOnly Property PrintingSystem As New PrintingSystem

        ''' <summary>Draws the bands onto a page image: the top margin band, the detail band below it, the bottom margin band at the page foot.</summary>
        Public Sub CreateDocument()
            Dim page As New Bitmap(CInt(PageWidth * Scale), CInt(PageHeight * Scale))
            page.SetResolution(100 * Scale, 100 * Scale)
            Using g = Graphics.FromImage(page)
                g.Clear(Color.White)
                g.ScaleTransform(Scale, Scale)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                Dim top = Bands.OfType(Of TopMarginBand).FirstOrDefault()
                Dim y As Single = If(top Is Nothing, Margins.Top, top.HeightF)
                If top IsNot Nothing Then top.Draw(g, New PointF(Margins.Left, 0))
                For Each b In Bands.Where(Function(x) Not TypeOf x Is TopMarginBand AndAlso Not TypeOf x Is BottomMarginBand)
                    b.Draw(g, New PointF(Margins.Left, y)) : y += b.HeightF
                Next
                For Each b In Bands.OfType(Of BottomMarginBand)
                    b.Draw(g, New PointF(Margins.Left, PageHeight - b.HeightF))
                Next
            End Using
            PrintingSystem.Dispose()
            PrintingSystem.Pages.Add(page)
            PrintingSystem.Margins = Rectangle.Round(New RectangleF(Margins.Left * Scale, Margins.Top * Scale,
                (PageWidth - Margins.Left - Margins.Right) * Scale, (PageHeight - Margins.Top - Margins.Bottom) * Scale))
        End Sub

        ''' <summary>Creates the document and shows its page in a window of its own.</summary>
        Public Sub ShowPreview()
            CreateDocument()
            Dim pc As New DevExpress.XtraPrinting.Control.PrintControl With {.Dock = DockStyle.Fill, .AutoZoom = True,
                .ShowPageMargins = ShowPreviewMarginLines, .PrintingSystem = PrintingSystem}
            Dim f As New Form With {.Text = "Print Preview", .Size = New Size(900, 1000), .StartPosition = FormStartPosition.CenterScreen}
            f.Controls.Add(pc)
            f.Show()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
