Imports System.Reflection

''' <summary>
''' Activation, options and the support report, each through the form the user opens. The licence
''' server stand-in refuses; no key is made: wrong keys are arbitrary strings.
''' </summary>
Public Class ActivationTests
    Implements IDisposable

    ''' <summary>
    ''' An arbitrary string, not a real key: it is typed into FormManualRegistration and also sent
    ''' in an ACTIVATE import line, where the expected message echoes it back unchanged.
    ''' </summary>
    Private Const WrongKey As String = "WRONG-KEY-0123456789ABCDEF012345"
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test takes its own snapshot of the
    ''' settings file before it runs.
    ''' </summary>
    Private ReadOnly settingsFile As String = LocalSettings.getSettingsFilePath()
    ''' <summary>
    ''' Nothing means no settings file existed before the test, so Dispose deletes whatever file the
    ''' test's saves created.
    ''' </summary>
    Private ReadOnly savedSettings As Byte() = If(File.Exists(settingsFile), File.ReadAllBytes(settingsFile), Nothing)

    ''' <summary>
    ''' Puts the settings file back as it was and reads it as the next start does.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deleting the file, rather than writing an empty one, makes the next read leave every
        ' field at its initialiser value, because the shared constructor returns as soon as the
        ' file is missing.
        If savedSettings Is Nothing Then File.Delete(settingsFile) Else File.WriteAllBytes(settingsFile, savedSettings)
        ReadSettingsFile()
    End Sub

    Private Shared Sub ReadSettingsFile()
        ' VB compiles the shared field initialisers into the type initializer. Invoking it
        ' directly therefore resets every field to its default and then applies the file, as a
        ' fresh start would. The runtime on its own runs it only once per process.
        GetType(LocalSettings).TypeInitializer.Invoke(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs action with message boxes on; returns the text of each box shown, closing it. Mono's
    ''' message box form keeps its text in the field msgbox_text.
    ''' </summary>
    Private Shared Function Messages(action As Action) As List(Of String)
        ' Filled on the UI thread by the timer. It is read only after the action returns.
        Dim texts As New List(Of String)
        ' A WinForms timer ticks only while a message loop pumps. The modal loop of each MsgBox
        ' raised by action keeps it ticking, and that is how a box gets closed instead of blocking
        ' the test.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' The open forms are snapshotted with ToArray because closing a
                                   ' form changes Application.OpenForms while it is being
                                   ' enumerated.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       ' Only message box forms carry this non-public field. Other
                                       ' open forms, such as the form under test, are skipped.
                                       Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If text IsNot Nothing Then
                                           texts.Add(CStr(text.GetValue(f)))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        ' Background is restored in Finally, so the following tests run with it True even when
        ' action throws.
        Background = False
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            Background = True
        End Try
        Return texts
    End Function

    Private Shared Function Refusal() As String
        Return New WebRefService.WellaNorWebService().checkLicense("ACME", "secret", "MITATIX", Lizenz.PCID, My.Computer.Name).comment
    End Function

    Private Shared Sub WebActivate()
        ' This parameter row switches on online activation. The first part of the refusal test
        ' runs FormNoActivation without it.
        DataBase.Execute("INSERT INTO mitatix_parameter (t3parameter, t3value) VALUES ('WEBACTIVATE', 'YES')")
    End Sub

    <Fact>
    Public Sub RefusedActivationLeavesTheProgramUnregisteredAndShowsWhy()
        TestDatabase.OpenNew()
        ' Cleared so that the assertion at the end shows the refused activation stored no
        ' response.
        LocalSettings.Response = ""
        Dim plain As New FormNoActivation
        ' Showing runs the form's load logic. The form is then hidden, not closed, for the reason
        ' given below.
        plain.Show()
        plain.Hide()
        Assert.False(plain.ButtonActivate.Visible)

        WebActivate()
        ' Closing FormNoActivation without an activation ends the program: it is only hidden.
        Dim form As New FormNoActivation
        form.Show()
        form.TextBoxKunde.Text = "ACME"
        form.TextBoxPassword.Text = "secret"
        ' The click is expected to raise exactly one message box, whose text is captured here.
        Dim shown As List(Of String) = Messages(Sub() form.ButtonActivate.PerformClick())
        form.Hide()

        Assert.Single(shown)
        ' StartsWith is used because the box may continue after the server's comment.
        Assert.StartsWith("Activation failed: " & Refusal(), shown(0))
        ' Neither a full licence nor a test licence may have been granted.
        Assert.False(Lizenz.Licensed Or Lizenz.TestLicense)
        Assert.Equal("", LocalSettings.Response)
    End Sub

    <Fact>
    Public Sub OnlineActivationInTheRegistrationFormIsRefused()
        TestDatabase.OpenNew()
        WebActivate()
        LocalSettings.Response = ""
        Dim form As New FormActivation
        form.Show()
        form.TextBoxKunde.Text = "ACME"
        form.TextBoxPassword.Text = "secret"
        Dim shown As List(Of String) = Messages(Sub()
                                                    form.ButtonAktivieren.PerformClick()
                                                    ' The label's click handler is non-public, so it is
                                                    ' invoked through reflection. Its message box
                                                    ' becomes the second captured text.
                                                    form.GetType().GetMethod("LabelAktivierungstext_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {form.LabelAktivierungstext, EventArgs.Empty})
                                                End Sub)
        form.Close()

        ' Index 0 is the EN table, the default of CurrentLanguagePack, so the texts are the
        ' English ones.
        Assert.Equal(LanguageFormActivation(0)("ActivationFailed"), shown(0))
        Assert.EndsWith("C:" & Refusal(), shown(1))
        Assert.Equal(LanguageFormActivation(0)("ProductNotActivated"), form.LabelAktivierungstext.Text)
        Assert.False(Lizenz.Licensed Or Lizenz.TestLicense)
    End Sub

    <Fact>
    Public Sub AWrongKeyTypedInIsRefused()
        TestDatabase.OpenNew()
        ' A customer is set for the key check to work with, while KundeName and Response start
        ' empty.
        LocalSettings.Kunde = "ACME"
        LocalSettings.KundeName = ""
        LocalSettings.Response = ""
        ' Both a full-length wrong key and a short one must be refused, each by a new form
        ' instance.
        For Each key As String In {WrongKey, "abc"}
            Dim form As New FormManualRegistration
            form.Show()
            form.TextBoxLicenceKey.Text = key
            form.ButtonCheck.PerformClick()
            form.Close()
            Assert.False(Lizenz.Licensed Or Lizenz.TestLicense)
            Assert.Equal("", LocalSettings.Response)
        Next
        ' Exactly two failure rows are expected in logtab, one per key, matched against the
        ' translated failure text.
        Assert.Equal(2, CInt(DBexecute("SELECT COUNT(*) AS n FROM logtab WHERE stext = ?", translate("Aktivierung fehlgeschlagen!"))("n").Value))
    End Sub

    <Fact>
    Public Sub ImportRunsItsSqlLinesAndRefusesAWrongKey()
        TestDatabase.OpenNew()
        DataBase.Execute("INSERT INTO mitatix_parameter (t3parameter, t3value) VALUES ('MAILTOSUPPORT', 'help@example.org')")
        ' The import starts with the export of the parameters (frmSupport, F11).
        Dim import As New FormImport
        ' These changes come after the export taken when the form was constructed. Running the
        ' import must therefore bring back MAILTOSUPPORT and leave REPORTLINES absent.
        DataBase.Execute("DELETE FROM mitatix_parameter")
        DataBase.Execute("INSERT INTO mitatix_parameter (t3parameter, t3value) VALUES ('REPORTLINES', '9')")
        import.Show()
        import.btnImportExec.PerformClick()
        Assert.Equal("help@example.org", Funktionen.mitatix_parameter("MAILTOSUPPORT"))
        Assert.Null(Funktionen.mitatix_parameter("REPORTLINES"))

        LocalSettings.Response = ""
        Dim activate As New FormImport
        ' An import line is an action, then §, then its argument. The failure message repeats the
        ' whole argument, "WRONG-KEY-…;ACME;".
        activate.textImport.Text = "ACTIVATE§" & WrongKey & ";ACME;"
        activate.Show()
        Dim shown As List(Of String) = Messages(Sub() activate.btnImportExec.PerformClick())
        Assert.False(Lizenz.Licensed Or Lizenz.TestLicense)
        Assert.Equal({"Activation failed: " & WrongKey & ";ACME;"}, shown)

        ' A mistyped action stops the import before the lines after it.
        Dim typo As New FormImport
        ' SLQ is not a known action, so the import stops at the first line. The second line's
        ' DELETE never runs, which the surviving MAILTOSUPPORT proves.
        typo.textImport.Text = "SLQ§DELETE FROM mitatix_parameter" & vbCrLf & "SQL§DELETE FROM mitatix_parameter"
        typo.Show()
        typo.btnImportExec.PerformClick()
        Assert.Equal("help@example.org", Funktionen.mitatix_parameter("MAILTOSUPPORT"))
        ' After the stopped import the form is still open.
        Assert.True(typo.Visible)
        typo.Close()
    End Sub

    <Fact>
    Public Sub OptionsAreWrittenReadBackAtTheNextStartAndRelabelTheOpenForms()
        Dim file As String = TestDatabase.OpenNew()
        Dim about As New FormAbout
        about.Show()
        Dim options As New FormOption
        options.Show()
        ' Index 1 is the DE language pack. Saving also relabels the FormAbout that is already
        ' open, as the next assertion checks.
        options.ComboBoxSelectLanguage.SelectedIndex = 1
        options.TextBoxDATEFormat.Text = "yyyy-MM-dd"
        options.comboDisplay.Text = "FALSE"
        options.ComboBoxDebugLevel.Text = "3"
        options.CheckBoxAutologin.Checked = True
        options.ButtonSave.PerformClick()
        Assert.Equal(LanguageFormAbout(1)("LabelSubTitle"), about.LabelSubTitle.Text)
        about.Close()

        ' The fields are overwritten first, so the assertions below can pass only if their values
        ' come back from the file.
        LocalSettings.CurrentLanguagePack = 0
        LocalSettings.DateFormat = ""
        ReadSettingsFile()
        Assert.Equal(1, LocalSettings.CurrentLanguagePack)
        Assert.Equal("yyyy-MM-dd", LocalSettings.DateFormat)
        Assert.Equal("FALSE", LocalSettings.Display)
        Assert.Equal(3, LocalSettings.DebugLevel)
        Assert.True(LocalSettings.AutoLogin)
        ' The connection string written to the file is the one OpenNew set for this test's
        ' database.
        Assert.Equal(TestDatabase.ConnectionFor(file), LocalSettings.ConnectionString)
    End Sub

    <Fact>
    Public Sub AClearedDebugLevelKeepsTheLevelAndTheOtherOptionsAreSaved()
        TestDatabase.OpenNew()
        LocalSettings.DebugLevel = 2
        Dim options As New FormOption
        options.Show()
        options.TextBoxDATEFormat.Text = "yyyy-MM-dd"
        ' An empty debug level must not stop the save. The level keeps its previous value, 2,
        ' while the date format is still saved.
        options.ComboBoxDebugLevel.Text = ""
        options.ButtonSave.PerformClick()
        ' The form closes after saving even though the level field was empty.
        Assert.False(options.Visible)

        LocalSettings.DateFormat = ""
        ReadSettingsFile()
        Assert.Equal("yyyy-MM-dd", LocalSettings.DateFormat)
        Assert.Equal(2, LocalSettings.DebugLevel)
    End Sub

    <Fact>
    Public Sub ANewConnectionStringReconnectsAndChecksTheDatabase()
        TestDatabase.OpenNew()
        ' A second, empty database file. Switching to it must reconnect and run the table check.
        Dim other As String = TestDatabase.ConnectionFor(TestDatabase.NewDatabaseFile())
        Dim options As New FormOption
        options.Show()
        options.TextBoxConnectionsString.Text = other
        options.ButtonSave.PerformClick()
        Assert.True(dbConnected)
        Assert.Equal(other, LocalSettings.ConnectionString)
        ' The new database is empty: DbVersionCheck names its missing tables.
        Assert.Contains("links", MissingTableSet)

        options = New FormOption
        options.Show()
        ' A data source that does not exist leaves the program disconnected after the save.
        options.TextBoxConnectionsString.Text = "DSN=no-such-source;"
        options.ButtonSave.PerformClick()
        Assert.False(dbConnected)
    End Sub

    <Fact>
    Public Sub TheDsnChooserFillsTheOptionsConnectionString()
        TestDatabase.OpenNew()
        Const sources As String = "SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources"
        ' The chooser lists the data sources registered under this per-user ODBC key, so a test
        ' entry is added there.
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sources)
            key.SetValue("mitatix-test", "SQLite3")
        End Using
        ' Both forms are taken as their My.Forms default instances. The chooser's result is read
        ' back from the default FormOption.
        Dim options As FormOption = Global.mitatix.My.MyProject.Forms.FormOption
        Try
            options.Show()
            options.btnDSN.PerformClick()
            Dim chooser As FormODBCData = Global.mitatix.My.MyProject.Forms.FormODBCData
            chooser.ComboBoxDSN.SelectedItem = "mitatix-test"
            chooser.ButtonDSN.PerformClick()
            chooser.ButtonOK.PerformClick()
            Assert.Equal("DSN=mitatix-test;", options.TextBoxConnectionsString.Text)
            options.Close()
        Finally
            ' Runs in Finally, so the registry entry is removed even when an assertion fails.
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sources, True).DeleteValue("mitatix-test")
        End Try
    End Sub

    <Fact>
    Public Sub TheSupportReportHoldsTheSettingsAndTheLastLogLines()
        TestDatabase.OpenNew()
        ' REPORTLINES 2 limits the report to the two newest log rows: third and second appear,
        ' first does not.
        DataBase.Execute("INSERT INTO mitatix_parameter (t3parameter, t3value) VALUES ('REPORTLINES', '2')")
        For Each line As String In {"first", "second", "third"}
            LogEntry("support test " & line, LogTypes.LogTypeError)
        Next
        Dim support As New frmSupport
        support.Show()
        Dim report As String = support.TextBox.Text
        support.Close()

        Assert.Contains("Connection String: " & LocalSettings.ConnectionString, report)
        Assert.Contains("Settings path: " & LocalSettings.getSettingsFilePath(), report)
        Assert.Contains(" REPORTLINES = 2", report)
        ' InRange from 0 up to the index of the second entry checks both that third is present and
        ' that it comes before second, so the report lists the newest entry first.
        Dim third As Integer = report.IndexOf("/support test third=")
        Assert.InRange(third, 0, report.IndexOf("/support test second="))
        Assert.DoesNotContain("support test first", report)
    End Sub

    <Fact>
    Public Sub TheSupportReportListsLogRowsWithEmptyValues()
        TestDatabase.OpenNew()
        LogEntry("support test before", LogTypes.LogTypeError)
        ' A log row with only a type set. The report must still list it, with empty fields around
        ' the slashes: " /E/=".
        DataBase.Execute("INSERT INTO logtab (styp) VALUES ('E')")
        Dim support As New frmSupport
        support.Show()
        Dim report As String = support.TextBox.Text
        support.Close()

        Assert.Contains(" /E/=", report)
        Assert.Contains("/support test before=", report)
    End Sub

    <Fact>
    Public Sub CopyAfterAFailedSupportReportReportsTheError()
        TestDatabase.OpenNew()
        ' A REPORTLINES value that is not a number leaves the report empty. Copying the empty
        ' report must not throw.
        DataBase.Execute("INSERT INTO mitatix_parameter (t3parameter, t3value) VALUES ('REPORTLINES', 'all')")
        Dim support As New frmSupport
        support.Show()
        Assert.Equal("", support.TextBox.Text)
        Assert.Null(Record.Exception(Sub() support.btnCopy.PerformClick()))
        support.Close()
    End Sub
End Class
