' Stand-in for DevExpress.XtraTab (XtraTabControl, XtraTabPage): a page control whose pages keep
' their index in TabPages whether PageVisible shows them or not. Only the members the program calls.

Namespace DevExpress.XtraTab
    Public Class XtraTabPage
        Inherits Panel
        Private m_pageVisible As Boolean = True

        Public Sub New()
            MyBase.Visible = False
        End Sub

        ''' <summary>Whether the page has a header; a hidden page stays in TabPages at its index.</summary>
        Public Property PageVisible As Boolean
            Get
                Return m_pageVisible
            End Get
            Set(value As Boolean)
                m_pageVisible = value
                Dim owner = TryCast(Parent, XtraTabControl)
                If owner IsNot Nothing Then owner.PagesChanged()
            End Set
        End Property
    End Class

    Public Class XtraTabPageCollection
        Inherits Collections.ObjectModel.Collection(Of XtraTabPage)
        Private ReadOnly m_owner As XtraTabControl
        Friend Sub New(owner As XtraTabControl)
            m_owner = owner
        End Sub
        Public Sub AddRange(pages As XtraTabPage())
            For Each p In pages
                Add(p)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As XtraTabPage)
            MyBase.InsertItem(index, item)
            item.Dock = DockStyle.Fill
            m_owner.Controls.Add(item)
            m_owner.PagesChanged()
        End Sub
    End Class

    ''' <summary>Draws one header per visible page; a click on a header selects it, then raises Click.</summary>
    Public Class XtraTabControl
        Inherits Control
        Private Const HeaderHeight As Integer = 22
        Private ReadOnly m_pages As XtraTabPageCollection
        Private m_selected As Integer = -1
        Private ReadOnly m_headers As New List(Of KeyValuePair(Of Integer, Rectangle))

        Public Sub New()
            m_pages = New XtraTabPageCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public ReadOnly Property TabPages As XtraTabPageCollection
            Get
                Return m_pages
            End Get
        End Property

        ''' <summary>Index in TabPages of the page shown, -1 for none. A hidden page can't be selected.</summary>
        Public Property SelectedTabPageIndex As Integer
            Get
                Return m_selected
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= m_pages.Count OrElse Not m_pages(value).PageVisible Then Exit Property
                m_selected = value
                PagesChanged()
            End Set
        End Property

        ''' <summary>Pages fill the area below the header row.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(1, HeaderHeight + 1, Math.Max(0, Width - 2), Math.Max(0, Height - HeaderHeight - 2))
            End Get
        End Property

        Friend Sub PagesChanged()
            If m_selected < 0 OrElse Not m_pages(m_selected).PageVisible Then
                m_selected = -1
                For i = m_pages.Count - 1 To 0 Step -1
                    If m_pages(i).PageVisible Then m_selected = i
                Next
            End If
            For i = 0 To m_pages.Count - 1
                m_pages(i).Visible = (i = m_selected)
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            m_headers.Clear()
            Dim x = 2
            For i = 0 To m_pages.Count - 1
                If Not m_pages(i).PageVisible Then Continue For
                Dim w = TextRenderer.MeasureText(m_pages(i).Text, Font).Width + 16
                Dim r As New Rectangle(x, 2, w, HeaderHeight - 2)
                m_headers.Add(New KeyValuePair(Of Integer, Rectangle)(i, r))
                e.Graphics.FillRectangle(If(i = m_selected, SystemBrushes.Window, SystemBrushes.Control), r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
                TextRenderer.DrawText(e.Graphics, m_pages(i).Text, Font, r, ForeColor)
                x += w + 1
            Next
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, HeaderHeight, Width - 1, Height - HeaderHeight - 1)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            For Each h In m_headers.ToArray()
                If h.Value.Contains(e.Location) Then SelectedTabPageIndex = h.Key
            Next
            MyBase.OnMouseDown(e)
        End Sub
    End Class
End Namespace
