' Stand-in for the Kjs.AppLife.Update updater (UpdateController, StatusStripUpdateDisplay). The
' update service can't be had: this stand-in never contacts any address, reports the running
' Version as the current one, and never raises UpdateReady. Only the members the program calls.

Namespace Kjs.AppLife.Update.Controller
    Public Class UpdateController
        Inherits ComponentModel.Component
        ''' <summary>Where the real service would look for updates; kept, never contacted.</summary>
        Public Property UpdateLocation As String = ""
        Public Property Version As Version = New Version(0, 0)
    End Class

    ''' <summary>A status-strip item that shows the update state of its controller.</summary>
    Public Class StatusStripUpdateDisplay
        Inherits ToolStripStatusLabel
        Private m_autoStart As Boolean
        Public Property UpdateController As UpdateController
        ''' <summary>Raised when an update has been downloaded: there never is one here.</summary>
        Public Event UpdateReady As EventHandler

        Public Sub New()
            DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        End Sub

        ''' <summary>Turned on, the display checks at once: the running version is the latest.</summary>
        Public Property AutoStart As Boolean
            Get
                Return m_autoStart
            End Get
            Set(value As Boolean)
                m_autoStart = value
                If value Then Text = "Up to date (v" & CurrentVersion() & ")"
            End Set
        End Property

        Private Function CurrentVersion() As String
            Return If(UpdateController Is Nothing, "?", UpdateController.Version.ToString())
        End Function

        ''' <summary>Shows, without blocking, a small panel above the item with the update state.</summary>
        Public Sub ShowDetailsPopup()
            Dim dd As New ToolStripDropDown
            dd.Items.Add(New ToolStripLabel("Version " & CurrentVersion() & " is the latest version. No update is available."))
            Dim strip = Owner
            If strip Is Nothing Then Exit Sub
            dd.Show(strip, New Point(Bounds.X, -dd.PreferredSize.Height))
        End Sub
    End Class
End Namespace
