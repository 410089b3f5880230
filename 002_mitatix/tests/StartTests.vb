''' <summary>
''' Tests FormStart's start-up on a fresh database from TestDatabase.OpenNew: its database
''' connection, its grids, the unlicensed start, and menu translation. Further tests cover the
''' database version check, expansion of date macros, parameter lookup, and deleting links and
''' queries with their dependent rows. The database connection, dbConnected and LocalSettings are
''' shared module state, so each test opens its own database, and tests that change settings or open
''' forms restore them in Finally blocks. Start-up runs while window messages are processed, so
''' DoEventsUntil pumps messages until a condition holds or a time limit passes.
''' </summary>
Public Class StartTests

    ''' <summary>Runs the message loop until done answers True, or for the given seconds at the most.</summary>
    Private Shared Sub DoEventsUntil(done As Func(Of Boolean), seconds As Double)
        ' The deadline is fixed once. The condition is tested before every DoEvents call, so the
        ' method returns at once if it already holds. Reaching the time limit does not fail the
        ' test; the caller's asserts decide that.
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > until
            Application.DoEvents()
        Loop
    End Sub

    <Fact>
    Public Sub StartOpensTheDatabaseAndListsLinksAndQueries()
        Dim file As String = TestDatabase.OpenNew()
        DataBase.Execute("INSERT INTO links (linkname, destinationtable, destinationodbc) VALUES ('CUSTOMERS', 'ZCUST', 'DSN=dest;')")
        DataBase.Execute("INSERT INTO query (queryname, query, destinationtable, odbc) VALUES ('ORDERS', 'ZORDERS', 'ZORD', 'DSN=dest;')")
        ' With the database closed and dbConnected False, FormStart has to open the connection
        ' itself, using the connection string that OpenNew stored.
        DataBase.Close()
        dbConnected = False
        Global.mitatix.My.MySettings.Default.terms = "accept"

        Dim start As New FormStart
        start.Show()
        ' The wait ends once the queries grid has a row, at most after 20 seconds; the links grid
        ' is assumed to be filled by then.
        DoEventsUntil(Function() start.DataGridViewQueries.Rows.Count > 0, 20)
        start.Hide()
        Global.mitatix.My.MyProject.Forms.FormNoActivation.Hide()

        Assert.True(dbConnected)
        ' The links grid row must hold exactly three cells: name, destination table and ODBC
        ' string.
        Assert.Equal({"CUSTOMERS", "ZCUST", "DSN=dest;"}, start.DataGridViewDarstellung.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray())
        Assert.Equal("ORDERS", start.DataGridViewQueries.Rows(0).Cells(0).Value)
    End Sub

    <Fact>
    Public Sub UnlicensedStartKeepsTheWindowHiddenAndUnregisteredPastAStartMessage()
        TestDatabase.OpenNew()
        DataBase.Close()
        Global.mitatix.My.MySettings.Default.terms = "accept"
        LocalSettings.AutoLogin = True
        LocalSettings.UseNco = False
        Dim messages As Integer = 0
        ' The timer ticks every 50 ms on the UI thread, also while a message box runs its own
        ' loop. It closes and counts each visible box, so start-up cannot block on one.
        Dim answer As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler answer.Tick, Sub()
                                    For Each m As Form In TestDatabase.VisibleMessageBoxes()
                                        messages += 1
                                        m.Close()
                                    Next
                                End Sub
        Dim noActivation As Form = Global.mitatix.My.MyProject.Forms.FormNoActivation
        Dim start As New FormStart
        Try
            start.Show()
            DoEventsUntil(Function() noActivation.Visible, 20)
            ' Pumping for one more second lets any later message box appear, so a count of 1 means
            ' exactly one start message.
            DoEventsUntil(Function() False, 1)
            Assert.Equal(1, messages)
            Assert.True(noActivation.Visible)
            Assert.False(start.Visible)
            Assert.True(start.isUnregistered)
        Finally
            answer.Dispose()
            LocalSettings.AutoLogin = False
            noActivation.Hide()
            start.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TheMenuIsTranslatedPastASeparator()
        TestDatabase.OpenNew()
        Dim start As New FormStart
        ' Separators are inserted at index 1 of the menu bar and of the Run menu, so LoadLanguage
        ' must get past a ToolStripSeparator to reach the named items after it.
        start.MenuStrip1.Items.Insert(1, New ToolStripSeparator)
        start.RunToolStripMenuItem.DropDownItems.Insert(1, New ToolStripSeparator)
        LocalSettings.CurrentLanguagePack = 1
        Try
            LoadLanguage(start)
            Assert.Equal(LanguageFormStart(1)("HelpToolStripMenuItem"), start.HelpToolStripMenuItem.Text)
            Assert.Equal(LanguageFormStart(1)("JobChainToolStripMenuItem"), start.JobChainToolStripMenuItem.Text)
        Finally
            LocalSettings.CurrentLanguagePack = 0
            start.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DbVersionCheckReportsAMissingColumn()
        TestDatabase.OpenNew()
        ' On a database freshly built from mitatix.sql, the check finds nothing missing and leaves
        ' field options on.
        DbVersionCheck()
        Assert.Empty(MissingColumnDictionary)
        Assert.True(FieldOptionsEnabled)

        DataBase.Execute("ALTER TABLE links DROP COLUMN checkupdate")
        DataBase.Execute("DROP TABLE jobchains")
        ' After a column and a whole table are dropped, the check reports links.checkupdate as a
        ' missing column and jobchains as a missing table, and turns field options off.
        DbVersionCheck()
        Assert.Equal({"checkupdate"}, MissingColumnDictionary("links").Keys.ToArray())
        Assert.Contains("jobchains", MissingTableSet)
        Assert.False(FieldOptionsEnabled)
    End Sub

    <Fact>
    Public Sub ParsenReplacesDateMacros()
        LocalSettings.DateFormat = "yyyyMMdd"
        LocalSettings.DateSFormat = "dd.MM.yyyy"
        ' #DATE takes the DateFormat pattern and #SDATE takes the DateSFormat pattern. #(DATE-7)
        ' gives the date seven days ago, and #(YEAR+1) gives the year after this one.
        Assert.Equal("ERDAT >= '" & Today.ToString("yyyyMMdd") & "'", Parsen("ERDAT >= '#DATE'"))
        Assert.Equal("D = '" & Today.ToString("dd.MM.yyyy") & "'", Parsen("D = '#SDATE'"))
        Assert.Equal("ERDAT > '" & Today.AddDays(-7).ToString("yyyyMMdd") & "' AND X = 1", Parsen("ERDAT > '#(DATE-7)' AND X = 1"))
        Assert.Equal("GJAHR = '" & (Today.Year + 1) & "'", Parsen("GJAHR = '#(YEAR+1)'"))
        ' #(SMYEAR-1) gives last month as yyyyMM whatever DateFormat is; in January that is
        ' December of the year before. Text without macros comes back unchanged, and Nothing gives
        ' an empty string.
        Assert.Equal("P = " & Today.AddMonths(-1).ToString("yyyyMM"), Parsen("P = #(SMYEAR-1)"))
        Assert.Equal("Y = " & Today.Year, Parsen("Y = #YEAR"))
        Assert.Equal("NAME = 'X'", Parsen("NAME = 'X'"))
        Assert.Equal("", ReplaceDateParameter(Nothing))
    End Sub

    <Fact>
    Public Sub MitatixParameterReadsItsRowOrTheDefault()
        TestDatabase.OpenNew()
        ' With no row, the default is returned; without a default the result is Nothing. Once a
        ' row exists, its value wins over the default.
        Assert.Equal("CHAR", Funktionen.mitatix_parameter("SQL_CHAR", "CHAR"))
        Assert.Null(Funktionen.mitatix_parameter("SQL_CHAR"))
        DataBase.Execute("INSERT INTO mitatix_parameter (t3parameter, t3value) VALUES ('SQL_CHAR', 'VARCHAR')")
        Assert.Equal("VARCHAR", Funktionen.mitatix_parameter("SQL_CHAR", "CHAR"))
    End Sub

    <Fact>
    Public Sub DeleteLinkAndQueryRemoveTheirRows()
        TestDatabase.OpenNew()
        DataBase.Execute("INSERT INTO links (linkname) VALUES ('L1'), ('L2')")
        DataBase.Execute("INSERT INTO fields (fieldname, sourcefield) VALUES ('L1', 'A'), ('L2', 'B')")
        DataBase.Execute("INSERT INTO jobsteps (jobname, stepname) VALUES ('J', 'L1')")
        DataBase.Execute("INSERT INTO query (query, queryname) VALUES ('Q1', 'Q1')")
        DataBase.Execute("INSERT INTO queryfields (queryname, queryfield) VALUES ('Q1', 'F')")
        DataBase.Execute("INSERT INTO queryfilter (query, selname) VALUES ('Q1', 'S')")
        DataBase.Execute("INSERT INTO queryselectionfields (queryname, fieldname) VALUES ('Q1', 'S')")

        deleteLink("L1")
        deleteQuery("Q1")

        ' deleteLink removes only L1's link row, its fields row (fields.fieldname holds the link
        ' name) and job steps naming it; L2 and its field remain. deleteQuery clears Q1 from all
        ' four query tables.
        Assert.Equal("L2", DataBase.Execute("SELECT linkname FROM links")("linkname").Value)
        Assert.Equal(1, DataBase.Execute("SELECT * FROM fields").RecordCount)
        Assert.Equal(0, DataBase.Execute("SELECT * FROM jobsteps").RecordCount)
        For Each table As String In {"query", "queryfields", "queryfilter", "queryselectionfields"}
            Assert.Equal(0, DataBase.Execute("SELECT * FROM " & table).RecordCount)
        Next
    End Sub
End Class
