Imports ADODB

''' <summary>
''' Table links: structure read and link written by FormGetStructure, the destination table made
''' through CreateTable/FormCreate, the run in FormData and the update of a destination SQLite
''' database, with the SAP stand-in's sample tables.
''' </summary>
Public Class LinkTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own new SQLite file as the destination database, so a link's
    ''' rows never reach another test's destination; CreateDestinationTable, Dest and several tests
    ''' all use this one connection string.
    ''' </summary>
    Private ReadOnly destOdbc As String = TestDatabase.ConnectionFor(TestDatabase.NewDatabaseFile())

    ''' <summary>
    ''' Shorthand for the application's shared default form instances; state left on them would
    ''' carry into the next test unless Dispose resets it.
    ''' </summary>
    Private Shared ReadOnly Property Forms As Global.mitatix.My.MyProject.MyForms
        Get
            Return Global.mitatix.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Fresh configuration database, logged on to the stand-in's client 100 with the saved logon data.</summary>
    Private Sub Logon(useNco As Boolean)
        ' The configuration database is new, so the connsap row inserted below is its first, and
        ' both connect calls address it as connection 1.
        TestDatabase.OpenNew()
        DbVersionCheck()
        ' The mode is set before the insert because the key used to encrypt the password depends
        ' on it, and before connecting because it decides which connect path runs.
        LocalSettings.UseNco = useNco
        ' The password is encrypted with the key that the application's own save uses in that mode
        ' (LogonTests asserts the same two keys), so the silent logon below can decrypt it; pc 0
        ' matches a save without the PC key.
        DataBase.Execute("INSERT INTO connsap (client, suser, sappassword, sysnum, applicationserver, lang, rout, pc) VALUES ('100', 'RFCUSER', '" &
                         AES_Encrypt("Secret1", If(useNco, "<fallback-key>", "test123")) & "', '00', 'sapserver', 'EN', '', 0)")
        ' Both branches log on without a dialog from row 1, and the assertion stops the test at
        ' once if the saved logon data is refused.
        If useNco Then
            Assert.True(CreateNCoDest(1, True))
        Else
            Assert.True(server.Connect(True, True, 1))
        End If
    End Sub

    ''' <summary>Gets the structure of table and creates link name for it into dest, as the user does.</summary>
    Private Shared Sub CreateLink(table As String, name As String, dest As String)
        ' The form must be shown first because PerformClick raises Click only on a visible,
        ' enabled button; the structure is fetched before the link name and destination are typed,
        ' in the order a user would enter them.
        Dim f As New FormGetStructure
        f.Show()
        f.TextBoxGetStructure.Text = table
        f.ButtonGetStructure.PerformClick()
        f.TextBoxLinkName.Text = name
        f.TextBoxDestinationTable.Text = dest
        f.ButtonCreateLink.PerformClick()
        ' Creating the link can dispose the form itself, for example while it advances the wizard,
        ' so it is closed only if it is still open.
        If Not f.IsDisposed Then f.Close()
    End Sub

    Private Sub CreateDestinationTable(name As String, dest As String)
        ' A new link points at the application's own configuration database (the first test
        ' asserts this), so it is redirected to this test's database before CreateTable builds SQL
        ' for it.
        DBexecute("UPDATE links SET destinationodbc = ? WHERE linkname = ?", destOdbc, name)
        CreateTable(name, dest, destOdbc)
        ' CreateTable only prepares the statement in the shared FormCreate instance; this click
        ' runs it against destOdbc.
        Forms.FormCreate.ButtonRunSQL.PerformClick()
    End Sub

    ''' <summary>The link's structure window and its filter assistant, opened from the SAP options tab.</summary>
    Private Shared Function FilterAssistant(name As String) As FormFilterAssistant
        Forms.FormStructure.Show(name)
        ' Button4 sits on the SAP options tab, and PerformClick does nothing while it is hidden,
        ' so the tab is selected first.
        Forms.FormStructure.TabControlOverview.SelectedTab = Forms.FormStructure.TabPageSAPOptions
        Forms.FormStructure.Button4.PerformClick()
        Return Forms.FormFilterAssistant
    End Function

    ''' <summary>
    ''' Show loads the rows from SAP (the insert test sees 5 rows before any click), and Update then
    ''' writes them to the link's destination.
    ''' </summary>
    Private Shared Sub Run(name As String)
        Dim f As New FormData With {
            .Tag = New FormData.CallSpecification With {.callType = FormData.CallType.ReadTable, .tableName = name},
            .iName = name}
        f.Show()
        f.ButtonUpdate.PerformClick()
        f.Close()
    End Sub

    ''' <summary>
    ''' Each statement runs on a new connection that the Finally block closes even when Execute
    ''' throws; setup statements ignore the result, and queries hand their recordset to the caller.
    ''' </summary>
    Private Function Dest(sql As String) As Recordset
        Dim c As New Connection
        c.Open(destOdbc)
        Try
            Return c.Execute(sql)
        Finally
            c.Close()
        End Try
    End Function

    ''' <summary>
    ''' Collects the first column as text in recordset order, so callers sort with ORDER BY to get a
    ''' stable list; a DBNull value becomes an empty string through ToString.
    ''' </summary>
    Private Function Column(sql As String) As List(Of String)
        Dim rs As Recordset = Dest(sql)
        Dim values As New List(Of String)
        Do Until rs.EOF
            values.Add(rs(0).Value.ToString)
            rs.MoveNext()
        Loop
        Return values
    End Function

    ''' <summary>
    ''' Setting a My.Forms instance to Nothing disposes it, so the next access creates a fresh form;
    ''' isUnregistered and the NCo flag are reset because single tests change them, and the next
    ''' Logon must connect anew.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Forms.FormFilterAssistant = Nothing
        Forms.FormStructure = Nothing
        Forms.FormStart.isUnregistered = False
        If Forms.FormStart.DefaultWizard.Visible Then Forms.FormStart.DefaultWizard.Close()
        NCoDestConnected = False
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub GetStructure_WritesLinkAndFieldsAndAdvancesWizard(useNco As Boolean)
        ' The test runs once per logon mode, so the link is written the same way after an NCo
        ' logon and after a SAP GUI logon.
        Logon(useNco)
        ' The wizard is started before the link is created so that creating the link can move it
        ' on to the EditTableStructure step checked below.
        Forms.FormStart.StartWizzard()
        CreateLink("zcustomer", "CUSTOMERS", "ZCUST")

        Dim link As Recordset = DBexecute("SELECT * FROM links WHERE linkname = ?", "CUSTOMERS")
        Assert.Equal(1, link.RecordCount)
        Assert.Equal("ZCUSTOMER", link("sourcetable").Value)
        Assert.Equal("ZCUST", link("destinationtable").Value)
        Assert.Equal(LocalSettings.ConnectionString, link("destinationodbc").Value)
        Assert.Equal("RFC_READ_TABLE", link("rfc_read_table").Value)
        ' Field rows are keyed by the link name in fieldname and ordered by id1; each joined row
        ' reads source|destination|length|type|description|iskey, e.g. "KUNNR|KUNNR|10|C|Customer
        ' number|0", so the destination name starts as the source name and no field is a key.
        Dim fields As Recordset = DBexecute("SELECT sourcefield, destinationfield, length, typ, description, iskey FROM fields WHERE fieldname = ? ORDER BY id1", "CUSTOMERS")
        Dim rows As New List(Of String)
        Do Until fields.EOF
            rows.Add(String.Join("|", fields(0).Value, fields(1).Value, fields(2).Value, fields(3).Value, fields(4).Value, fields(5).Value))
            fields.MoveNext()
        Loop
        Assert.Equal({"KUNNR|KUNNR|10|C|Customer number|0", "NAME1|NAME1|35|C|Name|0", "ORT01|ORT01|25|C|City|0",
                      "LAND1|LAND1|3|C|Country|0", "ERDAT|ERDAT|8|D|Created on|0", "UMSAT|UMSAT|15|P|Annual sales|0"}, rows)

        Dim wizard As FormWizard = Forms.FormStart.DefaultWizard
        Assert.Equal(FormWizard.Steps.EditTableStructure, wizard.CurrentStep)
        Assert.Equal("CUSTOMERS", wizard.LinkName)
        Assert.Equal("ZCUST", wizard.DestinationTable)
        Assert.True(wizard.ButtonEditTableStructure.Enabled)
        ' FormStart's link grid shows the new link in its first row.
        Assert.Equal("CUSTOMERS", Forms.FormStart.DataGridViewDarstellung.Item(0, 0).Value)
    End Sub

    <Fact>
    Public Sub GetStructure_ExistingLinkKeepsSettingsAndGetsNewFields()
        Logon(True)
        CreateLink("ZCOUNTRY", "MASTER", "ZLAND")
        ' These two values are set by hand so the second CreateLink under the same name can be
        ' checked for keeping them.
        DBexecute("UPDATE links SET filter = ?, destinationodbc = ? WHERE linkname = ?", "LAND1 = 'DE'", destOdbc, "MASTER")
        CreateLink("ZORDER", "MASTER", "ZORD")

        Dim link As Recordset = DBexecute("SELECT * FROM links WHERE linkname = ?", "MASTER")
        Assert.Equal(1, link.RecordCount)
        Assert.Equal("ZORDER", link("sourcetable").Value)
        Assert.Equal("ZORD", link("destinationtable").Value)
        Assert.Equal("LAND1 = 'DE'", link("filter").Value)
        Assert.Equal(destOdbc, link("destinationodbc").Value)
        ' Six is the number of fields ZORDER gives (see the table test); ZCOUNTRY has at least
        ' LAND1 and LANDX, so appending would leave more than six rows, and the old fields must
        ' therefore have been replaced.
        Assert.Equal(6, DBexecute("SELECT id1 FROM fields WHERE fieldname = ?", "MASTER").RecordCount)
    End Sub

    <Fact>
    Public Sub CreateTable_CreatesDestinationTableFromFields()
        Logon(True)
        CreateLink("ZORDER", "ORDERS", "ZORD")
        CreateDestinationTable("ORDERS", "ZORD")

        Dim rs As Recordset = Dest("SELECT * FROM ZORD")
        ' The columns follow the order of the link's field rows, and the new table holds no rows.
        Assert.Equal({"VBELN", "KUNNR", "AUDAT", "NETWR", "MENGE", "WAERK"}, Enumerable.Range(0, rs.Fields.Count).Select(Function(i) rs.Fields(i).Name))
        Assert.Equal(0, rs.RecordCount)
    End Sub

    <Fact>
    Public Sub Update_InsertMode_WritesTheRowsShownAndEndsTheWizard()
        Logon(True)
        CreateLink("ZCUSTOMER", "CUSTOMERS", "ZCUST")
        CreateDestinationTable("CUSTOMERS", "ZCUST")
        Forms.FormStart.StartWizzard()
        ' With the wizard at the Run step, a successful update enables Finished and fills in the
        ' command line checked at the end.
        Forms.FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.Run

        Dim f As New FormData With {
            .Tag = New FormData.CallSpecification With {.callType = FormData.CallType.ReadTable, .tableName = "CUSTOMERS"},
            .iName = "CUSTOMERS"}
        f.Show()
        ' Showing the form reads the five sample customers from SAP but writes nothing yet; the
        ' rows reach ZCUST only through the Update click.
        Assert.Equal(5, f.DataGridView.RowCount)
        f.ButtonUpdate.PerformClick()
        f.Close()

        Assert.Equal({"0000001000", "0000001001", "0000001002", "0000001003", "0000001004"}, Column("SELECT KUNNR FROM ZCUST ORDER BY KUNNR"))
        ' Sorted by city, so the two Berlin customers show up as two equal entries.
        Assert.Equal({"Berlin", "Berlin", "Dublin", "Hamburg", "Wien"}, Column("SELECT ORT01 FROM ZCUST ORDER BY ORT01"))
        Assert.True(Forms.FormStart.DefaultWizard.ButtonFinished.Enabled)
        ' The command line is the quoted executable path followed by "-link CUSTOMERS -display
        ' true".
        Assert.Equal("""" & Application.ExecutablePath & """ -link CUSTOMERS -display true", Forms.FormStart.DefaultWizard.TextBoxTableCall.Text)
    End Sub

    <Fact>
    Public Sub Update_KeyMode_ChangesTheRowWithTheKey()
        Logon(True)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        CreateDestinationTable("COUNTRIES", "ZLAND")
        ' The first run inserts all three countries; the IE row is then changed, and key mode is
        ' switched on with LAND1 as the only key.
        Run("COUNTRIES")
        Dest("UPDATE ZLAND SET LANDX = 'Old name' WHERE LAND1 = 'IE'")
        DBexecute("UPDATE links SET checkupdate = ? WHERE linkname = ?", "1", "COUNTRIES")
        DBexecute("UPDATE fields SET iskey = ? WHERE fieldname = ? AND sourcefield = ?", "1", "COUNTRIES", "LAND1")

        Run("COUNTRIES")

        ' Exactly three rows, with IE back at "Ireland", shows that the second run updated the row
        ' with the matching key rather than adding a duplicate.
        Assert.Equal({"AT|Austria", "DE|Germany", "IE|Ireland"}, Column("SELECT LAND1 || '|' || LANDX FROM ZLAND ORDER BY LAND1"))
    End Sub

    <Fact>
    Public Sub Update_WithMaxRecords_RunsSql1OnFirstAndSql2OnLastPage()
        Logon(True)
        CreateLink("ZCUSTOMER", "CUSTOMERS", "ZCUST")
        CreateDestinationTable("CUSTOMERS", "ZCUST")
        Dest("CREATE TABLE RUNLOG (N INTEGER)")
        ' This row must disappear through sql1; if it survived, KUNNR "OLD" would appear among the
        ' keys below.
        Dest("INSERT INTO ZCUST (KUNNR) VALUES ('OLD')")
        ' With maxrecords 2, the five customers come in pages of 2, 2 and 1, that is, three RFC
        ' calls, which the logtab count below checks.
        DBexecute("UPDATE links SET maxrecords = ?, sql1 = ?, sql2 = ? WHERE linkname = ?", 2, "DELETE FROM ZCUST", "INSERT INTO RUNLOG SELECT COUNT(*) FROM ZCUST", "CUSTOMERS")

        Run("CUSTOMERS")

        Assert.Equal({"0000001000", "0000001001", "0000001002", "0000001003", "0000001004"}, Column("SELECT KUNNR FROM ZCUST ORDER BY KUNNR"))
        ' A single 5 shows that sql2 ran once, after the last page, when all five rows were in
        ' place; a run after each page would have logged 2, 4 and 5.
        Assert.Equal({"5"}, Column("SELECT N FROM RUNLOG"))
        Assert.Equal(3, DBexecute("SELECT id FROM logtab WHERE stext = ?", "call RFC (NCO) ZCUSTOMER").RecordCount)
    End Sub

    <Fact>
    Public Sub Update_WhileUnregistered_IsRefused()
        Logon(True)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        CreateDestinationTable("COUNTRIES", "ZLAND")
        ' Dispose clears this flag so later tests are not refused.
        Forms.FormStart.isUnregistered = True

        Run("COUNTRIES")

        ' Nothing is written, and a single log entry starting "Unregistered version" records the
        ' refusal.
        Assert.Equal(0, Dest("SELECT * FROM ZLAND").RecordCount)
        Assert.Equal(1, DBexecute("SELECT id FROM logtab WHERE stext LIKE ?", "Unregistered version%").RecordCount)
    End Sub

    <Fact>
    Public Sub Update_InATransaction_RollsBackWhenARowFails()
        Logon(True)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        CreateDestinationTable("COUNTRIES", "ZLAND")
        ' The unique index together with an existing IE row makes the insert of the fetched IE row
        ' fail.
        Dest("CREATE UNIQUE INDEX ZLAND_LAND1 ON ZLAND (LAND1)")
        Dest("INSERT INTO ZLAND (LAND1, LANDX) VALUES ('IE', 'Old name')")
        DBexecute("UPDATE links SET transact = ? WHERE linkname = ?", "1", "COUNTRIES")

        Run("COUNTRIES")

        ' Only the row that was there before remains, so the countries written in the same run
        ' before the failure were rolled back along with it.
        Assert.Equal({"IE|Old name"}, Column("SELECT LAND1 || '|' || LANDX FROM ZLAND"))
    End Sub

    <Theory>
    <InlineData("0")>
    <InlineData("1")>
    Public Sub Update_ToADestinationThatDoesNotOpen_IsReported(transact As String)
        Logon(True)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        ' No destination table is created; the DSN cannot be opened, and with or without a
        ' transaction the failure must be logged once through ReportException.
        DBexecute("UPDATE links SET transact = ?, destinationodbc = ? WHERE linkname = ?", transact, "DSN=mitatix-missing;", "COUNTRIES")

        Run("COUNTRIES")

        Assert.Equal(1, DBexecute("SELECT id FROM logtab WHERE stext LIKE ?", "ReportException(Exception): %").RecordCount)
    End Sub

    <Fact>
    Public Sub ChainSimulation_LinkWithNoRowsInSapGuiMode_Finishes()
        Logon(False)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        CreateDestinationTable("COUNTRIES", "ZLAND")
        ' The filter matches no country, so the link run returns an empty result.
        DBexecute("UPDATE links SET filter = ? WHERE linkname = ?", "LAND1 = 'XX'", "COUNTRIES")
        ' With no chain name and only a link name set, FormCommandLine runs just this one link
        ' when it is shown.
        Forms.FormStart.CommandlineCHAINname = ""
        Forms.FormStart.Commandlinelinkname = "COUNTRIES"

        Dim f As New FormCommandLine
        f.setCallInteractively(True)
        f.Show()
        f.Close()

        ' An empty result still counts as a successful run in SAP GUI mode.
        Assert.Equal(1, DBexecute("SELECT id FROM logtab WHERE stext LIKE ?", "Link COUNTRIES finished successfully%").RecordCount)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub Run_WithRejectedFilter_IsReportedAndShowsNoRows(useNco As Boolean)
        Logon(useNco)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        ' The filter lacks a value, so SAP rejects it with OPTION_NOT_VALID; in both modes this
        ' must be logged and the grid stay empty.
        DBexecute("UPDATE links SET filter = ? WHERE linkname = ?", "LAND1 EQ", "COUNTRIES")

        Dim f As New FormData With {
            .Tag = New FormData.CallSpecification With {.callType = FormData.CallType.ReadTable, .tableName = "COUNTRIES"},
            .iName = "COUNTRIES"}
        f.Show()
        Assert.Equal(0, f.DataGridView.RowCount)
        f.Close()

        Assert.Equal(1, DBexecute("SELECT id FROM logtab WHERE stext LIKE ?", "ReportException(Exception): %OPTION_NOT_VALID%").RecordCount)
    End Sub

    <Fact>
    Public Sub SQLTable_ShowsTheDestinationAndSavesAnEditedRow()
        Logon(True)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        CreateDestinationTable("COUNTRIES", "ZLAND")
        Run("COUNTRIES")

        Dim f As FormSQLTable = Forms.FormSQLTable
        ' The table is named in lower case; SQLite table names are not case sensitive, so "zland"
        ' finds ZLAND.
        f.Show(destOdbc, "zland", True)
        Assert.Equal(3, f.DataGridView1.RowCount)
        f.ButtonChange.PerformClick()
        ' The row is looked up by its key because the grid's display order is not asserted.
        Dim row As Integer = Enumerable.Range(0, 3).First(Function(i) f.DataGridView1.Item("LAND1", i).Value.ToString = "IE")
        ' The edited cell is made current first, so the value is set on the active cell before
        ' Save.
        f.DataGridView1.CurrentCell = f.DataGridView1.Item("LANDX", row)
        f.DataGridView1.Item("LANDX", row).Value = "Éire"
        f.ButtonSave.PerformClick()
        f.Close()

        ' Sorted by LAND1, so IE comes last, and the accented text must come back unchanged.
        Assert.Equal({"Austria", "Germany", "Éire"}, Column("SELECT LANDX FROM ZLAND ORDER BY LAND1"))
    End Sub

    <Fact>
    Public Sub Structure_LinkWithoutActiveFlagLoads()
        Logon(True)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        ' A link whose active column is NULL must still load into FormStructure.
        DBexecute("UPDATE links SET active = NULL WHERE linkname = ?", "COUNTRIES")

        Forms.FormStructure.Show("COUNTRIES")

        Assert.Equal("COUNTRIES", Forms.FormStructure.TextBoxLinkName.Text)
        Assert.Equal("ZCOUNTRY", Forms.FormStructure.TextBoxSourceTable.Text)
    End Sub

    <Theory>
    <InlineData("0")>
    <InlineData("")>
    Public Sub FilterAssistant_CountBelowOneKeepsTheRows(count As String)
        Logon(True)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        Dim fa = FilterAssistant("COUNTRIES")
        ' Two rows are created first; then a count of zero or an empty count must leave them in
        ' place instead of clearing them.
        fa.TextBoxAnzahl.Text = "2" : fa.ButtonAktualisieren.PerformClick()
        fa.TextBoxAnzahl.Text = count : fa.ButtonAktualisieren.PerformClick()
        fa.ButtonNeueReihe.PerformClick()
        fa.ButtonSave.PerformClick()

        ' Two kept rows plus one new row give three pieces separated by "§CR§".
        Assert.Equal(3, Split(Forms.FormStructure.TextBoxSAPFilter.Text, "§CR§").Length)
    End Sub

    <Fact>
    Public Sub FilterAssistant_TwelveRowsKeepRowOneAndRowElevenApart()
        Logon(True)
        CreateLink("ZCOUNTRY", "COUNTRIES", "ZLAND")
        Dim fa = FilterAssistant("COUNTRIES")
        fa.TextBoxAnzahl.Text = "12" : fa.ButtonAktualisieren.PerformClick()
        ' Field boxes stand at x 94, value boxes at x 224, row n at y 50 + 50 * n.
        Dim box = Function(x As Integer, row As Integer) fa.Controls.OfType(Of ComboBox).Single(Function(c) c.Left = x AndAlso c.Top = 50 + 50 * row)
        ' Row 1 and row 11 are filled through the combo box text directly, and all other rows stay
        ' blank.
        box(94, 1).Text = "LAND1" : box(224, 1).Text = "DE"
        box(94, 11).Text = "LANDX" : box(224, 11).Text = "Ireland"
        fa.ButtonSave.PerformClick()

        Dim rows = Split(Forms.FormStructure.TextBoxSAPFilter.Text, " §CR§and ")
        ' Each of the twelve rows keeps its own piece in the saved text, so row 11's condition
        ' lands at index 11 and does not replace or merge with row 1's; each piece has the form
        ' "field eq 'value'".
        Assert.Equal({"LAND1 eq 'DE'", "LANDX eq 'Ireland'"}, {rows(1), rows(11)})
    End Sub
End Class
