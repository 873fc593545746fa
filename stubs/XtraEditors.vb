' Stand-in for the DevExpress.XtraEditors editors (XtraForm, TextEdit, MemoEdit, CheckEdit,
' LabelControl, PanelControl, DropDownButton, PopupContainerEdit/PopupContainerControl,
' SplitContainerControl) and DevExpress.XtraEditors.Repository.RepositoryItemTextEdit, built on
' the Windows Forms controls. Only the members the program calls.

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>The editor settings a TextEdit carries in its Properties.</summary>
    Public Class RepositoryItemTextEdit
        Private ReadOnly m_owner As XtraEditors.TextEdit
        Friend Sub New(owner As XtraEditors.TextEdit)
            m_owner = owner
        End Sub
        Public Property [ReadOnly] As Boolean
            Get
                Return m_owner.Box.ReadOnly
            End Get
            Set(value As Boolean)
                m_owner.Box.ReadOnly = value
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    Public Class XtraForm
        Inherits Form
    End Class

    ''' <summary>A one-line editor: a Control that hosts a TextBox (it is no TextBox itself).</summary>
    Public Class TextEdit
        Inherits Control
        Friend ReadOnly Box As New TextBox With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.FixedSingle}
        Private m_properties As Repository.RepositoryItemTextEdit

        Public Sub New()
            Size = New Size(100, 20)
            Controls.Add(Box)
            AddHandler Box.TextChanged, Sub(s, e) OnTextChanged(e)
            AddHandler Box.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler Box.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler Box.Click, Sub(s, e) OnClick(e)
        End Sub

        Public ReadOnly Property Properties As Repository.RepositoryItemTextEdit
            Get
                If m_properties Is Nothing Then m_properties = New Repository.RepositoryItemTextEdit(Me)
                Return m_properties
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return Box.Text
            End Get
            Set(value As String)
                Box.Text = value
            End Set
        End Property

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            Box.BackColor = BackColor
            MyBase.OnBackColorChanged(e)
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            Box.ForeColor = ForeColor
            MyBase.OnForeColorChanged(e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Box.Focus()
        End Sub
    End Class

    Public Class MemoEdit
        Inherits TextEdit
        Public Sub New()
            Box.Multiline = True
        End Sub
    End Class

    ''' <summary>
    ''' CheckEdit is a plain CheckBox in this stub, so it offers the CheckBox members rather than
    ''' the Properties and EditValue of the DevExpress editor.
    ''' </summary>
    Public Class CheckEdit
        Inherits CheckBox
    End Class

    Public Class LabelControl
        Inherits Label
        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
        End Sub
    End Class

    ''' <summary>A button that drops its DropDownControl down below itself when clicked.</summary>
    Public Class DropDownButton
        Inherits Button
        Private m_dropDown As ToolStripDropDown
        Public Property DropDownControl As Control
        ''' <summary>
        ''' Any click on this button drops the control down in this stub. In DevExpress, a click on
        ''' a DropDownButton's main area only raises Click unless ActAsDropDown is set, and the
        ''' drop-down opens from its arrow part.
        ''' </summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If DropDownControl IsNot Nothing Then m_dropDown = DropDowns.Show(Me, DropDownControl, m_dropDown)
        End Sub
    End Class

    Friend Module DropDowns
        ''' <summary>Shows content in a drop-down below owner (made on first use) and returns it.</summary>
        Friend Function Show(owner As Control, content As Control, dropDown As ToolStripDropDown) As ToolStripDropDown
            If dropDown Is Nothing Then
                dropDown = New ToolStripDropDown With {.Padding = Padding.Empty}
                dropDown.Items.Add(New ToolStripControlHost(content) With {.AutoSize = False, .Size = content.Size})
            End If
            content.Visible = True
            dropDown.Show(owner, New Point(0, owner.Height))
            Return dropDown
        End Function
    End Module

    Public Class SplitContainerControl
        Inherits SplitContainer
    End Class

    ''' <summary>The control a PopupContainerEdit drops down; OwnerEdit is the editor it belongs to.</summary>
    Public Class PopupContainerControl
        Inherits Panel
        Public Property OwnerEdit As PopupContainerEdit
    End Class

    ''' <summary>A read-only text box with a drop button that shows its PopupControl below it.</summary>
    Public Class PopupContainerEdit
        Inherits TextEdit
        Private ReadOnly m_button As New Button With {.Dock = DockStyle.Right, .Width = 18, .Text = "▾"}
        Private m_dropDown As ToolStripDropDown
        Private m_popup As PopupContainerControl

        Public Sub New()
            Box.ReadOnly = True
            Controls.Add(m_button)
            AddHandler m_button.Click, Sub(s, e) ShowPopup()
        End Sub

        Public Property PopupControl As PopupContainerControl
            Get
                Return m_popup
            End Get
            Set(value As PopupContainerControl)
                m_popup = value
                If value IsNot Nothing Then value.OwnerEdit = Me
            End Set
        End Property

        Private Sub ShowPopup()
            If m_popup IsNot Nothing Then m_dropDown = DropDowns.Show(Me, m_popup, m_dropDown)
        End Sub

        Public Sub ClosePopup()
            If m_dropDown IsNot Nothing Then m_dropDown.Close()
        End Sub
    End Class
End Namespace
