' Stand-in for DevExpress.LookAndFeel (UserLookAndFeel.Default.SetSkinStyle), DevExpress.Skins and
' DevExpress.Utils.AppearanceObject. The stand-in controls draw in the plain Windows Forms look, so
' a skin name is only kept. Only the members the program calls.

Namespace DevExpress.LookAndFeel
    Public Class UserLookAndFeel
        Public Shared ReadOnly Property [Default] As New UserLookAndFeel
        Public ReadOnly Property SkinName As String = ""
        Public Sub SetSkinStyle(skinName As String)
            _SkinName = skinName
        End Sub
    End Class
End Namespace

Namespace DevExpress.Skins
    ''' <summary>Skins are not drawn by the stand-ins: the namespace is here for the program's Imports.</summary>
    Public NotInheritable Class SkinManager
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace DevExpress.Utils
    ''' <summary>Colours of one element; a change is handed to the owner so it repaints.</summary>
    Public Class AppearanceObject
        Private ReadOnly m_changed As Action
        Private m_foreColor As Color = Color.Empty
        Public Sub New(changed As Action)
            m_changed = changed
        End Sub
        Public Property ForeColor As Color
            Get
                Return m_foreColor
            End Get
            Set(value As Color)
                m_foreColor = value
                If m_changed IsNot Nothing Then m_changed()
            End Set
        End Property
    End Class
End Namespace
