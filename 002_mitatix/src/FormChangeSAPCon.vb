''' <summary>
''' Dialog for the current SAP connection that either saves a password for it or starts a new login,
''' with F1 and the picture box both opening help for this form.
''' </summary>
Public Class FormChangeSAPCon
    Private Sub FormChangeSAPCon_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Name)
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        OpenHelp(Name)
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    Private Sub FormChangeSAPCon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLanguage(Me)
    End Sub

    Private Sub ButtonSavePassword_Click(sender As Object, e As EventArgs) Handles ButtonSavePassword.Click
        ' The modal password dialog gets the current connection's ID, and this form closes only
        ' after that dialog returns.
        FormSavePassword.ShowDialog(Nothing, server._connSAPID)
        Close()
    End Sub

    Private Sub ButtonChangeConnection_Click(sender As Object, e As EventArgs) Handles ButtonChangeConnection.Click
        ' The existing server connection is dropped only when NCo is off, before the login runs
        ' again.
        If Not LocalSettings.UseNco Then server.Disconnect()
        FormStart.SAPlogin()
        Close()
    End Sub

End Class
