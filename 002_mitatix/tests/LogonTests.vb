Imports SAP.Middleware.Connector

''' <summary>
''' SAP logon in both modes with the stand-in's sample user (stubs/SAPSystem/data/system.txt),
''' saving its password and the silent logon from the saved row. Dialogs are answered from a timer
''' that runs inside their modal loop.
''' </summary>
Public Class LogonTests
    Implements IDisposable

    ''' <summary>
    ''' These logon values match the sample user that the SAP system in this test setup accepts.
    ''' </summary>
    Private Const Host As String = "sapserver", SysNr As String = "00", Client As String = "100"
    Private Const User As String = "RFCUSER", Password As String = "Secret1"

    Private ReadOnly forms As Global.mitatix.My.MyProject.MyForms = Global.mitatix.My.MyProject.Forms
    ''' <summary>
    ''' Pending answers as pairs of form name and action; the timer handles them strictly in the
    ''' order they were queued.
    ''' </summary>
    Private ReadOnly answers As New Queue(Of Tuple(Of String, Action(Of Form)))
    ''' <summary>
    ''' A WinForms timer ticks from the UI message loop, so its actions can change controls directly
    ''' without Invoke.
    ''' </summary>
    Private WithEvents AnswerTimer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Ticks spent waiting for the form at the head of the queue; 300 ticks at 50 ms is about 15
    ''' seconds.
    ''' </summary>
    Private waited As Integer
    ''' <summary>
    ''' Field initializers run before the constructor body, so this holds the values from before New
    ''' changes them, and Dispose puts them back.
    ''' </summary>
    Private ReadOnly settings() As Object = {LocalSettings.UseNco, LocalSettings.Log, LocalSettings.DebugLevel}

    Public Sub New()
        ' A fresh configuration database per test, with logging on, because several tests look for
        ' logtab entries; the NCo state is cleared so no connection from an earlier test is
        ' reused.
        TestDatabase.OpenNew()
        LocalSettings.Log = True
        LocalSettings.DebugLevel = 5
        NCoDestConnected = False
        NCoDestParameter = New RfcConfigParameters
        NcoConnID = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Background goes back to True because single tests turn it off to let message boxes
        ' appear; the data folder variable is removed and a new Sap object replaces the old one,
        ' so the next test starts unconnected.
        AnswerTimer.Dispose()
        Background = True
        server.Disconnect()
        forms.FormSAPNcoLogin = Nothing
        forms.FormSavePassword = Nothing
        forms.FormChangeSAPCon = Nothing
        forms.formConnections = Nothing
        forms.FormStart = Nothing
        Environment.SetEnvironmentVariable("SAPSYSTEM_DATA", Nothing)
        LocalSettings.UseNco = settings(0)
        LocalSettings.Log = settings(1)
        LocalSettings.DebugLevel = settings(2)
        server = New Sap
    End Sub

    ''' <summary>Runs act once on the next visible form of that name (or type name), in order.</summary>
    Private Sub Answer(name As String, act As Action(Of Form))
        ' Start is called on every enqueue; starting a timer that is already running has no
        ' effect.
        answers.Enqueue(Tuple.Create(name, act))
        AnswerTimer.Start()
    End Sub

    Private Sub AnswerTimer_Tick(sender As Object, e As EventArgs) Handles AnswerTimer.Tick
        If answers.Count = 0 Then Return
        ' Only the head of the queue is matched, against the form's Name or its type name, so
        ' answers cannot be taken out of order.
        Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso (x.Name = answers.Peek.Item1 OrElse x.GetType.Name = answers.Peek.Item1))
        If f IsNot Nothing Then
            waited = 0
            answers.Dequeue().Item2.Invoke(f)
        Else
            waited += 1
            ' After the time limit the pending answers are dropped, and closing every modal form
            ' ends any ShowDialog that is still blocking, so the test fails instead of hanging.
            If waited > 300 Then
                answers.Clear()
                For Each m As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                    m.Close()
                Next
            End If
        End If
    End Sub

    Private Sub AnswerNcoLogin(pw As String, Optional save As Boolean = False)
        Answer("FormSAPNcoLogin", Sub(f)
                                      Dim d = DirectCast(f, Global.mitatix.FormSAPNcoLogin)
                                      d.TextBoxHost.Text = Host
                                      d.TextBoxSysnum.Text = SysNr
                                      d.TextBoxMandant.Text = Client
                                      d.TextBoxBenutzer.Text = User
                                      d.TextBoxKennwort.Text = pw
                                      ' When save is ticked, the logon goes on to the save
                                      ' password dialog, which then needs its own answer.
                                      d.CheckBoxSave.Checked = save
                                      d.ButtonLogin.PerformClick()
                                  End Sub)
    End Sub

    ''' <summary>The SAP GUI stand-in's own logon dialog; Nothing cancels it.</summary>
    Private Sub AnswerGuiLogin(pw As String)
        Answer("SAPLogonDialog", Sub(f)
                                     If pw Is Nothing Then
                                         DirectCast(f.Controls("ButtonCancel"), Button).PerformClick()
                                         Return
                                     End If
                                     ' The Controls indexer looks only at the form's direct
                                     ' children, so these names must belong to controls placed
                                     ' directly on the dialog.
                                     f.Controls("TextBoxApplicationServer").Text = Host
                                     f.Controls("TextBoxSystemNumber").Text = SysNr
                                     f.Controls("TextBoxClient").Text = Client
                                     f.Controls("TextBoxUser").Text = User
                                     f.Controls("TextBoxPassword").Text = pw
                                     f.Controls("TextBoxLanguage").Text = "EN"
                                     DirectCast(f.Controls("ButtonOK"), Button).PerformClick()
                                 End Sub)
    End Sub

    Private Sub AnswerSavePassword(pw As String, Optional pcKey As Boolean = False)
        Answer("FormSavePassword", Sub(f)
                                       Dim d = DirectCast(f, Global.mitatix.FormSavePassword)
                                       d.TextBoxPasswort.Text = pw
                                       ' With pcKey the password is stored with the PC key, which
                                       ' the password list test reads back as pc set to true.
                                       d.CheckBoxPcVerschlüsselung.Checked = pcKey
                                       d.ButtonSpeichern.PerformClick()
                                   End Sub)
    End Sub

    Private Sub UseMode(nco As Boolean)
        LocalSettings.UseNco = nco
        ' A new Sap object is created after the switch so nothing from an earlier mode or
        ' connection remains.
        server = New Sap
    End Sub

    ''' <summary>
    ''' Returns the connsap row with that id; a deleted row gives a RecordCount of 0.
    ''' </summary>
    Private Function Row(id As Integer) As ADODB.Recordset
        Return DBexecute("SELECT * FROM connsap WHERE id = ?", id)
    End Function

    Private Function Logged(text As String) As Boolean
        Return DBexecute("SELECT id FROM logtab WHERE stext = ?", text).RecordCount > 0
    End Function

    <Fact>
    Public Sub NcoLogonWithSampleUserSavesRowAndShowsIt()
        UseMode(True)
        AnswerNcoLogin(Password)

        ' SAPlogin shows its logon dialog modally, and the queued answer fills it in from the
        ' timer.
        Assert.True(forms.FormStart.SAPlogin())

        Assert.True(SAPConnected())
        ' Exactly one connsap row exists for this logon, and its id is the one NCo now uses.
        Dim rs = DBexecute("SELECT id FROM connsap WHERE client = ? AND applicationserver = ? AND sysnum = ? AND suser = ?", Client, Host, SysNr, User)
        Assert.Equal(1, rs.RecordCount)
        Assert.Equal(CInt(rs("id").Value), NcoConnID)
        ' The text is built as id, two spaces, client, one space, user, e.g. "1  100 RFCUSER".
        Assert.Equal(NcoConnID & "  " & Client & " " & User, server.sapconnIDtext)
    End Sub

    <Fact>
    Public Sub NcoLogonWithWrongPasswordIsRefused()
        UseMode(True)
        AnswerNcoLogin("wrong")

        Assert.False(forms.FormStart.SAPlogin())

        Assert.False(SAPConnected())
        Assert.True(Logged("Logon failed."))
        ' A refused logon saves no connsap row.
        Assert.Equal(0, DataBase.Execute("SELECT id FROM connsap").RecordCount)
    End Sub

    <Fact>
    Public Sub SapGuiLogonWithSampleUserSavesRowAndShowsIt()
        UseMode(False)
        AnswerGuiLogin(Password)

        Assert.True(forms.FormStart.SAPlogin())

        Assert.True(SAPConnected())
        Dim rs = Row(server.sapconnID)
        Assert.Equal(User, rs("suser").Value)
        Assert.Equal(Host, rs("applicationserver").Value)
        Assert.Equal(server.sapconnID & "  " & Client & " " & User, server.sapconnIDtext)
    End Sub

    <Fact>
    Public Sub SapGuiLogonWithWrongPasswordIsRefused()
        UseMode(False)
        AnswerGuiLogin("wrong")
        ' The refused logon shows the dialog again; the second queued answer cancels it so
        ' SAPlogin can return.
        AnswerGuiLogin(Nothing)

        Assert.False(forms.FormStart.SAPlogin())

        Assert.False(SAPConnected())
        Assert.True(Logged("Logon failed."))
    End Sub

    <Fact>
    Public Sub NcoSavedPasswordGivesSilentLogon()
        UseMode(True)
        AnswerNcoLogin(Password, save:=True)
        AnswerSavePassword(Password)
        Assert.True(forms.FormStart.SAPlogin())
        Dim id As Integer = NcoConnID

        Dim rs = Row(id)
        ' Without the PC key box the password is encrypted with the NCo-mode key and pc stays
        ' false.
        Assert.Equal(AES_Encrypt(Password, "<fallback-key>"), rs("sappassword").Value)
        Assert.False(CBool(rs("pc").Value))
        Assert.True(Logged("Password successfully saved"))

        ' The connection state is cleared so CreateNCoDest has to read row id and decrypt its
        ' saved password.
        NCoDestConnected = False
        NCoDestParameter = New RfcConfigParameters
        Assert.True(CreateNCoDest(id, True))
        Assert.Equal(Password, NCoDestParameter("PASSWD"))
    End Sub

    <Fact>
    Public Sub NcoSilentSaveOfPasswordGivesSilentLogon()
        UseMode(True)
        Dim p As New RfcConfigParameters
        p("CLIENT") = Client : p("ASHOST") = Host : p("SYSNR") = SysNr : p("USER") = User : p("PASSWD") = Password : p("LANG") = "EN"

        ' Saves the parameters without any dialog and sets NcoConnID to the saved row, which the
        ' next line relies on.
        Assert.True(SaveSapLoginData(p, True, True))

        Assert.True(CreateNCoDest(NcoConnID, True))
        Assert.Equal(Password, NCoDestParameter("PASSWD"))
    End Sub

    <Fact>
    Public Sub SapGuiPasswordSavedFromChangeConnectionGivesSilentLogon()
        UseMode(False)
        AnswerGuiLogin(Password)
        Assert.True(forms.FormStart.SAPlogin())
        Dim id As Integer = server.sapconnID

        forms.FormChangeSAPCon.Show()
        ' The answer is queued before the click because the click opens the save dialog modally.
        AnswerSavePassword(Password)
        forms.FormChangeSAPCon.ButtonSavePassword.PerformClick()

        Dim rs = Row(id)
        ' In SAP GUI mode the saved password is encrypted with "test123", and a new Sap object
        ' then connects from the row alone.
        Assert.Equal(AES_Encrypt(Password, "test123"), rs("sappassword").Value)
        server = New Sap
        Assert.True(server.Connect(True, True, id))
        Assert.True(SAPConnected())
    End Sub

    <Fact>
    Public Sub ChangeConnectionLogsOnWithThePickedSavedRow()
        Dim data As String = Path.Combine(Path.GetTempPath(), "mitatix-sap-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(data)
        ' A private copy of the sample system data with one more user, OTHERUSER with password
        ' Other1 for client 100, which the environment variable below points the SAP system to.
        File.WriteAllText(Path.Combine(data, "system.txt"), File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "system.txt")) & vbLf & "user;100;OTHERUSER;Other1" & vbLf)
        Environment.SetEnvironmentVariable("SAPSYSTEM_DATA", data)
        ' Inserted first, this row gets id 1, so the later logon creates row 2, as asserted.
        DBexecute("INSERT INTO connsap (client, applicationserver, sysnum, suser, lang) VALUES (?, ?, ?, ?, ?)", Client, Host, SysNr, "OTHERUSER", "DE")
        UseMode(True)
        AnswerNcoLogin(Password)
        Assert.True(forms.FormStart.SAPlogin())
        Assert.Equal(2, NcoConnID)

        forms.FormChangeSAPCon.Show()
        Dim picked As String = Nothing
        Answer("FormSAPNcoLogin", Sub(f)
                                      Dim d = DirectCast(f, Global.mitatix.FormSAPNcoLogin)
                                      d.ComboBoxSystem.SelectedIndex = 0
                                      ' Picking the first saved entry fills in row 1's data: user
                                      ' OTHERUSER, language DE and an empty password, because the
                                      ' row has none.
                                      picked = d.TextBoxBenutzer.Text & " " & d.TextBoxSprache.Text & " " & d.TextBoxKennwort.Text
                                      d.TextBoxKennwort.Text = "Other1"
                                      d.ButtonLogin.PerformClick()
                                  End Sub)
        forms.FormChangeSAPCon.ButtonChangeConnection.PerformClick()

        Assert.Equal("OTHERUSER DE ", picked)
        ' The logon reuses saved row 1 instead of adding a new one.
        Assert.Equal(1, NcoConnID)
        Assert.True(SAPConnected())
        Assert.EndsWith("OTHERUSER", server.sapconnIDtext)
    End Sub

    <Fact>
    Public Sub ConfirmationMustMatchTheLogonPasswordAndStopsAfterThreeTries()
        ' Row 1 has no password yet; ShowDialog takes the logon password that the confirmation
        ' must match and the row to save into.
        DBexecute("INSERT INTO connsap (client, applicationserver, sysnum, suser) VALUES (?, ?, ?, ?)", Client, Host, SysNr, User)
        Answer("FormSavePassword", Sub(f)
                                       Dim d = DirectCast(f, Global.mitatix.FormSavePassword)
                                       For i As Integer = 1 To 3
                                           ' The entries Secret2 to Secret4 all differ from the
                                           ' logon password, so each click is refused, and the
                                           ' third refusal ends the dialog.
                                           d.TextBoxPasswort.Text = "Secret" & i + 1
                                           d.ButtonSpeichern.PerformClick()
                                       Next
                                   End Sub)

        forms.FormSavePassword.ShowDialog(Password, 1)

        ' After three failures the password stays NULL.
        Assert.True(IsDBNull(Row(1)("sappassword").Value))
        Assert.True(Logged("Wrong password, please enter the correct password."))
        Assert.True(Logged("Wrong password. You have entered a wrong password too many times, the password was not saved."))
    End Sub

    <Fact>
    Public Sub PasswordListDeletesPasswordsAndConnectionsButKeepsConnectionOne()
        UseMode(True)
        For Each u As String In {User, "OTHERUSER"}
            ' The two rows get ids 1 and 2, which match grid rows 0 and 1.
            DBexecute("INSERT INTO connsap (client, applicationserver, sysnum, suser, lang, rout, sappassword, pc) VALUES (?, ?, ?, ?, ?, ?, ?, ?)", Client, Host, SysNr, u, "EN", "", AES_Encrypt("old", "<fallback-key>"), "0")
        Next
        Dim list = forms.formConnections
        list.Show()
        Dim mark = Sub(index As Integer)
                       list.DataGridViewConnections.ClearSelection()
                       list.DataGridViewConnections.Rows(index).Selected = True
                   End Sub

        mark(1)
        list.ButtonDeletePassword.PerformClick()
        ' Deleting a password leaves an empty string, not NULL, and the other row keeps its own.
        Assert.Equal("", Row(2)("sappassword").Value)
        Assert.NotEqual("", Row(1)("sappassword").Value)

        mark(0)
        list.ButtonDeleteConnection.PerformClick()
        ' Connection 1 cannot be deleted: the row is still there after the click.
        Assert.Equal(1, Row(1).RecordCount)

        ' Background is turned off so the confirmation box appears; the timer answers it Yes, and
        ' row 2 with its grid line is removed.
        Background = False
        Answer("MessageBoxForm", Sub(f) f.DialogResult = DialogResult.Yes)
        mark(1)
        list.ButtonDeleteConnection.PerformClick()
        Background = True
        Assert.Equal(0, Row(2).RecordCount)
        Assert.Equal(1, list.DataGridViewConnections.Rows.Count)

        AnswerSavePassword(Password, pcKey:=True)
        mark(0)
        list.ButtonNewPassword.PerformClick()
        ' The new password is stored with the PC key, and a silent logon from row 1 can still
        ' decrypt it.
        Assert.True(CBool(Row(1)("pc").Value))
        Assert.True(CreateNCoDest(1, True))
    End Sub
End Class
