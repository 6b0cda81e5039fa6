''' <summary>
''' Start window of the setup: Weiter opens the Setup form and hides this one, while Exit or
''' disposing this form ends the whole application.
''' </summary>
Public Class frmSetup
    ' SETUP WEITER
    Private Sub btnWeiter_Click(sender As Object, e As EventArgs) Handles btnWeiter.Click

        'SETUP ÖFFNEN

        Dim setupForm As New Setup
        setupForm.Show()
        ' Hidden rather than closed, so the Disposed handler below doesn't exit the application
        ' while Setup is open.
        Me.Hide()
    End Sub

    ' EXIT

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' Anwendung beenden
        Application.Exit()
    End Sub

    Private Sub frmSetup_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Anwendung beenden
        Application.Exit()
    End Sub
End Class
