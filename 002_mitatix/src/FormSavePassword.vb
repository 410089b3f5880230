''' <summary>
''' Stores the SAP password of one connsap row encrypted for unattended logons. When the caller
''' passes the password it just logged on with, the typed one must match it.
''' </summary>
Public Class FormSavePassword
    Private ownId As Integer
    Private connsapId As Integer
    Private knownPassword As String
    Private wrongTries As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(connsapId As Integer)
        InitializeComponent()
        ownId = connsapId
    End Sub

    ''' <summary>
    ''' password: the one to confirm, or Nothing; connsapId 0 means the id given to the constructor
    ''' (else the current connection).
    ''' </summary>
    Public Overloads Function ShowDialog(password As String, connsapId As Integer) As DialogResult
        knownPassword = password
        Me.connsapId = If(connsapId > 0, connsapId, If(ownId > 0, ownId, GetSAPConnectionID()))
        wrongTries = 0
        TextBoxPasswort.Text = ""
        CheckBoxPasswortAnzeigen.Checked = False
        Return ShowDialog()
    End Function

    Private Sub FormSavePassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLanguage(Me)
    End Sub

    Private Sub CheckBoxPasswortAnzeigen_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPasswortAnzeigen.CheckedChanged
        TextBoxPasswort.UseSystemPasswordChar = Not CheckBoxPasswortAnzeigen.Checked
    End Sub

    Private Sub ButtonSpeichern_Click(sender As Object, e As EventArgs) Handles ButtonSpeichern.Click
        If knownPassword IsNot Nothing AndAlso TextBoxPasswort.Text <> knownPassword Then
            wrongTries += 1
            TextBoxPasswort.Text = ""
            If wrongTries < 3 Then
                LMsgBox("Wrong password, please enter the correct password.", LogTypes.LogTypWarning)
            Else
                LMsgBox("Wrong password. You have entered a wrong password too many times, the password was not saved.", LogTypes.LogTypWarning)
                DialogResult = DialogResult.Cancel
            End If
            Return
        End If
        Dim pc As String = If(CheckBoxPcVerschlüsselung.Checked, "1", "0")
        ' The fixed key is the one of the logon path that reads it back (NcoModule or Sap.vb).
        Dim key As String = If(pc = "1", Lizenz.PCID, If(LocalSettings.UseNco, "<fallback-key>", "test123"))
        Try
            DBexec(True, "UPDATE connsap SET sappassword = ?, pc = ? WHERE id = ?", AES_Encrypt(TextBoxPasswort.Text, key), pc, connsapId)
            LMsgBox("Password successfully saved")
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ButtonAbbrechen_Click(sender As Object, e As EventArgs) Handles ButtonAbbrechen.Click
        Close()
    End Sub

    Private Sub FormSavePassword_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub
End Class
