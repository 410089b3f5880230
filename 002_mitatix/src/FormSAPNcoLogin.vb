Imports SAP.Middleware.Connector

''' <summary>
''' Logon dialog of the .NET Connector: fills the caller's parameters, tries the logon and returns
''' 0 when connected, 1 when the logon failed, 3 when cancelled.
''' </summary>
Public Class FormSAPNcoLogin
    ''' <summary>
    ''' The caller's parameter object. The login button writes the entered values into it in place,
    ''' so the caller sees them after ShowDialog returns.
    ''' </summary>
    Private parameters As RfcConfigParameters
    ''' <summary>
    ''' Set to 3 on every ShowDialog. Only the login button changes it (to 0 or 1), so closing the
    ''' window in any other way returns 3.
    ''' </summary>
    Private result As Integer
    ''' <summary>
    ''' One array per connsap row, kept in the same order as the combo box items, so SelectedIndex
    ''' indexes this list directly. It is cleared and refilled together with the combo.
    ''' </summary>
    Private savedRows As New List(Of String())

    Public Overloads Function ShowDialog(p As RfcConfigParameters) As Integer
        parameters = p
        result = 3
        ' The fields are prefilled only when the parameters already carry a user. Otherwise the
        ' text boxes keep whatever they held from the previous showing.
        If p("USER") <> "" Then
            TextBoxMandant.Text = p("CLIENT")
            TextBoxBenutzer.Text = p("USER")
            TextBoxSprache.Text = p("LANG")
            TextBoxHost.Text = p("ASHOST")
            TextBoxSysnum.Text = p("SYSNR")
            TextBoxSAPRouter.Text = p("SAPROUTER")
        End If
        TextBoxKennwort.Text = ""
        ComboBoxSystem.Items.Clear()
        savedRows.Clear()
        Try
            ' The column order fixes the array positions: 0 id, 1 client, 2 user, 3 host, 4 system
            ' number, 5 language, 6 router. SelectedIndexChanged reads the values by these
            ' positions.
            Dim rs As ADODB.Recordset = DataBase.Execute("SELECT id, client, suser, applicationserver, sysnum, lang, rout FROM connsap ORDER BY id")
            Do Until rs.EOF
                Dim row As String() = {rs("id").Value.ToString, rs("client").Value.ToString, rs("suser").Value.ToString, rs("applicationserver").Value.ToString, rs("sysnum").Value.ToString, rs("lang").Value.ToString, rs("rout").Value.ToString}
                savedRows.Add(row)
                ' The item shows positions 0 to 4 separated by spaces. For example,
                ' {"1","100","U1","h1","00","DE",""} is listed as "1 100 U1 h1 00".
                ComboBoxSystem.Items.Add(row(0) & " " & row(1) & " " & row(2) & " " & row(3) & " " & row(4))
                rs.MoveNext()
            Loop
        Catch ex As Exception
            ' A failed read is reported, but the dialog still opens with an empty list, so the
            ' values can still be typed by hand.
            ReportException(ex, True)
        End Try
        MyBase.ShowDialog()
        Return result
    End Function

    Private Sub FormSAPNcoLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLanguage(Me)
    End Sub

    Private Sub ComboBoxSystem_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSystem.SelectedIndexChanged
        ' SelectedIndex is -1 when the list has no selection, which would not index savedRows.
        If ComboBoxSystem.SelectedIndex < 0 Then Return
        Dim row As String() = savedRows(ComboBoxSystem.SelectedIndex)
        TextBoxMandant.Text = row(1)
        TextBoxBenutzer.Text = row(2)
        TextBoxHost.Text = row(3)
        TextBoxSysnum.Text = row(4)
        ' An empty saved language keeps the language already in the box.
        If row(5) <> "" Then TextBoxSprache.Text = row(5)
        TextBoxSAPRouter.Text = row(6)
        ' Saved rows carry no password, so it is cleared and the cursor is placed there for
        ' typing.
        TextBoxKennwort.Text = ""
        TextBoxKennwort.Focus()
    End Sub

    Private Sub ButtonLogin_Click(sender As Object, e As EventArgs) Handles ButtonLogin.Click
        ' Every value except the password is trimmed. The password is passed exactly as typed, so
        ' leading or trailing spaces in it are kept.
        parameters("CLIENT") = TextBoxMandant.Text.Trim
        parameters("USER") = TextBoxBenutzer.Text.Trim
        parameters("PASSWD") = TextBoxKennwort.Text
        parameters("LANG") = TextBoxSprache.Text.Trim
        parameters("ASHOST") = TextBoxHost.Text.Trim
        parameters("SYSNR") = TextBoxSysnum.Text.Trim
        parameters("SAPROUTER") = TextBoxSAPRouter.Text.Trim
        Try
            ' Any exception, whether from building the destination or from the ping, gives result
            ' 1 and a logged warning. The dialog closes in both cases, so a failed logon is not
            ' retried here.
            RfcDestinationManager.GetDestination(parameters).Ping()
            result = 0
        Catch ex As Exception
            LogEntry("SAP Login: " & ex.Message, LogTypes.LogTypWarning)
            result = 1
        End Try
        Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    Private Sub FormSAPNcoLogin_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub
End Class
