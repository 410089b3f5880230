Imports SAP.Middleware.Connector

''' <summary>
''' The SAP query jobs through the forms, in NCo mode with the stand-in's sample queries
''' (stubs/SAPSystem/data/queries/standard.txt) and a destination SQLite database.
''' </summary>
Public Class QueryTests
    Implements IDisposable

    Private ReadOnly forms As Global.mitatix.My.MyProject.MyForms = Global.mitatix.My.MyProject.Forms
    ''' <summary>
    ''' A new destination SQLite file per test; dest is the connection string that the forms and
    ''' DestRows use.
    ''' </summary>
    Private ReadOnly destFile As String = TestDatabase.NewDatabaseFile()
    Private ReadOnly dest As String = TestDatabase.ConnectionFor(destFile)
    Private WithEvents AnswerTimer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Counts the message boxes the timer has answered; the RedeemQuery test expects none.
    ''' </summary>
    Private answered As Integer

    Public Sub New()
        TestDatabase.OpenNew()
        DbVersionCheck()
        LocalSettings.UseNco = True
        Dim p As New RfcConfigParameters
        p("NAME") = "QueryTests" : p("ASHOST") = "sapserver" : p("SYSNR") = "00"
        p("CLIENT") = "100" : p("USER") = "RFCUSER" : p("PASSWD") = "Secret1"
        ' NCo mode with a destination built straight from parameters, so no logon dialog is
        ' needed.
        NCoDest = RfcDestinationManager.GetDestination(p)
        ' The connsap row inserted next is the first row in the fresh database, so it has id 1,
        ' matching NcoConnID; saved queries record it as connsap_id 1.
        NcoConnID = 1
        DBexecute("INSERT INTO connsap (client, applicationserver, sysnum, suser) VALUES (?, ?, ?, ?)", "100", "sapserver", "00", "RFCUSER")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        AnswerTimer.Dispose()
        ' Closing FormNoActivation without an activation ends the program.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is Global.mitatix.FormNoActivation).ToList
            f.Close()
        Next
        forms.FormQueryFilterAssistant = Nothing
        forms.FormQueryStructure = Nothing
        forms.FormCreate = Nothing
        forms.FormStart = Nothing
        LocalSettings.UseNco = False
        NCoDest = Nothing
        Background = True
        server.Disconnect()
    End Sub

    ''' <summary>Answers a message box Yes; runs FormCreate's SQL as soon as its dialog is up.</summary>
    Private Sub AnswerTimer_Tick(sender As Object, e As EventArgs) Handles AnswerTimer.Tick
        ' While the timer runs, every message box is answered Yes on each tick; the timer stops
        ' only when FormCreate is visible, so boxes raised after that go unanswered.
        For Each m As Form In TestDatabase.VisibleMessageBoxes()
            m.DialogResult = DialogResult.Yes
            answered += 1
        Next
        Dim f = Application.OpenForms.OfType(Of Global.mitatix.FormCreate).FirstOrDefault(Function(x) x.Visible)
        If f Is Nothing Then Return
        AnswerTimer.Stop()
        f.ButtonRunSQL.PerformClick()
    End Sub

    ''' <summary>FormGetQuery's hand-over to FormGetQueryInformation, then its Save.</summary>
    Private Function GetStructure(query As String, queryVariant As String, Optional name As String = Nothing, Optional skip As String = Nothing) As Global.mitatix.FormGetQueryInformation
        ' flagWORKSPACE " " is stored as is in xWORKSPACE, as the first test asserts.
        Dim f As New Global.mitatix.FormGetQueryInformation With {.QueryName = query, .UserGroup = "ZSALES", .QueryVariant = queryVariant, .flagWORKSPACE = " "}
        f.Show()
        If name IsNot Nothing Then f.TextBoxQueryName.Text = name
        For Each r As DataGridViewRow In f.DataGridViewFields.Rows
            ' A field whose checkbox is cleared stays in queryfields but with an empty destination
            ' field, as the MENGE row shows.
            If CStr(r.Cells(1).Value) = skip Then r.Cells(0).Value = False
        Next
        f.ButtonNext.PerformClick()
        Return f
    End Function

    Private Function Rows(sql As String, ParamArray args() As Object) As List(Of String)
        ' Joins all columns of each row with "|"; DBNull values become empty strings.
        Dim result As New List(Of String), rs = DBexecute(sql, args)
        Do Until rs.EOF
            result.Add(String.Join("|", Enumerable.Range(0, rs.Fields.Count).Select(Function(i) rs.Fields(i).Value.ToString)))
            rs.MoveNext()
        Loop
        Return result
    End Function

    Private Function DestRows(sql As String) As List(Of String)
        Dim conn As New ADODB.Connection
        conn.Open(dest)
        Dim result As New List(Of String), rs = conn.Execute(sql)
        Do Until rs.EOF
            ' Values are trimmed, so padded destination values compare equal to the plain sample
            ' values.
            result.Add(String.Join("|", Enumerable.Range(0, rs.Fields.Count).Select(Function(i) rs.Fields(i).Value.ToString.Trim)))
            rs.MoveNext()
        Loop
        conn.Close()
        Return result
    End Function

    ''' <summary>FormQueryStructure as FormStart opens it for its selected row.</summary>
    Private Function EditStructure(name As String) As Global.mitatix.FormQueryStructure
        ' queryRow is set to 0 because the form reads FormStart's selected row as FormStart does
        ' when it opens it.
        forms.FormStart.queryRow = 0
        Dim qs = forms.FormQueryStructure
        qs.Show(name)
        Return qs
    End Function

    ''' <summary>Destination ODBC and table set in FormQueryStructure, the table made through FormCreate.</summary>
    Private Function EditAndCreateTable(name As String, table As String) As Global.mitatix.FormQueryStructure
        Dim qs = EditStructure(name)
        qs.TextBoxDestinationODBC.Text = dest
        qs.TextBoxDestinationTable.Text = table
        ' The timer starts before the click because the click opens FormCreate modally; the tick
        ' runs its SQL and stops.
        AnswerTimer.Start()
        ' ButtonCreateTable is on the SQL options tab, and PerformClick needs it visible.
        qs.TabControlOverview.SelectedTab = qs.TabPageSQLOptions
        qs.ButtonCreateTable.PerformClick()
        Return qs
    End Function

    ''' <summary>FormStart's Run for a query: FormData loads the result; Update writes it.</summary>
    Private Function Run(name As String, Optional update As Boolean = True) As Global.mitatix.FormData
        ' The call specification is built from the saved query row; with update False the form
        ' only loads the result.
        Dim q = DBexecute("SELECT * FROM query WHERE queryname = ?", name)
        Dim frm As New Global.mitatix.FormData With {
            .Tag = New Global.mitatix.FormData.CallSpecification With {.callType = Global.mitatix.FormData.CallType.Query, .QueryName = name,
                .Query = q("query").Value.ToString, .UserGroup = q("groupname").Value.ToString, .QueryVariant = q("variant").Value.ToString,
                .DbAcc = q("dbacc").Value.ToString, .ODBC = q("odbc").Value.ToString},
            .iName = name}
        frm.Show()
        If update Then frm.ButtonUpdate.PerformClick()
        Return frm
    End Function

    <Fact>
    Public Sub GetStructureWritesQueryFieldsAndSelectionFields()
        GetStructure("ZORDERS", "Y2023", skip:="MENGE")

        ' The row reads name|query|group|variant|workspace|dbacc|function
        ' module|active|connsap_id; the last value is 1, the row inserted in New.
        Assert.Equal({"ZORDERS|ZORDERS|ZSALES|Y2023| |0|RSAQ_REMOTE_QUERY_CALL|True|1"},
                     Rows("SELECT queryname, query, groupname, variant, xWORKSPACE, dbacc, functionmodule, active, connsap_id FROM query"))
        Assert.Equal({"VBELN|VBELN|10|1|0", "KUNNR|KUNNR|10|2|0", "AUDAT|AUDAT|10|3|0", "NETWR|NETWR|15|4|0", "MENGE||10|5|0", "WAERK|WAERK|5|6|0"},
                     Rows("SELECT sourcefield, destinationfield, fieldlength, position, iskey FROM queryfields WHERE queryname = ? ORDER BY position", "ZORDERS"))
        ' Selection fields are saved under their internal names SP$00001 and SP$00002, so ordering
        ' by that column gives a fixed order.
        Assert.Equal({"AUDAT|10|S|SP$00001", "KUNNR|10|S|SP$00002"},
                     Rows("SELECT fieldname, fieldlength, fieldkind, fieldinternname FROM queryselectionfields WHERE queryname = ? ORDER BY fieldinternname", "ZORDERS"))
        Assert.Equal("ZORDERS", forms.FormStart.DataGridViewQueries.Rows(0).Cells(0).Value)
    End Sub

    <Fact>
    Public Sub FilterSavedInTheAssistantSelectsTheRowsOfARun()
        GetStructure("ZCUSTLIST", "")
        Dim qs = EditStructure("ZCUSTLIST")
        qs.TabControlOverview.SelectedTab = qs.TabPageSAPOptions
        qs.Button4.PerformClick()
        Dim fa = forms.FormQueryFilterAssistant
        Assert.Equal({"KUNNR", "ORT01", "ERDAT"}, fa.ColumnField.Items.Cast(Of String))
        fa.DataGridView1.Rows.Add("ORT01", Nothing, Nothing, "Berlin", "")
        fa.DataGridView1.Rows.Add("KUNNR", "E", "BT", "0000001002", "0000001003")
        fa.ButtonSave.PerformClick()

        Assert.Equal({"ORT01|S|I|EQ|Berlin|", "KUNNR|S|E|BT|0000001002|0000001003"}, Rows("SELECT selname, k, s, op, low, high FROM queryfilter WHERE query = ? ORDER BY ID", "ZCUSTLIST"))
        Assert.Equal({"ORT01", "KUNNR"}, qs.DataGridView2.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        Dim grid = Run("ZCUSTLIST", False).DataGridView
        ' Of the Berlin customers, only 0000001000 lies outside the excluded range.
        Assert.Equal(1, grid.RowCount)
        Assert.Equal("0000001000", grid.Rows(0).Cells("KUNNR").Value)
        Assert.Equal("Berlin", grid.Rows(0).Cells("ORT01").Value)
    End Sub

    <Fact>
    Public Sub StructureFetchedAgainInSapGuiModeKeepsTheQueryRunnableWithItsFilter()
        GetStructure("ZCUSTLIST", "")
        DBexecute("INSERT INTO queryfilter (query, selname, k, s, op, low, high) VALUES (?, ?, ?, ?, ?, ?, '')", "ZCUSTLIST", "ORT01", "S", "I", "EQ", "Berlin")
        DBexecute("UPDATE connsap SET sappassword = ?, lang = ?, pc = ? WHERE id = ?", AES_Encrypt("Secret1", "test123"), "EN", "0", 1)
        LocalSettings.UseNco = False
        Assert.True(server.Connect(True, True, 1))
        ' With Background off, the refetch can show message boxes, which the timer answers Yes.
        Background = False
        AnswerTimer.Start()
        GetStructure("ZCUSTLIST", "")
        Background = True

        ' The refetch in SAP GUI mode keeps all three selection fields, so the saved filter on
        ' ORT01 still applies.
        Assert.Equal({"ERDAT", "KUNNR", "ORT01"}, Rows("SELECT fieldname FROM queryselectionfields WHERE queryname = ? ORDER BY fieldname", "ZCUSTLIST"))
        Dim grid = Run("ZCUSTLIST", False).DataGridView
        Assert.Equal(2, grid.RowCount)
        Assert.All(grid.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal("Berlin", r.Cells("ORT01").Value))
    End Sub

    <Fact>
    Public Sub RunWithVariantWritesTheDecodedListIntoTheDestination()
        GetStructure("ZORDERS", "Y2023", skip:="MENGE")
        EditAndCreateTable("ZORDERS", "ORDERS")

        Run("ZORDERS")

        ' The variant gives three orders; MENGE was skipped, so five columns remain, and the dates
        ' and amounts come out as the decoded list shows them.
        Assert.Equal({"0000500002|0000001001|10.01.2023|350.50|EUR", "0000500003|0000001000|01.06.2023|8900.00|EUR", "0000500004|0000001002|30.11.2023|75.25|EUR"},
                     DestRows("SELECT * FROM ORDERS ORDER BY VBELN"))
    End Sub

    <Fact>
    Public Sub KeyUpdateInATransactionRewritesExistingRowsAndRunsTheSqlAfter()
        GetStructure("ZORDERS", "Y2023", skip:="MENGE")
        Dim qs = EditAndCreateTable("ZORDERS", "ORDERS")
        ' Ticks the fourth cell of the first field row, VBELN; the rows below only come out right
        ' if VBELN matches existing rows.
        qs.DataGridView1.Item(3, 0).Value = True
        qs.CheckBoxCheckUpdate.Checked = True
        qs.CheckBoxTransactional.Checked = True
        qs.TextBoxSQLafter.Text = "INSERT INTO RUNLOG SELECT COUNT(*) FROM ORDERS"
        qs.ButtonApply.PerformClick()
        Dim conn As New ADODB.Connection
        conn.Open(dest)
        conn.Execute("CREATE TABLE RUNLOG (N INTEGER)")
        ' A row with the same VBELN but other values, which key mode must overwrite instead of
        ' duplicating.
        conn.Execute("INSERT INTO ORDERS (VBELN, KUNNR, AUDAT, NETWR, WAERK) VALUES ('0000500003', '0000001000', '01.06.2023', '1.00', 'USD')")
        conn.Close()

        Run("ZORDERS")
        Run("ZORDERS")

        Assert.Equal({"0000500002|0000001001|10.01.2023|350.50|EUR", "0000500003|0000001000|01.06.2023|8900.00|EUR", "0000500004|0000001002|30.11.2023|75.25|EUR"},
                     DestRows("SELECT * FROM ORDERS ORDER BY VBELN"))
        ' Two entries of 3 show that the SQL after ran once per run, each time with three rows in
        ' the table.
        Assert.Equal({"3", "3"}, DestRows("SELECT N FROM RUNLOG"))
    End Sub

    <Fact>
    Public Sub RedeemWithoutDisplayWritesWithoutMessageBoxes()
        GetStructure("ZORDERS", "Y2023", skip:="MENGE")
        EditAndCreateTable("ZORDERS", "ORDERS")
        Dim frm = Run("ZORDERS", False)
        ' Background is off so any message box would appear and be counted by the timer.
        Background = False
        answered = 0
        AnswerTimer.Start()

        ' An empty return marks success; with display False, the three rows are written without a
        ' single message box.
        Assert.Equal("", frm.RedeemQuery("ZORDERS", dest, frm.DataGridView, False))
        Assert.Equal(0, answered)
        Assert.Equal(3, DestRows("SELECT * FROM ORDERS").Count)
    End Sub

    <Fact>
    Public Sub DeleteRemovesOnlyTheNamedQuery()
        GetStructure("ZORDERS", "")
        ' A second query over the same ZORDERS, saved as ORDERS2023, must survive the deletion.
        GetStructure("ZORDERS", "Y2023", name:="ORDERS2023")
        DBexecute("INSERT INTO queryfilter (query, selname, k, s, op, low) VALUES (?, ?, ?, ?, ?, ?)", "ZORDERS", "AUDAT", "S", "I", "GE", "01.01.2024")

        Assert.True(deleteQuery("ZORDERS"))

        For Each table As String In {"query", "queryfields", "queryselectionfields"}
            Assert.Empty(Rows("SELECT * FROM " & table & " WHERE queryname = ?", "ZORDERS"))
        Next
        ' The filter row of ZORDERS is removed too; only ORDERS2023 remains in the query table.
        Assert.Empty(Rows("SELECT * FROM queryfilter WHERE query = ?", "ZORDERS"))
        Assert.Equal({"ORDERS2023|ZORDERS|Y2023"}, Rows("SELECT queryname, query, variant FROM query"))
    End Sub

    <Fact>
    Public Sub RenamedQueryKeepsSavingAndRefreshingUnderItsNewName()
        GetStructure("ZORDERS", "Y2023")
        DBexecute("INSERT INTO queryfilter (query, selname, k, s, op, low) VALUES (?, ?, ?, ?, ?, ?)", "ZORDERS", "AUDAT", "S", "I", "GE", "01.01.2023")
        Dim qs = EditStructure("ZORDERS")
        ' The rename is applied first; the field edit and the refresh that follow must use the new
        ' name.
        qs.TextBoxLinkName.Text = "ORDERS"
        qs.ButtonApply.PerformClick()
        qs.DataGridView1.Item(1, 0).Value = "ORDERNO"
        qs.ButtonApply.PerformClick()
        qs.ButtonRefresh.PerformClick()

        Assert.False(qs.IsDisposed)
        ' The edited destination field is saved under the new name, and the filter written under
        ' the old name shows up after the refresh, so the rename carried it over.
        Assert.Equal({"ORDERNO"}, Rows("SELECT destinationfield FROM queryfields WHERE queryname = ? AND sourcefield = ?", "ORDERS", qs.DataGridView1.Item(2, 0).Value))
        Assert.Equal({"AUDAT"}, qs.DataGridView2.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)))
    End Sub

    <Fact>
    Public Sub CreateDialogWithoutAConnectionRunsTheSqlOnTheOdbcItShows()
        ' ShowDialog blocks the test, so this timer closes FormCreate after three seconds in case
        ' it is still open.
        Dim closer As New Timer With {.Interval = 3000}
        AddHandler closer.Tick, Sub() forms.FormCreate.Close()
        closer.Start()
        AnswerTimer.Start()
        ' No connection object is passed; Run SQL, clicked by AnswerTimer, must execute on the
        ' ODBC string the dialog shows, which creates T1 there.
        forms.FormCreate.ShowDialog("CREATE TABLE T1 (A CHAR(5))", dest, Nothing)
        closer.Dispose()

        Assert.Empty(DestRows("SELECT * FROM T1"))
    End Sub

    <Theory>
    <InlineData("ComboBoxQueryName")>
    <InlineData("ComboBoxUserGroup")>
    Public Sub GetQueryDrawsAnEmptyListWithoutError(box As String)
        Dim f As New Global.mitatix.FormGetQuery
        f.Show()
        ' Find searches nested controls too, since the combo boxes may sit inside containers.
        Dim c = CType(f.Controls.Find(box, True)(0), ComboBox)
        Using g = c.CreateGraphics()
            ' As the combo box raises DrawItem for its empty list.
            GetType(ComboBox).GetMethod("OnDrawItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New DrawItemEventArgs(g, c.Font, c.ClientRectangle, -1, DrawItemState.None)})
        End Using
    End Sub

    <Fact>
    Public Sub GetQueryKeepsFocusInTheGroupBoxWhileTyping()
        Dim f As New Global.mitatix.FormGetQuery
        f.Show()
        f.ComboBoxUserGroup.Focus()
        f.ComboBoxUserGroup.Text = "Z"
        f.ComboBoxUserGroup.Text = "ZS"

        ' Typing into the group combo box must keep the focus on it.
        Assert.Same(f.ComboBoxUserGroup, f.ActiveControl)
    End Sub
End Class
