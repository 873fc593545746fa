' Stand-in for DevExpress.XtraNavBar (NavBarControl with its groups, items and links, hit info,
' LinkClicked): a plainly drawn list of group captions, each followed by its links while expanded.
' Only the members the program calls.

Namespace DevExpress.XtraNavBar
    Public Enum NavBarHitTest
        None
        GroupCaption
        Link
    End Enum

    Public Class NavBarHitInfo
        Public Property HitTest As NavBarHitTest
        Public Property Group As NavBarGroup
        Public Property Link As NavBarItemLink
    End Class

    Public Class NavBarLinkEventArgs
        Inherits EventArgs
        Public ReadOnly Property Link As NavBarItemLink
        Public Sub New(link As NavBarItemLink)
            Me.Link = link
        End Sub
    End Class

    Public Class NavBarItem
        Inherits ComponentModel.Component
        Private m_caption As String = ""
        Private m_smallImageIndex As Integer = -1
        Public ReadOnly Property Links As New List(Of NavBarItemLink)
        Public ReadOnly Property Appearance As New Utils.AppearanceObject(Sub() Repaint())
        Public Property Collection As NavBarItemCollection

        Public Property Caption As String
            Get
                Return m_caption
            End Get
            Set(value As String)
                m_caption = value : Repaint()
            End Set
        End Property

        ''' <summary>0 marks the current step, 1 a completed one, -1 none.</summary>
        Public Property SmallImageIndex As Integer
            Get
                Return m_smallImageIndex
            End Get
            Set(value As Integer)
                m_smallImageIndex = value : Repaint()
            End Set
        End Property

        Private Sub Repaint()
            If Collection IsNot Nothing Then Collection.Owner.Invalidate()
        End Sub
    End Class

    Public Class NavBarItemLink
        Public ReadOnly Property Item As NavBarItem
        Public Property Group As NavBarGroup
        Public Sub New(item As NavBarItem)
            Me.Item = item
            item.Links.Add(Me)
        End Sub
        Public ReadOnly Property Caption As String
            Get
                Return Item.Caption
            End Get
        End Property
        ''' <summary>Acts as a click on the link: the nav bar raises LinkClicked.</summary>
        Public Sub PerformClick()
            Item.Collection.Owner.RaiseLinkClicked(Me)
        End Sub
    End Class

    Public Class NavBarItemLinkCollection
        Inherits Collections.ObjectModel.Collection(Of NavBarItemLink)
        Private ReadOnly m_group As NavBarGroup
        Friend Sub New(group As NavBarGroup)
            m_group = group
        End Sub
        Public Sub AddRange(links As NavBarItemLink())
            For Each l In links
                Add(l)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As NavBarItemLink)
            item.Group = m_group
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class NavBarGroup
        Inherits ComponentModel.Component
        Private m_expanded As Boolean
        Public Property Caption As String = ""
        Public Property Collection As NavBarGroupCollection
        Public ReadOnly Property ItemLinks As NavBarItemLinkCollection
        Public Sub New()
            ItemLinks = New NavBarItemLinkCollection(Me)
        End Sub
        Public Property Expanded As Boolean
            Get
                Return m_expanded
            End Get
            Set(value As Boolean)
                m_expanded = value
                If Collection IsNot Nothing Then Collection.Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class NavBarGroupCollection
        Inherits Collections.ObjectModel.Collection(Of NavBarGroup)
        Friend ReadOnly Owner As NavBarControl
        Friend Sub New(owner As NavBarControl)
            Me.Owner = owner
        End Sub
        Public Sub AddRange(groups As NavBarGroup())
            For Each g In groups
                Add(g)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As NavBarGroup)
            item.Collection = Me
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class NavBarItemCollection
        Inherits Collections.ObjectModel.Collection(Of NavBarItem)
        Friend ReadOnly Owner As NavBarControl
        Friend Sub New(owner As NavBarControl)
            Me.Owner = owner
        End Sub
        Public Sub AddRange(items As NavBarItem())
            For Each i In items
                Add(i)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As NavBarItem)
            item.Collection = Me
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>Groups drawn top to bottom; a left click on a link raises LinkClicked.</summary>
    Public Class NavBarControl
        Inherits Control
        ''' <summary>
        ''' Every row has one of these fixed heights, and this stub never scrolls, unlike the
        ''' DevExpress nav bar. Rows past the control's height are neither seen nor hit.
        ''' </summary>
        Private Const GroupHeight As Integer = 26, LinkHeight As Integer = 22
        Public ReadOnly Property Groups As NavBarGroupCollection
        Public ReadOnly Property Items As NavBarItemCollection
        Public Event LinkClicked As EventHandler(Of NavBarLinkEventArgs)

        Public Sub New()
            Groups = New NavBarGroupCollection(Me)
            Items = New NavBarItemCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = SystemColors.Window
        End Sub

        Friend Sub RaiseLinkClicked(link As NavBarItemLink)
            RaiseEvent LinkClicked(Me, New NavBarLinkEventArgs(link))
        End Sub

        ''' <summary>Rows as drawn: each group caption, then its links while the group is expanded.</summary>
        Private Iterator Function Rows() As IEnumerable(Of NavBarHitInfo)
            For Each g In Groups
                Yield New NavBarHitInfo With {.HitTest = NavBarHitTest.GroupCaption, .Group = g}
                If g.Expanded Then
                    For Each l In g.ItemLinks
                        Yield New NavBarHitInfo With {.HitTest = NavBarHitTest.Link, .Group = g, .Link = l}
                    Next
                End If
            Next
        End Function

        Public Function CalcHitInfo(p As Point) As NavBarHitInfo
            Dim y = 0
            For Each r In Rows()
                Dim h = If(r.Link Is Nothing, GroupHeight, LinkHeight)
                If p.Y >= y AndAlso p.Y < y + h AndAlso p.X >= 0 AndAlso p.X < Width Then Return r
                y += h
            Next
            Return New NavBarHitInfo With {.HitTest = NavBarHitTest.None}
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim y = 0
            Using bold As New Font(Font, FontStyle.Bold)
                For Each r In Rows()
                    If r.Link Is Nothing Then
                        Dim rc As New Rectangle(0, y, Width, GroupHeight - 2)
                        e.Graphics.FillRectangle(SystemBrushes.Control, rc)
                        TextRenderer.DrawText(e.Graphics, If(r.Group.Expanded, "▾ ", "▸ ") & r.Group.Caption, bold, rc, SystemColors.ControlText, TextFormatFlags.VerticalCenter)
                        y += GroupHeight
                    Else
                        Dim it = r.Link.Item
                        ' This stub takes no image from an image list, unlike DevExpress. Index 0
                        ' draws a fixed arrow, 1 a check mark, and any other value draws nothing.
                        Dim mark = If(it.SmallImageIndex = 0, "►", If(it.SmallImageIndex = 1, "✓", ""))
                        TextRenderer.DrawText(e.Graphics, mark, Font, New Rectangle(6, y, 18, LinkHeight), Color.SeaGreen, TextFormatFlags.VerticalCenter)
                        Dim fore = If(it.Appearance.ForeColor.IsEmpty, ForeColor, it.Appearance.ForeColor)
                        TextRenderer.DrawText(e.Graphics, it.Caption, Font, New Rectangle(24, y, Width - 24, LinkHeight), fore, TextFormatFlags.VerticalCenter)
                        y += LinkHeight
                    End If
                Next
            End Using
        End Sub

        ''' <summary>
        ''' In this stub, only a left click on a link does anything. A click on a group caption does
        ''' not expand or collapse the group as it does in DevExpress, so Expanded changes only when
        ''' code sets it.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim hi = CalcHitInfo(e.Location)
            If e.Button = MouseButtons.Left AndAlso hi.Link IsNot Nothing Then hi.Link.PerformClick()
        End Sub
    End Class
End Namespace
