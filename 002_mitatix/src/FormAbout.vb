''' <summary>
''' Shows the application's about dialog. On load it fills the version, product name, license text,
''' expiry date and edition labels from application info and the shared LocalSettings and Lizenz
''' state. Its buttons and links open help, support, the wizard or external pages. Failures to start
''' an external page are shown through BMsgBox instead of being thrown.
''' </summary>
Public Class FormAbout

    Private Sub LinkLabelTELMEDOR_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelTELMEDOR.LinkClicked

        ' A value of 0 shows the page in the in-app help form, 1 passes it to the system's default
        ' handler, and any other value does nothing.
        If LocalSettings.helpoption_open = 0 Then
            FormHelp.Show()
            FormHelp.LoadHelp("http://www.telmedor.de/")
        ElseIf LocalSettings.helpoption_open = 1 Then
            Try
                System.Diagnostics.Process.Start("http://www.telmedor.de/")
            Catch ex As Exception
                BMsgBox("http://www.telmedor.de/ / " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub FormAbout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub

    Private Sub ButtonSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSupport.Click
        Dim frmSupportObj As New frmSupport
        frmSupportObj.Show()
    End Sub

    Private Sub FormAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Language.LoadLanguage(Me)
        LabelVersion.Text = "Version " & Application.ProductVersion
        txtLicense.Text = LocalSettings.Response
        txtValid.Text = Lizenz.ExpireDate
        LabelTitle.Text = Application.ProductName

        ' This branch sets the final expiry text. Unlimited run time replaces the date with a
        ' fixed placeholder.
        If Lizenz.Feature(Lizenz.Features.UnlimitedRunTime) = True Then
            txtValid.Text = "99.99.9999"
        Else
            txtValid.Text = CStr(Lizenz.ExpireDate)
        End If
        If Lizenz.TestLicense = True Then LabelTestVersion.Visible = True Else LabelTestVersion.Visible = False
        If Environment.Is64BitProcess = True Then Labelx64.Visible = True Else Labelx64.Visible = False
        ' The company line is shown only for a non-empty customer name; otherwise the label keeps
        ' its designer text.
        If Not String.IsNullOrEmpty(LocalSettings.KundeName) Then
            LabelContent.Text = "Company License" & vbCr & LocalSettings.KundeName
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

    Private Sub ButtonWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWizard.Click

        ' DefaultWizard must already reference a form, or reading Visible throws. A hidden or
        ' closed wizard is replaced by a new instance, and a focus failure on the new one is
        ' ignored.
        If FormStart.DefaultWizard.Visible = False Then
            FormStart.DefaultWizard = New FormWizard
            FormStart.DefaultWizard.Show()
            Try
                FormStart.DefaultWizard.Focus()
            Catch ex As Exception
            End Try
        Else
            FormStart.DefaultWizard.Focus()
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelTestVersion.Click
    End Sub

    Private Sub btnDisclaimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisclaimer.Click
        Try
            System.Diagnostics.Process.Start(My.Settings.disclaimerURL)
        Catch ex As Exception
            BMsgBox(My.Settings.disclaimerURL & " / " & ex.Message)
        End Try
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Opens the same name-keyed help as F1.
        OpenHelp(Me.Name)
    End Sub
End Class
