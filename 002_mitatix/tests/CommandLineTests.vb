Imports ADODB

''' <summary>
''' Command-line runs as FormStart hands them over after its licence check: FormStart's
''' Commandline* members set, then FormCommandLine shown, whose Load runs the job; job chains kept
''' and run from FormJobChain. The SAP stand-in's sample data, a saved logon and a destination
''' SQLite database.
''' </summary>
Public Class CommandLineTests
    Implements IDisposable

    ''' <summary>
    ''' The My.Forms default instances, the ones FormCommandLine and FormJobChain work with. Dispose
    ''' sets FormStart and FormJobChain to Nothing so the next test gets new ones.
    ''' </summary>
    Private ReadOnly forms As Global.mitatix.My.MyProject.MyForms = Global.mitatix.My.MyProject.Forms
    ''' <summary>
    ''' Each test instance gets its own new SQLite destination file.
    ''' </summary>
    Private ReadOnly dest As String = TestDatabase.ConnectionFor(TestDatabase.NewDatabaseFile())
    ''' <summary>Answers to the step dialog: the index of the step type to add, -1 for Cancel. A file dialog is accepted.</summary>
    Private ReadOnly stepAnswers As New Queue(Of Integer)
    ''' <summary>
    ''' Ticks every 50 ms once started. It accepts file dialogs and answers the step dialog from
    ''' stepAnswers.
    ''' </summary>
    Private WithEvents AnswerTimer As New Timer With {.Interval = 50}

    Public Sub New()
        ' Runs before every test, since xUnit constructs the class for each one. It gives a fresh
        ' database and resets the settings the tests change.
        TestDatabase.OpenNew()
        DbVersionCheck()
        LocalSettings.Display = "-display"
        LocalSettings.CloseCommandline = True
        LocalSettings.DebugLevel = 4
        LocalSettings.Log = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        AnswerTimer.Dispose()
        ' Closing FormNoActivation without an activation ends the program.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is Global.mitatix.FormNoActivation).ToList
            f.Close()
        Next
        ' Setting a My.Forms entry to Nothing disposes that form. The next access creates a new
        ' instance.
        forms.FormStart = Nothing
        forms.FormJobChain = Nothing
        ' A connection made through the classic connector is dropped. The connector flags are then
        ' reset so the next test starts unconnected.
        If Not LocalSettings.UseNco Then server.Disconnect()
        LocalSettings.UseNco = False
        NCoDestConnected = False
    End Sub

    Private Sub AnswerTimer_Tick(sender As Object, e As EventArgs) Handles AnswerTimer.Tick
        ' The file dialog is found by its type name and accepted through its AcceptButton, so the
        ' path preset by the test is used.
        Dim save = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.GetType.Name = "DialogForm")
        If save IsNot Nothing Then save.AcceptButton.PerformClick()
        Dim f = Application.OpenForms.OfType(Of Global.mitatix.formJobStepAdd).FirstOrDefault(Function(x) x.Visible)
        ' With no visible step dialog, or no answers left, the tick does nothing and waits for the
        ' next one.
        If f Is Nothing OrElse stepAnswers.Count = 0 Then Return
        Dim answer As Integer = stepAnswers.Dequeue()
        If answer < 0 Then
            f.btnCancel.PerformClick()
        Else
            f.ComboBoxType.SelectedIndex = answer
            f.btnAdd.PerformClick()
        End If
    End Sub

    ''' <summary>The sample logon saved as connsap 1, its password encrypted with the fixed key of the connector's silent logon.</summary>
    Private Sub SaveLogon(useNco As Boolean)
        LocalSettings.UseNco = useNco
        DBexecute("INSERT INTO connsap (client, suser, sappassword, sysnum, applicationserver, lang, rout, pc) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                  "100", "RFCUSER", AES_Encrypt("Secret1", If(useNco, "<fallback-key>", "test123")), "00", "sapserver", "EN", "", 0)
    End Sub

    ''' <summary>Link COUNTRIES: ZCOUNTRY into the destination table COUNTRY.</summary>
    Private Sub AddCountryLink()
        ' A link to the destination connection string with maxrecords 0. Two character fields
        ' follow, with lengths 3 and 15.
        DBexecute("INSERT INTO links (linkname, sourcetable, destinationtable, destinationodbc, active, rfc_read_table, connsap_id, transact, checkupdate, updatemode, maxrecords) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                  "COUNTRIES", "ZCOUNTRY", "COUNTRY", dest, "1", "RFC_READ_TABLE", 1, "0", "0", "Default", 0)
        For Each f As String In {"LAND1", "LANDX"}
            DBexecute("INSERT INTO fields (fieldname, sourcefield, destinationfield, length, typ, iskey, senddefault) VALUES (?, ?, ?, ?, ?, ?, ?)", "COUNTRIES", f, f, If(f = "LAND1", 3, 15), "C", "0", "0")
        Next
        ' The destination table must exist before the run, because the run writes into it and does
        ' not create it.
        DestExecute("CREATE TABLE COUNTRY (LAND1 VARCHAR(3), LANDX VARCHAR(15))")
    End Sub

    ''' <summary>Query ORDERS2023: the stand-in's ZORDERS with variant Y2023 into the destination table ORDERS.</summary>
    Private Sub AddOrdersQuery()
        DBexecute("INSERT INTO query (queryname, query, groupname, variant, xWORKSPACE, dbacc, functionmodule, active, connsap_id, odbc, destinationtable, transact, checkupdate) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                  "ORDERS2023", "ZORDERS", "ZSALES", "Y2023", " ", "0", "RSAQ_REMOTE_QUERY_CALL", 1, 1, dest, "ORDERS", 0, "0")
        Dim position As Integer = 0
        ' Each pair is a field name and its length. position counts up from 1 in list order, so
        ' VBELN is 1 and WAERK is 5.
        For Each f As String() In {({"VBELN", "10"}), ({"KUNNR", "10"}), ({"AUDAT", "10"}), ({"NETWR", "15"}), ({"WAERK", "5"})}
            position += 1
            DBexecute("INSERT INTO queryfields (queryname, queryfield, fieldname, sourcefield, destinationfield, fieldlength, position, iskey, senddefault) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)",
                      "ORDERS2023", "ZORDERS", f(0), f(0), f(0), CInt(f(1)), position, "0", "0")
        Next
        DestExecute("CREATE TABLE ORDERS (VBELN VARCHAR(10), KUNNR VARCHAR(10), AUDAT VARCHAR(10), NETWR VARCHAR(15), WAERK VARCHAR(5))")
    End Sub

    ''' <summary>FormStart's hand-over: the switches it read, then FormCommandLine shown.</summary>
    Private Function Run(Optional link As String = "", Optional query As String = "", Optional chain As String = "", Optional display As Boolean = False) As Global.mitatix.FormCommandLine
        ' These are set on the default FormStart, because FormCommandLine's Load reads the run
        ' from there.
        forms.FormStart.Commandlinelinkname = link
        forms.FormStart.Commandlinequery = query
        forms.FormStart.CommandlineCHAINname = chain
        forms.FormStart.Commandlinedisplay = display
        Dim f As New Global.mitatix.FormCommandLine
        f.Show()
        Return f
    End Function

    Private Sub DestExecute(sql As String)
        Dim c As New Connection
        ' Every call opens its own ADODB connection to the destination and closes it again.
        c.Open(dest)
        c.Execute(sql)
        c.Close()
    End Sub

    Private Shared Function Values(rs As Recordset) As List(Of String)
        Dim result As New List(Of String)
        Do Until rs.EOF
            ' One string per row, with the trimmed field values joined by "|", for example
            ' "AT|Austria". Trimming lets padded fixed-length values compare equal.
            result.Add(String.Join("|", Enumerable.Range(0, rs.Fields.Count).Select(Function(i) rs.Fields(i).Value.ToString.Trim)))
            rs.MoveNext()
        Loop
        Return result
    End Function

    Private Function DestRows(sql As String) As List(Of String)
        Dim c As New Connection
        c.Open(dest)
        Try
            Return Values(c.Execute(sql))
        Finally
            c.Close()
        End Try
    End Function

    Private Shared Function Log() As List(Of String)
        ' Rows come in id order, oldest first, each as "type|text", for example "I|Commandline
        ' finished, …".
        Return Values(DBexecute("SELECT styp, stext FROM logtab ORDER BY id"))
    End Function

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub LinkRunWritesTheTableIntoTheDestinationAndCloses(useNco As Boolean)
        SaveLogon(useNco)
        AddCountryLink()

        ' The link is named in lower case while it is stored as COUNTRIES. The run still finds it,
        ' and the log repeats the name as typed.
        Dim f = Run(link:="countries")

        Assert.Equal({"AT|Austria", "DE|Germany", "IE|Ireland"}, DestRows("SELECT * FROM COUNTRY ORDER BY LAND1"))
        Assert.Contains(Log(), Function(l) l.StartsWith("I|Commandline finished, link name: countries"))
        ' With Display at "-display" and no display switch, the window is gone after the run.
        Assert.False(f.Visible)
    End Sub

    <Theory>
    <InlineData(False, 2, False)>
    <InlineData(False, 0, True)>
    <InlineData(True, 1, False)>
    Public Sub LinkRunWritesEachRowOncePageByPageWithTheDefaultFunction(useNco As Boolean, maxrecords As Integer, noFunction As Boolean)
        SaveLogon(useNco)
        AddCountryLink()
        ' maxrecords 2 and 1 make the rows arrive in pages, and 0 fetches them without a limit.
        ' With rfc_read_table NULL the default read function is used. Every case must write each
        ' of the three rows exactly once.
        DBexecute("UPDATE links SET maxrecords = ?", maxrecords)
        If noFunction Then DataBase.Execute("UPDATE links SET rfc_read_table = NULL")

        Run(link:="COUNTRIES")

        Assert.Equal({"AT|Austria", "DE|Germany", "IE|Ireland"}, DestRows("SELECT * FROM COUNTRY ORDER BY LAND1"))
    End Sub

    <Fact>
    Public Sub ClassicLinkRunResolvesEveryDateParameterOfTheFilter()
        SaveLogon(False)
        DBexecute("INSERT INTO links (linkname, sourcetable, destinationtable, destinationodbc, active, rfc_read_table, connsap_id, transact, checkupdate, updatemode, maxrecords, filter) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                  "CUSTOMERS", "ZCUSTOMER", "CUSTOMER", dest, "1", "RFC_READ_TABLE", 1, "0", "0", "Default", 0, "ERDAT >= '#(YEAR-30)0101' AND ERDAT < '#(YEAR+1)0101'")
        DBexecute("INSERT INTO fields (fieldname, sourcefield, destinationfield, length, typ, iskey, senddefault) VALUES (?, ?, ?, ?, ?, ?, ?)", "CUSTOMERS", "KUNNR", "KUNNR", 10, "C", "0", "0")
        DestExecute("CREATE TABLE CUSTOMER (KUNNR VARCHAR(10))")

        Run(link:="CUSTOMERS")

        Assert.Equal(5, DestRows("SELECT * FROM CUSTOMER").Count)
    End Sub

    <Fact>
    Public Sub QueryRunWritesTheListOfTheVariantIntoTheDestination()
        SaveLogon(True)
        AddOrdersQuery()

        Run(query:="ORDERS2023")

        ' The values appear exactly as the query's list returns them, with leading zeros and
        ' dotted dates kept.
        Assert.Equal({"0000500002|0000001001|10.01.2023|350.50|EUR", "0000500003|0000001000|01.06.2023|8900.00|EUR", "0000500004|0000001002|30.11.2023|75.25|EUR"},
                     DestRows("SELECT * FROM ORDERS ORDER BY VBELN"))
        Assert.Contains("I|Commandline finished, query name: ORDERS2023", Log())
    End Sub

    <Fact>
    Public Sub ChainRunIsRefusedWithoutTheJobChainFeature()
        SaveLogon(True)
        AddCountryLink()
        DBexecute("INSERT INTO jobchains (jobname, xactive, jobtext) VALUES (?, ?, ?)", "NIGHTLY", 1, "")
        DBexecute("INSERT INTO jobsteps (jobname, step, stype, stepname, continueonerror) VALUES (?, ?, ?, ?, ?)", "NIGHTLY", 10, "T", "COUNTRIES", "0")

        ' The chain is named in lower case, and the display switch is set.
        Dim f = Run(chain:="nightly", display:=True)

        ' The licence lacks the job chain feature, so no step runs: the COUNTRY table stays empty
        ' and the refusal is logged.
        Assert.False(Lizenz.Feature(Lizenz.Features.JobChain))
        Assert.Empty(DestRows("SELECT * FROM COUNTRY"))
        Assert.Contains("E|Feature -c not supported for this license", Log())
    End Sub

    <Theory>
    <InlineData("-display", True, False, True)>
    <InlineData("-display", False, False, False)>
    <InlineData("-display", True, True, False)>
    <InlineData("FALSE", True, False, False)>
    <InlineData("true", False, False, True)>
    Public Sub WindowFollowsDisplayAndCloseCommandline(displaySetting As String, displaySwitch As Boolean, closeCommandline As Boolean, staysOpen As Boolean)
        ' Row by row: under "-display", the switch keeps the window unless CloseCommandline is
        ' set; "FALSE" closes it despite the switch; "true" in lower case keeps it without the
        ' switch.
        LocalSettings.Display = displaySetting
        LocalSettings.CloseCommandline = closeCommandline

        ' MISSING is not a defined link. The run fails at once and logs the "query is not defined"
        ' text.
        Dim f = Run(link:="MISSING", display:=displaySwitch)

        Assert.Equal(staysOpen, f.Visible)
        ' A window that closed is disposed, not merely hidden.
        Assert.Equal(Not staysOpen, f.IsDisposed)
        Assert.Contains("E|Update canceled, query is not defined.", Log())
    End Sub

    <Fact>
    Public Sub JobChainFormSavesStepsMakesItsLinkAndRunsItInteractively()
        AddCountryLink()
        ' The queued step types 0 and 2 produce the steps "10 T COUNTRIES" and "20 C notepad" that
        ' are checked below.
        stepAnswers.Enqueue(0) : stepAnswers.Enqueue(2)
        AnswerTimer.Start()
        Dim chains = forms.FormJobChain
        chains.Show()
        chains.btnAddStep.PerformClick()
        ' Ticking continueonerror on the first row is saved as "1" for step 10.
        chains.DataGridView1.Rows(0).Cells("continueonerror").Value = True
        chains.btnSave.PerformClick()

        ' The first chain is named JOB1 and saved as active.
        Assert.Equal({"JOB1|True"}, Values(DBexecute("SELECT jobname, xactive FROM jobchains")))
        Assert.Equal({"10|T|COUNTRIES|1", "20|C|notepad|0"}, Values(DBexecute("SELECT step, stype, stepname, continueonerror FROM jobsteps WHERE jobname = ? ORDER BY step", "JOB1")))

        ' The form is fetched again through My.Forms, which creates a new instance if the previous
        ' one was closed.
        chains = forms.FormJobChain
        chains.Show()
        chains.ComboBox1.SelectedIndex = 0
        ' The grid shows step, type, continue-on-error and name in that order.
        Assert.Equal({"10|T|True|COUNTRIES", "20|C|False|notepad"},
                     chains.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))))
        ' A unique temp path is preset as the shortcut dialog's file name, which the timer then
        ' accepts. The file is written with ".lnk" added.
        Dim link As String = Path.Combine(Path.GetTempPath(), "mitatix-test-" & Guid.NewGuid().ToString("N"))
        chains.SaveShortCut.FileName = link
        chains.btnLink.PerformClick()
        Assert.Contains("Arguments=-C JOB1", File.ReadAllLines(link & ".lnk"))
        File.Delete(link & ".lnk")
        ' An interactive run opens a visible FormCommandLine. It shows the licence refusal between
        ' the simulation's start and end lines.
        chains.btnRun.PerformClick()
        Dim run = Application.OpenForms.OfType(Of Global.mitatix.FormCommandLine).Single(Function(x) Not x.IsDisposed)
        Assert.True(run.Visible)
        Assert.Contains("Chain Call Simulation Start." & vbCrLf & "Feature -c not supported for this license", run.RichTextBox1.Text)
        Assert.EndsWith("Chain Call Simulation finished.", run.RichTextBox1.Text)

        ' A Cancel answer is queued in case the step dialog appears during the delete. The delete
        ' must remove the chain and all of its steps.
        stepAnswers.Enqueue(-1)
        chains.btnDelete.PerformClick()
        Assert.Empty(Values(DBexecute("SELECT * FROM jobchains")))
        Assert.Empty(Values(DBexecute("SELECT * FROM jobsteps")))
    End Sub

    <Fact>
    Public Sub JobChainStepsAddedAfterADeleteAndInsertedTwiceKeepTheirOrder()
        AddCountryLink()
        ' The answers are used in queue order: four step type 0 answers for the adds, then two
        ' type 2 answers for the inserts.
        For Each answer As Integer In {0, 0, 0, 0, 2, 2}
            stepAnswers.Enqueue(answer)
        Next
        AnswerTimer.Start()
        Dim chains = forms.FormJobChain
        chains.Show()
        chains.btnAddStep.PerformClick()
        chains.btnAddStep.PerformClick()
        chains.DataGridView1.ClearSelection()
        chains.DataGridView1.Rows(1).Selected = True
        chains.btnDelStep.PerformClick()
        chains.btnAddStep.PerformClick()
        ' After the delete, the new step gets number 40 and not a number already used, here shown
        ' at grid row 2.
        Assert.Equal(40, chains.DataGridView1.Rows(2).Cells("xstep").Value)
        chains.DataGridView1.ClearSelection()
        chains.DataGridView1.Rows(1).Selected = True
        ' Inserting twice before row 1 places two C steps there. Every step number must stay
        ' distinct, and the database must keep the grid's order.
        chains.btnInsertStep.PerformClick()
        chains.btnInsertStep.PerformClick()
        Dim grid = chains.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("xstep").Value & "|" & r.Cells("stype").Value).ToList
        chains.btnSave.PerformClick()

        Assert.Equal({"T", "C", "C", "T", "T"}, grid.Select(Function(g) g.Split("|"c)(1)))
        Assert.Equal(5, grid.Select(Function(g) g.Split("|"c)(0)).Distinct.Count)
        Assert.Equal(grid, Values(DBexecute("SELECT step, stype FROM jobsteps ORDER BY step")))
    End Sub

    <Fact>
    Public Sub ANewJobChainIsNotNamedAfterAStoredInactiveOne()
        ' An inactive JOB1 already exists, so the new chain must be named JOB2 and start with no
        ' steps.
        DBexecute("INSERT INTO jobchains (jobname, xactive, jobtext) VALUES (?, ?, ?)", "JOB1", 0, "kept")
        DBexecute("INSERT INTO jobsteps (jobname, step, stype, stepname, continueonerror) VALUES (?, ?, ?, ?, ?)", "JOB1", 10, "C", "notepad", "0")
        Dim chains = forms.FormJobChain
        chains.Show()
        chains.btnNew.PerformClick()

        Assert.Equal("JOB2", chains.ComboBox1.Text)
        Assert.Equal(0, chains.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
    End Sub

    <Theory>
    <InlineData("-L|CUSTOMERS|-display|true", "CUSTOMERS", "", "", True)>
    <InlineData("-link|CUSTOMERS|-display|false", "CUSTOMERS", "", "", False)>
    <InlineData("-Q|ORDERS|-display|TRUE", "", "ORDERS", "", True)>
    <InlineData("-query|ORDERS", "", "ORDERS", "", False)>
    <InlineData("-C|NIGHTLY", "", "", "NIGHTLY", False)>
    <InlineData("-chain|NIGHTLY|-display|true", "", "", "NIGHTLY", True)>
    Public Sub EachSwitchSpellingIsReadIntoItsMember(args As String, link As String, query As String, chain As String, display As Boolean)
        Dim start As New Global.mitatix.FormStart
        ' The switches come as an array of arguments. Short and long spellings set the same
        ' member, and the "-display" value is read regardless of case.
        start.ReadCommandLine(args.Split("|"c))
        Assert.Equal({link, query, chain}, {start.Commandlinelinkname, start.Commandlinequery, start.CommandlineCHAINname})
        Assert.Equal(display, start.Commandlinedisplay)
        ' No switch in these rows sets an ODBC connection, so CommandlineODBC stays empty.
        Assert.Equal("", start.CommandlineODBC)
    End Sub
End Class
