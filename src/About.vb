''' <summary>
''' Shows the application name (the window title, set by get_MVP_defs) and its version.
''' </summary>
Public Class About
    Inherits Form

    Private WithEvents lblVersion As New Label

    Public Sub New()
        ClientSize = New Size(260, 90)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        lblVersion.SetBounds(20, 30, 220, 20)
        lblVersion.Text = MVUtilities.MVP_VERSION
        Controls.Add(lblVersion)
    End Sub

    Private Sub About_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing only hides it, so the About menu items can show it again.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Visible = False
        End If
    End Sub
End Class
