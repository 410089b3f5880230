''' <summary>
''' Lets the user activate a license by hand: it shows the PC ID and saved customer data, writes the
''' entered customer fields and key into LocalSettings, then asks Lizenz.CheckOffline to judge them.
''' A full or test license restarts the application, and a rejected key is rolled back.
''' </summary>
Public Class FormManualRegistration
    Private Sub FormManualRegistration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Language.LoadLanguage(Me)

        TextBoxPersonalAuthenification.Text = Lizenz.PCID
        TextBoxKunde.Text = LocalSettings.Kunde
        TextBoxKundeName.Text = LocalSettings.KundeName
    End Sub

    Private Sub FormStart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonCheck.Click
        ' Keeps the previous key so it can be put back if the new one is rejected.
        Dim strTempResponse As String = LocalSettings.Response

        LocalSettings.Kunde = TextBoxKunde.Text
        LocalSettings.KundeName = TextBoxKundeName.Text
        LocalSettings.Response = TextBoxLicenceKey.Text

        Lizenz.CheckOffline()
        If Lizenz.Licensed = True Or Lizenz.TestLicense = True Then
            LMsgBox("Aktivierung erfolgreich!")
            Process.Start(Application.ExecutablePath)
            LocalSettings.Save()
            My.Forms.FormStart.Close()
        Else
            LMsgBox("Aktivierung fehlgeschlagen!")
            ' Running CheckOffline again makes the license flags match the restored key rather
            ' than the rejected one.
            LocalSettings.Response = strTempResponse
            Lizenz.CheckOffline()
        End If
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Dim FormImport As New FormImport
        FormImport.ShowDialog()
        Me.Close()
    End Sub
End Class
