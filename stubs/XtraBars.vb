' Stand-in for DevExpress.XtraBars (BarManager, Bar, BarButtonItem, BarSubItem, BarCheckItem,
' BarStaticItem, BarToolbarsListItem, BarDockControl, PopupControlContainer, ItemClickEventArgs):
' ForceInitialize puts each bar on the manager's form as a Windows Forms menu strip whose entries
' raise the items' ItemClick. Only the members the program calls.

Namespace DevExpress.XtraBars
    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    Public MustInherit Class BarItem
        Inherits ComponentModel.Component
        Public Property Caption As String = ""
        Public Event ItemClick(sender As Object, e As ItemClickEventArgs)
        ''' <summary>Acts as a click on the item: raises ItemClick.</summary>
        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
        Friend Overridable Function CreateMenuItem() As ToolStripItem
            Dim mi As New ToolStripMenuItem(Caption)
            AddHandler mi.Click, Sub(s, e) PerformClick()
            Return mi
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarStaticItem
        Inherits BarItem
    End Class

    ''' <summary>
    ''' A click here only raises ItemClick and nothing is toggled, unlike DevExpress, where clicking
    ''' a BarCheckItem flips its Checked state.
    ''' </summary>
    Public Class BarCheckItem
        Inherits BarItem
    End Class

    Public Class BarToolbarsListItem
        Inherits BarItem
    End Class

    ''' <summary>A menu holding other items.</summary>
    Public Class BarSubItem
        Inherits BarItem
        Private ReadOnly m_items As New List(Of BarItem)
        Public Sub AddItems(items As BarItem())
            m_items.AddRange(items)
        End Sub
        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Dim mi As New ToolStripMenuItem(Caption)
            For Each it In m_items
                mi.DropDownItems.Add(it.CreateMenuItem())
            Next
            Return mi
        End Function
    End Class

    Public Class Bar
        Private ReadOnly m_items As New List(Of BarItem)
        Public Property BarName As String = ""
        Public Sub AddItems(items As BarItem())
            m_items.AddRange(items)
        End Sub
        Friend Function CreateMenuStrip() As MenuStrip
            Dim ms As New MenuStrip With {.Dock = DockStyle.Top, .Name = BarName}
            For Each it In m_items
                ms.Items.Add(it.CreateMenuItem())
            Next
            Return ms
        End Function
    End Class

    Public Class BarManager
        Inherits ComponentModel.Component
        Private m_initialized As Boolean
        Public ReadOnly Property Bars As New List(Of Bar)
        Public Property Form As Control

        Public Sub New(container As ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>Builds the bars on the form now (once).</summary>
        Public Sub ForceInitialize()
            ' Each bar becomes a Windows Forms MenuStrip at the top of the form, unlike
            ' DevExpress, where the manager docks its own bars into BarDockControls.
            If m_initialized OrElse Form Is Nothing Then Exit Sub
            m_initialized = True
            For Each b In Bars
                Dim ms = b.CreateMenuStrip()
                Form.Controls.Add(ms)
                ms.SendToBack()
                Dim f = TryCast(Form, Form)
                If f IsNot Nothing AndAlso f.MainMenuStrip Is Nothing Then f.MainMenuStrip = ms
            Next
        End Sub
    End Class

    Public Class BarDockControl
        Inherits Panel
    End Class

    Public Class PopupControlContainer
        Inherits Panel
    End Class
End Namespace
