' Licensing gate form, shown while no license is active, where the user picks a language and
' enters a customer name and optionally a password. A successful online check stores the returned
' key, initializes Lizenz and opens FormStart as registered. Manual key entry or testing opens
' FormStart as unregistered through MainStart. The programmactivated flag decides whether closing
' this form ends the whole program.
Imports System.ComponentModel
Imports Microsoft.VisualBasic.ApplicationServices
Public Class FormNoActivation

    ''' <summary>
    ''' Set to True only after a successful online activation; while False, closing this form
    ''' terminates the application.
    ''' </summary>
    Private programmactivated As Boolean = False

    Private Sub FormNoActivation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' End stops the whole process at once, so the user cannot reach the program by just
        ' closing the activation window.
        If programmactivated = False Then
            End
        End If
    End Sub

    Private Sub FormStart_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub

    Private Sub FormNoActivation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Language.LoadLanguage(Me)
        ' Assigning the index raises SelectedIndexChanged, which saves the settings again and
        ' reloads the language on all open forms.
        ComboBoxSelectLanguage.SelectedIndex = LocalSettings.CurrentLanguagePack
        TextBoxKunde.Text = LocalSettings.Kunde
        ' Online activation as in FormActivation: only with parameter WEBACTIVATE=YES.
        ButtonActivate.Visible = mitatix_parameter("WEBACTIVATE", "NO") = "YES"
        LabelPassword.Visible = ButtonActivate.Visible
        TextBoxPassword.Visible = ButtonActivate.Visible
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonActivate.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim hs As New WebRefService.WellaNorWebService
            Dim erg As New WebRefService.CheckLicenseResult
            ' This is a process-wide ServicePointManager setting, so it also affects every later
            ' HTTP request, not just this call.
            System.Net.ServicePointManager.Expect100Continue = False
            erg = hs.checkLicense(TextBoxKunde.Text, TextBoxPassword.Text, "MITATIX", Lizenz.PCID, My.Computer.Name)
            If erg.active = True Then
                'Test OK
                LocalSettings.Response = erg.licenseKey
                LocalSettings.Kunde = TextBoxKunde.Text
                LocalSettings.Save()
                Lizenz.Initialize(erg.licenseKey)
                programmactivated = True
                ' Language pack 1 gets German text, and any other index gets English.
                If LocalSettings.CurrentLanguagePack = 1 Then
                    BMsgBox("Dieses Produkt ist nun aktiviert. Diese Lizenz ist bis zum " & Lizenz.ExpireDate.ToString("d") & " gültig.", MsgBoxStyle.OkOnly, Nothing)
                Else
                    BMsgBox("MITATIX is activated. This license is valid until " & Lizenz.ExpireDate.ToString("d"), MsgBoxStyle.OkOnly, Nothing)
                End If
                'Starten nach Aktivierung
                With FormStart
                    .Show()
                    .ShowInTaskbar = True
                    .Opacity = 1
                    .Size = New System.Drawing.Size(587, 447)
                    .BringToFront()
                    .RefreshData(FormStart.RefreshDataType.BOTH)
                    .isUnregistered = False
                End With
                ' programmactivated is already True here, so FormClosing lets the program keep
                ' running.
                Me.Close()
            Else
                ' Result code 20 gets its own message; any other failure shows the server's
                ' comment text.
                If erg.resultCode = 20 Then
                    Language.LMsgBox("License expired.")
                Else
                    If LocalSettings.CurrentLanguagePack = 1 Then
                        BMsgBox("Aktivierung fehlgeschlagen: " & erg.comment & vbCr & "Bitte überprüfen Sie die eingegebenen Daten.", MsgBoxStyle.OkOnly, Nothing)
                    Else
                        BMsgBox("Activation failed: " & erg.comment & vbCr & "Please check the data entered.", MsgBoxStyle.OkOnly, Nothing)
                    End If
                End If
            End If
        Catch ex As Exception
            BMsgBox(translate("Error: ") & ex.Message & vbCr & translate("Please try again."), MsgBoxStyle.OkOnly, Nothing)
            ReportException(ex, False)
        End Try
        ' Runs after both success and a caught exception, because the Catch does not rethrow.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the stored response and customer name and persists the empty values.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        LocalSettings.Response = Nothing
        LocalSettings.Kunde = Nothing
        LocalSettings.Save()
        BMsgBox("reset erfolgreich", MsgBoxStyle.OkOnly, Nothing)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles ButtonTestaccountAnfordern.Click
        FormRequestTestAccount.Show()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles ButtonLizenzschlüsselEingeben.Click
        ' An empty customer name is not accepted; "?" is written into the box as a prompt.
        If TextBoxKunde.Text <> "" Then
            LocalSettings.Kunde = TextBoxKunde.Text
            LocalSettings.Save()
            Dim manualregistartion As New FormManualRegistration
            manualregistartion.ShowDialog()
            ' MainStart runs whatever the dialog returned, so FormStart opens in unregistered mode
            ' after manual entry.
            MainStart()
        Else
            TextBoxKunde.Text = "?"
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSelectLanguage.SelectedIndexChanged
        LocalSettings.CurrentLanguagePack = ComboBoxSelectLanguage.SelectedIndex
        LocalSettings.Save()
        ' Every open form is re-translated at once; FormStart is handled separately, and errors
        ' there are ignored.
        For Each frm As Form In My.Application.OpenForms
            Language.LoadLanguage(frm)
        Next
        Try
            Language.LoadLanguage(FormStart)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MainStart1(sender As Object, e As EventArgs) Handles ButtonTesten.Click
        MainStart()
    End Sub


    ''' <summary>
    ''' FormStart is opened flagged as unregistered and its wizard is started. This form is hidden
    ''' rather than closed, so FormClosing and its End are not triggered.
    ''' </summary>
    Private Sub MainStart()
        With FormStart
            .Show()
            .ShowInTaskbar = True
            .Opacity = 1
            .Size = New System.Drawing.Size(587, 447)
            .BringToFront()
            .RefreshData(FormStart.RefreshDataType.BOTH)
            .isUnregistered = True
            .StartWizzard()
        End With
        Me.Hide()
    End Sub

End Class
