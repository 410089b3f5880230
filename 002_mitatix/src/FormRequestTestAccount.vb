''' <summary>
''' Collects company and contact details so a user can ask for a test account or licence key for
''' this computer, in one of two ways. On load, the computer name, computer ID and customer fields
''' are prefilled from shared values. Both the email button and the online request button first run
''' checkdaten and stop if it fails. The email path opens the default mail client with a prepared
''' message. The online path registers the customer through a web service, stores the returned
''' customer ID in Kunde, saves it and copies it into the activation forms before closing.
''' </summary>
Public Class FormRequestTestAccount
    Dim LK As String

    ''' <summary>
    ''' F1 opens help for this form by passing the form's Name as the topic key.
    ''' </summary>
    Private Sub FormStart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then Call OpenHelp(Me.Name)
    End Sub
    Private Sub frmRequestLK_Load(
                                 sender As Object,
                                 e As EventArgs
                                 ) Handles MyBase.Load
        ' Runs before the fields are filled, so captions are translated first.
        Call LoadLanguage(CType(Me, Form))

        txComputername.Text = System.Environment.MachineName
        Dim netBIOSName As String
        netBIOSName = My.Computer.Name
        ' The computer ID and customer come from shared values set elsewhere, so the request
        ' refers to the same identity the activation forms use.
        txCOID.Text = PCID
        txCompany.Text = Kunde

        LK = Response
        ' The online request, as the online activation, only with parameter WEBACTIVATE=YES.
        ButtonSendRequest.Visible = mitatix_parameter("WEBACTIVATE", "NO") = "YES"
        ' The "or" label only makes sense beside a second option, so it follows the request
        ' button's visibility.
        LabelOR.Visible = ButtonSendRequest.Visible
    End Sub
    ''' <summary>
    ''' Returns False if company, name or email is missing. Only the last failing field is named in
    ''' the message: with a blank company and a name of "?", the user is asked for "Your Name".
    ''' Street, city, postcode and country are filled with dashes instead of being rejected.
    ''' </summary>
    Public Function checkdaten() As Boolean
        checkdaten = True
        Dim checkmessage As String = ""

        'Telefonnnummer überprüfen---------------------
        If txTelefon.Text.StartsWith("+00", StringComparison.Ordinal) Then txTelefon.Text = "+99 99999"

        '----------------------- Kundendaten

        If txCompany.Text = "?" Or txCompany.Text = "" Then
            checkdaten = False
            checkmessage = translate("Your Company")
        Else
        End If

        If txStreet.Text = "?" Or txStreet.Text = "" Then
            txStreet.Text = "------"
        Else
        End If

        If txOrt.Text = "?" Or txOrt.Text = "" Then
            txOrt.Text = "------"
        Else
        End If

        If txPLZ.Text = "?" Or txPLZ.Text = "" Then
            txPLZ.Text = "----"
        Else
        End If

        If txLand.Text = "?" Or txLand.Text = "" Then
            txLand.Text = "----"
        Else
        End If

        If txName.Text = "?" Then
            checkdaten = False
            checkmessage = translate("Your Name")
        Else
        End If

        ' The exact placeholder "?@?.?" counts as missing.
        If txEMail.Text = "?@?.?" Then
            checkdaten = False
            checkmessage = translate("Your Email")
        Else
        End If


        'Fehlermeldung falls irgendwas fehl ist

        If Not checkdaten Then BMsgBox(translate("Please enter ") & checkmessage & translate(", thank you."), MsgBoxStyle.OkOnly, Nothing)

    End Function

    Private Sub btnEMAIL_Click(sender As Object, e As EventArgs) Handles btnEMAIL.Click

        Dim email As String = "licensing@vendor.example"
        Dim con As String = ""

        If Not checkdaten() Then Exit Sub

        If Me.chkContactUs.Checked = True Then con = "Please contact me for further information."

        Try

            ' %0A is an encoded line feed, so each field lands on its own line in the mail body.
            System.Diagnostics.Process.Start("mailto:" & email &
"?subject=Request MITATIX Test License Key for Computer ID " & txCOID.Text &
"&body=Please send us a MITATIX Test License Key for  %0A%0ACompany: " & txCompany.Text & " %0A%0AAddress: " & txStreet.Text & "  " & txPLZ.Text & " " & txOrt.Text & "    " & txLand.Text & " %0A%0APC     : " & txComputername.Text & "%0A%0AContact: " & txName.Text & "%0A%0AEMail: " & txEMail.Text & "%0A%0ATelephone: " & txTelefon.Text & "%0A%0A" & con)

        Catch ex As Exception
            BMsgBox(translate("Error calling Email. Please contact send the request by email to register@vendor.example with reference to the Computer ID ") & txCOID.Text, MsgBoxStyle.OkOnly, Nothing)
        End Try


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonSendRequest.Click
        Dim myWebX As WebRefService.TraXSIconWebService = New WebRefService.TraXSIconWebService
        Dim RequestAccountResult As WebRefService.SvcCustomerResult

        If Not checkdaten() Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        'Hier passiert die Verbindung zur Web-Schnittstelle. Es wird ein neuer Kunde gemeldet und dessen Credentials zurückgegeben

        RequestAccountResult = myWebX.svcCustomer(txCompany.Text, txStreet.Text, txOrt.Text, txPLZ.Text, txLand.Text, txName.Text, txEMail.Text, "", "", txTelefon.Text, "", "MITATIX")

        Me.Cursor = Me.DefaultCursor
        ' A nonzero resultCode means failure, and the service's comment text is shown to the user.
        If RequestAccountResult.resultCode <> 0 Then
            BMsgBox(translate("Request failed: ") & RequestAccountResult.comment, MsgBoxStyle.OkOnly, Nothing)
        Else
            BMsgBox(translate("Your Account ") & RequestAccountResult.cidk &
                    translate(" was requested. You will receive an Email soon with the Password."), MsgBoxStyle.OkOnly, Nothing)
            ' Kunde is set before LocalSettings.Save is called, so the save runs with the new
            ' customer ID.
            Kunde = RequestAccountResult.cidk
            Call LocalSettings.Save()

            'Neuen Kunden als vorbelegt in allen Formularen eintragen
            Try
                ' Each form is updated in its own Try, so an error in one still lets the other
                ' update and the dialog close.
                FormActivation.TextBoxKunde.Text = Kunde
            Catch ex As Exception
            End Try

            Try
                FormNoActivation.TextBoxKunde.Text = Kunde
            Catch ex As Exception
            End Try

            Me.Close()
        End If
    End Sub

End Class
