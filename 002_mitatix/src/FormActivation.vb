''' <summary>
''' Shows and changes the program's license state. On load it picks a status text and arrow
''' visibility from the Lizenz flags, the unlimited-runtime feature and the expiry date, and it
''' shows the password controls only when the WEBACTIVATE parameter is YES. Online activation sends
''' the customer name, password, PC id and computer name to a web service. On success it stores the
''' returned key and customer in LocalSettings, then re-initializes Lizenz with the key and repeats
''' the status logic. The arrow toggles an expanded key view, and the arrowdown field tracks which
''' way the next click moves the controls.
''' </summary>
Public Class FormActivation

    ''' <summary>
    ''' True while the view is collapsed; each arrow click flips it, so expand and collapse
    ''' alternate and their 50-pixel shifts cancel out.
    ''' </summary>
    Dim arrowdown As Boolean = True
    ''' <summary>
    ''' Holds the comment from the last online check for the status-label click; it stays Nothing
    ''' until an activation has been attempted.
    ''' </summary>
    Dim txtResultCode As String

    Private Sub Registration_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'All GUI elements will be updated according to the language settings
        Language.LoadLanguage(Me)

        'Load Kunde Name
        TextBoxKunde.Text = LocalSettings.Kunde

        'Arrow_down
        PictureBoxArrow.Image = My.Resources.br_down

        ' Unlimited runtime wins, then a future expiry counts as success, and a past expiry shows
        ' failure only when a key exists. Example: expired three days ago with no key, so both the
        ' arrow and the label keep their designer settings.
        If Lizenz.Licensed Or Lizenz.TestLicense Then

            'Display License options
            ButtonAktivieren.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("ButtonAktivieren")
            If Lizenz.Feature(Lizenz.Features.UnlimitedRunTime) Then
                PictureBoxArrow.Visible = True
                LabelAktivierungstext.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("LabelAktivierungstextSuccess")
            Else
                ' TotalSeconds > 0 needs the expiry to lie strictly after the current moment, so
                ' an expiry equal to now already counts as expired.
                If Lizenz.ExpireDate.Subtract(Now).TotalSeconds > 0 Then
                    PictureBoxArrow.Visible = True
                    LabelAktivierungstext.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("LabelAktivierungstextSuccess")
                Else
                    If Lizenz.KeyExist Then
                        PictureBoxArrow.Visible = False
                        LabelAktivierungstext.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("LabelAktivierungstextFailure")
                    End If
                End If
            End If
        Else
            ' With neither a full nor a test license the arrow is hidden, so the key details
            ' cannot be expanded.
            PictureBoxArrow.Visible = False
            LabelAktivierungstext.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("ProductNotActivated")
        End If

        'If parameter WEBACTIVATE=YES then User can activate the product online.
        If mitatix_parameter("WEBACTIVATE", "NO") = "YES" Then
            ButtonAktivieren.Visible = True
            ' When the online button is shown, the manual button takes the delete button's size.
            ButtonManuellAktivieren.Size = ButtonLizenzlöschen.Size
            LabelPassword.Visible = True
            TextBoxPassword.Visible = True
        Else
            LabelPassword.Visible = False
            TextBoxPassword.Visible = False
        End If

    End Sub

    'Start Help 
    Private Sub FormStart_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Help is looked up by this form's Name.
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        End If
    End Sub

#Region "Activate Kunde online"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonAktivieren.Click

        Dim t3cpws As New WebRefService.WellaNorWebService
        Dim TestLicense As New WebRefService.CheckLicenseResult

        Try

            ' Makes the request body go out without waiting for a 100-Continue reply; this setting
            ' applies to the whole process, not just this call.
            System.Net.ServicePointManager.Expect100Continue = False
            TestLicense = t3cpws.checkLicense(TextBoxKunde.Text, TextBoxPassword.Text, "MITATIX", Lizenz.PCID, My.Computer.Name)

            ' Kept for the diagnostic message shown when the status label is clicked.
            txtResultCode = TestLicense.comment

            'Safe Kunde Name for auto(silent) activation
            If TestLicense.active Then
                ' Only an active result is persisted, so a failed check leaves the stored key and
                ' customer name untouched.
                BMsgBox(Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("ProductActivated"), MsgBoxStyle.OkOnly, Nothing)
                LocalSettings.Response = TestLicense.licenseKey
                LocalSettings.Kunde = TextBoxKunde.Text
                LocalSettings.Save()
            Else
                BMsgBox(Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("ActivationFailed"), MsgBoxStyle.OkOnly, Nothing)
            End If

            'Update Licensedata
            Lizenz.Initialize(TestLicense.licenseKey)

            'Display License options
            PictureBoxArrow.Image = My.Resources.br_down

            ' Unlike Load, this tests the feature and expiry directly instead of the Licensed or
            ' TestLicense flags.
            If Lizenz.Feature(Lizenz.Features.UnlimitedRunTime) Or Lizenz.ExpireDate.Subtract(Now).TotalSeconds > 0 Then

                ButtonAktivieren.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("ButtonAktivieren")

                If Lizenz.Feature(Lizenz.Features.UnlimitedRunTime) Then

                    PictureBoxArrow.Visible = True
                    LabelAktivierungstext.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("LabelAktivierungstextSuccess")
                    ' The start form's unregistered flag is cleared only here, after a successful
                    ' online activation, never on load.
                    FormStart.isUnregistered = False

                ElseIf Lizenz.ExpireDate.Subtract(Now).TotalSeconds > 0 Then

                    PictureBoxArrow.Visible = True
                    LabelAktivierungstext.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("LabelAktivierungstextSuccess")
                    FormStart.isUnregistered = False

                Else

                    If Lizenz.KeyExist Then
                        PictureBoxArrow.Visible = False
                        LabelAktivierungstext.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("LabelAktivierungstextFailure")
                    End If

                End If

            Else

                PictureBoxArrow.Visible = False
                LabelAktivierungstext.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("ProductNotActivated")

            End If

        Catch ex As Exception
            ' Any failure in the call or the refresh lands here; settings already saved before the
            ' exception stay saved.
            BMsgBox(translate("Error: ") & ex.Message & vbCr & translate("Please try again."), MsgBoxStyle.OkOnly, Nothing)
            ReportException(ex, False)
        End Try

    End Sub

#End Region

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBoxArrow.Click

        ' Both branches shift by this amount, so a control added below the arrow must be moved in
        ' both branches or the layout drifts.
        Dim Pixel As Integer = 50

        If arrowdown Then
            PictureBoxArrow.Image = My.Resources._1351163753_br_up
            ' The form grows by Pixel, and every control below the arrow moves down by the same
            ' amount to keep their relative layout.
            Me.Size = New Size(Me.Size.Width, (Me.Size.Height + (Pixel)))
            LabelKunde.Location = New Point(LabelKunde.Location.X, (LabelKunde.Location.Y + Pixel))
            LabelPassword.Location = New Point(LabelPassword.Location.X, (LabelPassword.Location.Y + Pixel))
            TextBoxKunde.Location = New Point(TextBoxKunde.Location.X, (TextBoxKunde.Location.Y + Pixel))
            TextBoxPassword.Location = New Point(TextBoxPassword.Location.X, (TextBoxPassword.Location.Y + Pixel))
            ButtonAktivieren.Location = New Point(ButtonAktivieren.Location.X, (ButtonAktivieren.Location.Y + Pixel))
            ButtonManuellAktivieren.Location = New Point(ButtonManuellAktivieren.Location.X, (ButtonManuellAktivieren.Location.Y + Pixel))
            ButtonLizenzlöschen.Location = New Point(ButtonLizenzlöschen.Location.X, (ButtonLizenzlöschen.Location.Y + Pixel))
            ButtonRequestTestAccount.Location = New Point(ButtonRequestTestAccount.Location.X, (ButtonRequestTestAccount.Location.Y + Pixel))
            btnOrder.Location = New Point(btnOrder.Location.X, (btnOrder.Location.Y + Pixel))
            btn_Import.Location = New Point(btn_Import.Location.X, (btn_Import.Location.Y + Pixel))

            Dim Runtime As String
            If Lizenz.Feature(Lizenz.Features.UnlimitedRunTime) Then
                Runtime = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("UnlimitedRuntime")
            Else
                ' The d format gives the short date pattern of the current culture.
                Runtime = Lizenz.ExpireDate.ToString("d")
            End If
            ' Combines the runtime text with the Licensed flag, which is rendered as True or
            ' False.
            LabelKeyInformation.Text = Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("Runtime") & Runtime & vbCrLf & Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("FullVersion") & Lizenz.Licensed.ToString
            arrowdown = False
        Else
            PictureBoxArrow.Image = My.Resources.br_down
            ' Reverses the expand exactly: the form shrinks and each control moves back up by
            ' Pixel.
            Me.Size = New Size(Me.Size.Width, (Me.Size.Height - (Pixel)))
            LabelKunde.Location = New Point(LabelKunde.Location.X, (LabelKunde.Location.Y - Pixel))
            LabelPassword.Location = New Point(LabelPassword.Location.X, (LabelPassword.Location.Y - Pixel))
            TextBoxKunde.Location = New Point(TextBoxKunde.Location.X, (TextBoxKunde.Location.Y - Pixel))
            TextBoxPassword.Location = New Point(TextBoxPassword.Location.X, (TextBoxPassword.Location.Y - Pixel))
            ButtonAktivieren.Location = New Point(ButtonAktivieren.Location.X, (ButtonAktivieren.Location.Y - Pixel))
            ButtonManuellAktivieren.Location = New Point(ButtonManuellAktivieren.Location.X, (ButtonManuellAktivieren.Location.Y - Pixel))
            ButtonLizenzlöschen.Location = New Point(ButtonLizenzlöschen.Location.X, (ButtonLizenzlöschen.Location.Y - Pixel))
            ButtonRequestTestAccount.Location = New Point(ButtonRequestTestAccount.Location.X, (ButtonRequestTestAccount.Location.Y - Pixel))
            btnOrder.Location = New Point(btnOrder.Location.X, (btnOrder.Location.Y - Pixel))
            btn_Import.Location = New Point(btn_Import.Location.X, (btn_Import.Location.Y - Pixel))
            LabelKeyInformation.Text = ""
            arrowdown = True
        End If
    End Sub

    Private Sub LabelKeyInformation_Click(sender As Object, e As EventArgs) Handles LabelKeyInformation.Click

    End Sub

#Region "Activate manualy"

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles ButtonManuellAktivieren.Click
        FormManualRegistration.Show()
    End Sub

#End Region

#Region "Delete license"

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles ButtonLizenzlöschen.Click
        ' Clears the stored key and customer name and saves them before the confirmation is shown.
        LocalSettings.Response = Nothing
        LocalSettings.Kunde = Nothing
        LocalSettings.Save()
        BMsgBox(Language.LanguageFormActivation(LocalSettings.CurrentLanguagePack)("LicenseDeleted"), MsgBoxStyle.OkOnly, Nothing)
        End
    End Sub

#End Region

#Region "Generate new Demo Zugang"

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles ButtonRequestTestAccount.Click
        FormRequestTestAccount.Show()
    End Sub
#End Region

    Private Sub LabelAktivierungstext_Click(sender As Object, e As EventArgs) Handles LabelAktivierungstext.Click
        ' Days truncates toward zero, so 36 hours left shows D:1 and an expired license shows a
        ' negative or zero count, followed by the last service comment.
        BMsgBox("D:" & Lizenz.ExpireDate.Subtract(Now).Days & "   C:" & txtResultCode, MsgBoxStyle.OkOnly, Nothing)
    End Sub

    Private Sub btnOrder_Click(sender As Object, e As EventArgs) Handles btnOrder.Click
        Try
            ' Starts the configured order target through the shell; if that fails, the target and
            ' the error text are shown.
            Process.Start(My.Settings.mitatix_order)
        Catch ex As Exception
            BMsgBox(My.Settings.mitatix_order & " / " & ex.Message)
        End Try
    End Sub

    Private Sub btn_Import_Click(sender As Object, e As EventArgs) Handles btn_Import.Click
        ' Using disposes the import form once its modal dialog returns, and this form then closes
        ' whatever the dialog's result.
        Using ServerSettingsSAP As New FormImport
            ServerSettingsSAP.ShowDialog()
        End Using
        Me.Close()
    End Sub

End Class
