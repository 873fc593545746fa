''' <summary>
''' The first form My.Application shows: it opens frmMain and steps aside (hides). The program
''' ends when frmMain closes, as frmMain_Disposed exits the application.
''' </summary>
Public Class frmSplash
    Inherits System.Windows.Forms.Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(420, 160)
        BackColor = Color.SteelBlue
        ShowInTaskbar = False
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .ForeColor = Color.White, .TextAlign = ContentAlignment.MiddleCenter,
                                     .Font = New Font(Font.FontFamily, 16, FontStyle.Bold),
                                     .Text = "Coriolis Meter Selection" & vbNewLine & "v" & Application.ProductVersion & vbNewLine & "Loading..."})
    End Sub

    Private Sub frmSplash_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Refresh()
        Dim main As New frmMain
        main.Show()
        Hide()
    End Sub
End Class
