' Loads data from a remote system into a grid and writes grid rows into an ODBC destination table,
' driven by definition tables in the local DataBase. FormData_Load reads a CallSpecification from
' Tag and runs one of two loaders. CallQuery reads the query, queryfilter and queryfields rows,
' runs the remote query and fills the grid. CallReadTable reads a links row and fetches one page
' of table rows. RedeemQuery takes what is in a grid and writes it to the query's destination
' table, by plain INSERTs or, when key checking is on, by UpdateTableFromDictionary.
Imports ADODB
Partial Public Class FormData
    ''' <summary>
    ''' Registers the read-table function module and fetches rows in the non-UseNco path of
    ''' CallReadTable.
    ''' </summary>
    Private WithEvents dataRFC As clsRFC = New clsRFC
    ''' <summary>
    ''' Counts the source table's entries in the non-UseNco path, so CallReadTable can work out how
    ''' many pages it needs.
    ''' </summary>
    Private SizeRfc As New clsGetNumberOfEntries
    ''' <summary>
    ''' Rows of the current page returned by the read-table call, one dictionary per row; replaced
    ''' on each CallReadTable step.
    ''' </summary>
    Private DataTable As List(Of Dictionary(Of String, String)) = New List(Of Dictionary(Of String, String))()
    ''' <summary>
    ''' Holds the fields rows (sourcefield, ordered by id1) that CallReadTable passes to the read
    ''' call as its field list.
    ''' </summary>
    Private rs As New Recordset
    Public iName As String
    ''' <summary>
    ''' Result of the last CallReadTable, copied from res; set False when res is False or an
    ''' exception occurs. CallQuery does not touch it.
    ''' </summary>
    Public isOk As Boolean
    ''' <summary>
    ''' Page size for CallReadTable; 0 leaves TotalStepNumber at 1, so there is no paging.
    ''' </summary>
    Private MaxRecords As Integer = 0
    ''' <summary>
    ''' Zero-based page index; 0 makes CallReadTable reread the links row, and any higher value
    ''' reuses the settings kept from step 0.
    ''' </summary>
    Private StepNumber As Integer = 0
    ''' <summary>
    ''' Page count, Ceiling(entries / MaxRecords); the step label is shown only when it exceeds 1.
    ''' </summary>
    Private TotalStepNumber As Integer = 1
    Private EntryNumber As Integer = 0
    ''' <summary>
    ''' Whether the function module was set up; kept across steps because only step 0 sets it.
    ''' </summary>
    Private res As Boolean = False
    ''' <summary>
    ''' Source table and filter are read from the links row at step 0 and reused for later pages;
    ''' Filter has ReplaceDateParameter applied.
    ''' </summary>
    Private SourceTableName As String = ""
    Private Filter As String = ""

    ''' <summary>
    ''' Function module name for the UseNco read path, set only by CallReadTable; CallQuery declares
    ''' a local variable of the same name, which hides this field.
    ''' </summary>
    Private functionName As String = ""

    ''' <summary>
    ''' ODBC destination read from links at step 0; CallReadTable writes it into LabelODBC,
    ''' replacing the text FormData_Load set.
    ''' </summary>
    Private DestODBC As String = ""

    Public Sub New()
        InitializeComponent()
        ' ButtonUpdate_Click is attached here rather than through a Handles clause.
        AddHandler ButtonUpdate.Click, AddressOf ButtonUpdate_Click
    End Sub

    Enum LinkStepTypeEnum
        Only
        First
        Middle
        Last
    End Enum

    ''' <summary>
    ''' Name and length of each field returned by the query call; CallQuery matches
    ''' queryfields.sourcefield against fieldName to find each grid column's position in a result
    ''' row.
    ''' </summary>
    Public Structure DataField
        Dim fieldLength As Integer
        Dim fieldName As String
    End Structure

    Private Sub FormData_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F1 opens the help for this form, keyed by the form's Name, the same as a click on
        ' PictureBox1.
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Name)
        End If
    End Sub

    ''' <summary>
    ''' Query caller for the non-UseNco path: CallQuery first registers the function module with
    ''' Add, then runs SetParams on it.
    ''' </summary>
    Private dataQuery As clsQuery = New clsQuery

    ''' <summary>
    ''' Fills datagrid with the result of the named query. It reads the query row for function
    ''' module, query text and workspace, builds a QueryFilter from queryfilter and runs the remote
    ''' call. It then adds one grid column per queryfields row with a non-blank destinationfield and
    ''' copies each result row into it, cutting values to fieldlength. Errors go through
    ''' ReportException and are not rethrown.
    ''' </summary>
    Public Sub CallQuery(pQuery As String, pUserGroup As String, pVariant As String, pDbAcc As String, ByRef datagrid As DataGridView, Optional fromcommandline As Boolean = False)

        ' Quotes in the name are doubled so the name stays a single SQL string literal.
        Dim cmd As ADODB.Recordset = DataBase.Execute("SELECT * FROM query WHERE queryname = '" & Replace(pQuery, "'", "''") & "';")
        Dim sapQuery As String = String.Empty
        Dim xworkspace As String = ""
        Dim functionName As String = ""
        Try


            ' Both branches pick the same function module. UseNco keeps it in a local for
            ' NcoQuery; the other path registers it on dataQuery.
            If LocalSettings.UseNco Then
                If cmd.RecordCount > 0 Then
                    cmd.MoveFirst()
                    functionName = cmd.Fields("functionmodule").Value
                    sapQuery = cmd.Fields("query").Value
                Else
                    ' Without a query row the default function module is used and sapQuery stays
                    ' empty.
                    functionName = "RSAQ_REMOTE_QUERY_CALL"
                End If
            Else
                If cmd.RecordCount > 0 Then
                    cmd.MoveFirst()
                    dataQuery.Add(cmd.Fields("functionmodule").Value)
                    sapQuery = cmd.Fields("query").Value
                Else
                    dataQuery.Add("RSAQ_REMOTE_QUERY_CALL")
                End If
            End If

            ' Reading xworkspace throws when the recordset has no current row or the column is
            ' absent; the workspace then stays empty.
            Try
                xworkspace = cmd.Fields("xworkspace").Value
            Catch ex As Exception
                '' Do nothing
            End Try

            cmd.Close()

            '' Get Filters
            Dim qf As New QueryFilter
            ' Six parallel lists: index i in each describes one selection criterion, so every Add
            ' below has to happen for every filter row.
            qf.Selname = New List(Of String)()
            qf.k = New List(Of String)()
            qf.s = New List(Of String)()
            qf.op = New List(Of String)()
            qf.low = New List(Of String)()
            qf.high = New List(Of String)()

            Dim locCmd As ADODB.Recordset = DataBase.Execute("SELECT * FROM queryfilter WHERE query = '" & Replace(pQuery, "'", "''") & "';")
            If locCmd.RecordCount > 0 Then
                locCmd.MoveFirst()
                For i As Integer = 0 To locCmd.RecordCount - 1
                    ' Maps the stored selection name to its internal field name and kind; when
                    ' queryselectionfields has no match (EOF), the values from the queryfilter row
                    ' itself are used.
                    Dim locCmd2 As ADODB.Recordset = DBexecute("SELECT fieldkind, fieldinternname from queryselectionfields WHERE queryname = ? AND fieldname = ?", pQuery, locCmd.Fields("selname").Value)
                    qf.Selname.Add(If(locCmd2.EOF, locCmd.Fields("selname").Value, locCmd2.Fields("fieldinternname").Value))
                    qf.k.Add(If(locCmd2.EOF, locCmd.Fields("k").Value, locCmd2.Fields("fieldkind").Value))
                    qf.s.Add(locCmd.Fields("s").Value)
                    qf.op.Add(locCmd.Fields("op").Value)
                    ' Date placeholders in both bounds are resolved by ReplaceDateParameter before
                    ' the call.
                    qf.low.Add(ReplaceDateParameter(locCmd.Fields("low").Value))
                    qf.high.Add(ReplaceDateParameter(locCmd.Fields("high").Value))
                    locCmd.MoveNext()
                Next
            End If
            ' With no filter and no variant, the user must answer Yes to go on; No or Cancel
            ' leaves the grid untouched.
            If qf.Selname.Count = 0 And pVariant = "" Then

                If BMsgBox(translate("This query is defined without a variant and without any filter criteria. Thus no data can be selected. Do you want to proceed?"), MsgBoxStyle.YesNoCancel, Nothing) = MsgBoxResult.Yes Then
                Else
                    Exit Sub
                End If

            End If

            Dim out As New List(Of List(Of String))()
            Dim fields As New List(Of DataField)()
            ' queryfields defines the grid columns; with no rows there is nothing to map, so the
            ' method stops.
            Dim locCmd3 As ADODB.Recordset = DataBase.Execute("SELECT * FROM queryfields WHERE queryname = '" & Replace(pQuery, "'", "''") & "';")
            If locCmd3.RecordCount > 0 Then
                locCmd3.MoveFirst()
            Else
                LMsgBox("No definition for fields found! (queryfields)")
                Exit Sub
            End If
            ' nameListIndex and nameListLength run parallel to the grid columns. For each column
            ' they hold the index into a result row (or -1 if the source field was not returned)
            ' and the maximum length.
            Dim nameListIndex As New List(Of Integer)()
            Dim nameListLength As New List(Of Double)
            Dim sourceFieldFound As Double
            Dim isTooLong As Boolean = False
            ' AndAlso binds tighter than OrElse, so only the call matching UseNco runs. Both fill
            ' out with result rows and fields with their metadata; a False result skips the grid
            ' fill without a message.
            If Not LocalSettings.UseNco AndAlso dataQuery.SetParams(xworkspace, sapQuery, pUserGroup, pVariant, pDbAcc, Nothing, "", qf, out, fields) OrElse LocalSettings.UseNco AndAlso NcoQuery(functionName, NCoDest, xworkspace, sapQuery, pUserGroup, pVariant, pDbAcc, Nothing, "", qf, out, fields) Then
                If out.Count > 0 Then
                    For index As Integer = 0 To locCmd3.RecordCount - 1
                        Dim destfield As String = locCmd3.Fields("destinationfield").Value
                        ' A blank destination field gets no column and no entry in the name lists,
                        ' which keeps the lists aligned with the grid columns.
                        If Not destfield.Trim.Equals(String.Empty) Then
                            sourceFieldFound = 0
                            datagrid.Columns.Add(destfield, destfield)
                            For indexField As Integer = 0 To fields.Count - 1
                                If locCmd3.Fields("sourcefield").Value = fields(indexField).fieldName Then
                                    nameListIndex.Add(indexField)
                                    nameListLength.Add(locCmd3.Fields("fieldlength").Value)
                                    ' -1 is the numeric True: Not 0 gives -1 (True) and Not -1
                                    ' gives 0 (False), so the test below adds the -1 placeholder
                                    ' only when no field matched.
                                    sourceFieldFound = -1
                                    Exit For
                                End If
                            Next
                            If Not sourceFieldFound Then
                                nameListIndex.Add(-1)
                                nameListLength.Add(0)
                            End If

                        End If
                        locCmd3.MoveNext()

                    Next
                    For row As Integer = 0 To out.Count - 1
                        Dim data As New List(Of String)()
                        For column As Integer = 0 To datagrid.ColumnCount - 1
                            ' A column whose source field was not returned gets an empty string.
                            If nameListIndex(column) <> -1 Then
                                Dim s As String = out(row).Item(nameListIndex(column))
                                ' Example: fieldlength 5 and value ABCDEFG give ABCDE and set
                                ' isTooLong.
                                If s.Length > nameListLength(column) Then
                                    s = s.Substring(0, CInt(nameListLength(column)))
                                    isTooLong = True
                                End If
                                data.Add(s)
                            Else
                                data.Add("")
                            End If
                        Next
                        datagrid.Rows.Add(data.ToArray())
                    Next
                Else
                    LMsgBox("Empty ouput!")
                End If
                ' The truncation warning is suppressed for command-line runs.
                If isTooLong And fromcommandline = False Then
                    LMsgBox("records were cut, too many data.")
                End If

            End If
        Catch ex As Exception
            ReportException(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Shows message boxes (display True) and otherwise behaves like the four-argument overload.
    ''' </summary>
    Public Function RedeemQuery(pQueryName As String, pODBC As String, ByRef datagrid As DataGridView) As String
        Return RedeemQuery(pQueryName, pODBC, datagrid, True)
    End Function

    ''' <summary>
    ''' Writes every grid row into the query's destination table over the connection string pODBC.
    ''' Returns an empty string on success and a translated message or error text otherwise, so
    ''' callers can test for emptiness. With display False, problems go to the log instead of
    ''' message boxes.
    ''' </summary>
    Public Function RedeemQuery(pQueryName As String, pODBC As String, ByRef datagrid As DataGridView, display As Boolean) As String

        Dim destinationtable As String

        Dim DestinationConn As New Connection
        Dim inTransaction As Boolean = False
        Dim UpdateAvailable As Boolean = False

        Dim keyFieldNames As New List(Of String)
        Dim sendDefaultFields As New List(Of String)

        Dim exTable As New Hashtable
        Dim datafields_list As New List(Of Dictionary(Of String, String))
        Dim destinationtable_schema As Hashtable

        Try

            ' Client-side cursors make RecordCount available on recordsets from this connection.
            DestinationConn.CursorLocation = CursorLocationEnum.adUseClient
            DestinationConn.ConnectionString = pODBC
            DestinationConn.Open(pODBC)

            Dim locCmd As Recordset = DataBase.Execute("SELECT destinationtable FROM query WHERE queryname = '" & Replace(pQueryName, "'", "''") & "';")
            If locCmd.RecordCount > 0 Then
                locCmd.MoveFirst()
                destinationtable = locCmd.Fields("destinationtable").Value
            Else
                LMsgBox("Destination table not defined, transmission cancelled!", LogTypes.LogTypeError, display, False, "-")
                Return translate("Destination table not defined, transmission cancelled!")
            End If

            ' A missing table ends the call before any statement runs; the connection string is
            ' included in the message.
            Dim destinationTableFound As Boolean = FormSQLTable.dbTableExists(DestinationConn, destinationtable)
            If Not destinationTableFound Then

                Dim notFound As String = translate("Table ") & destinationtable & translate(" could not be found") & ", Connection String " & pODBC
                If display Then BMsgBox(notFound, MsgBoxStyle.OkOnly, "", True, LogTypes.LogTypeError) Else LogEntry(notFound, LogTypes.LogTypeError, True)
                Return translate("Destination table not defined, transmission cancelled!")

            End If

            Dim locCmd2 As Recordset = DataBase.Execute("SELECT * FROM query WHERE queryname = '" & Replace(pQueryName, "'", "''") & "';")
            ' transact may come back as a Boolean or as text. Either True or the trimmed text 1
            ' turns the transaction on, and DBNull leaves it off.
            If Not IsDBNull(locCmd2.Fields("transact").Value) Then

                If locCmd2.Fields("transact").Value = True Then
                    inTransaction = True
                Else
                    inTransaction = Trim(locCmd2.Fields("transact").Value) = "1"
                End If

            Else

                inTransaction = False

            End If

            ' Grid header texts serve as the INSERT column names, in grid column order.
            Dim locList As List(Of String) = New List(Of String)()
            For colIndex As Integer = 0 To datagrid.ColumnCount - 1
                locList.Add(datagrid.Columns(colIndex).HeaderText)
            Next

            ' Each defined destination field becomes a dictionary of its destinationfield,
            ' fieldlength and iskey values; the key-update path uses these to decide what goes
            ' into a row.
            Dim locCmd4 As Recordset = DataBase.Execute("SELECT destinationfield, fieldlength, iskey FROM queryfields WHERE queryname = '" & Replace(pQueryName, "'", "''") & "' and not destinationfield = ''")
            locCmd4.MoveFirst()
            Do While Not locCmd4.EOF

                Dim Item As New Dictionary(Of String, String)

                For Each f As Object In locCmd4.Fields
                    Item.Add(f.Name, f.Value)
                Next

                datafields_list.Add(Item)
                locCmd4.MoveNext()

            Loop

            ' With FieldOptionsEnabled off, every grid column counts as a send-default field, so
            ' default values are always inserted.
            If FieldOptionsEnabled Then

                If Not IsDBNull(locCmd2.Fields("checkupdate").Value) Then
                    ' checkupdate 1 switches to keyed updates, which need at least one key field
                    ' with a destination.
                    If locCmd2.Fields("checkupdate").Value = "1" Then 'wenn vorhanden

                        UpdateAvailable = True

                        Dim locCmd3 As Recordset = DataBase.Execute("SELECT * FROM queryfields WHERE iskey = '1' AND queryname = '" & Replace(pQueryName, "'", "''") & "' AND NOT destinationfield = ''")

                        If locCmd3.RecordCount > 0 Then
                            locCmd3.MoveFirst()
                            Do While Not locCmd3.EOF
                                keyFieldNames.Add(locCmd3.Fields("destinationfield").Value.Trim)
                                locCmd3.MoveNext()
                            Loop
                        Else
                            LMsgBox("Checking of key fields is enabled, but there are no fields marked as key. Could not update. Please edit query or table structure.", LogTypes.LogTypInformation, display)
                            Return translate("Checking of key fields is enabled, but there are no fields marked as key. Could not update. Please edit query or table structure.")
                        End If

                    End If
                End If

                ' Fields flagged senddefault keep default values in the INSERT path instead of
                ' being left out.
                Dim locCmd5 As Recordset = DataBase.Execute("SELECT * FROM queryfields WHERE senddefault = '1' AND queryname = '" & Replace(pQueryName, "'", "''") & "' AND NOT destinationfield = ''")

                If locCmd5.RecordCount > 0 Then
                    locCmd5.MoveFirst()
                    Do While Not locCmd5.EOF
                        sendDefaultFields.Add(locCmd5.Fields("destinationfield").Value.trim)
                        locCmd5.MoveNext()
                    Loop
                End If
                locCmd5.Close()

            Else '' No options in queryfields
                sendDefaultFields = locList
            End If

            ' Per-column DATA_TYPE and CHARACTER_MAXIMUM_LENGTH of the destination table; the key
            ' path reads key lengths from it and hands it to UpdateTableFromDictionary.
            destinationtable_schema = CreateSchemaTable(destinationtable, {"DATA_TYPE", "CHARACTER_MAXIMUM_LENGTH"}, DestinationConn)

            ' Exactly one query row is expected; zero or several rows end with Wrong Query Entry.
            If locCmd2.RecordCount = 1 Then

                locCmd2.MoveFirst()

                Dim PreSQLStatement As String = If(Not IsDBNull(locCmd2.Fields("sql1").Value), locCmd2.Fields("sql1").Value, Nothing)
                Dim PostSQLStatement As String = If(Not IsDBNull(locCmd2.Fields("sql2").Value), locCmd2.Fields("sql2").Value, Nothing)

                ' The transaction opens before the pre statement, so the pre statement, all rows
                ' and the post statement commit together or roll back in the Catch below.
                If inTransaction Then DestinationConn.BeginTrans()

                ' A failing pre statement is reported, but the transfer goes on.
                If Not String.IsNullOrEmpty(PreSQLStatement) Then
                    Try
                        DestinationConn.Execute(Parsen(PreSQLStatement)) ''Exec Pre SQL statement
                    Catch ex As Exception
                        ReportException(ex, Not display)
                        LMsgBox("Error when executing Pre SQL statement!", LogTypes.LogTypeError, display)
                    End Try
                End If

                'Get fields
                Dim data As Recordset = DataBase.Execute("SELECT destinationfield, sourcefield FROM queryfields WHERE queryname = '" & Replace(pQueryName, "'", "''") & "';")
                ' Maps sourcefield to destinationfield; Hashtable.Add throws on a repeated
                ' sourcefield, which ends the whole call in the outer Catch.
                Dim locFields As Hashtable = New Hashtable()
                data.MoveFirst()

                For index As Integer = 0 To data.RecordCount - 1
                    locFields.Add(data.Fields("sourcefield").Value, data.Fields("destinationfield").Value)
                    data.MoveNext()
                Next

                If UpdateAvailable Then

                    Dim keyfields As New List(Of KeyValuePair(Of String, Integer))

                    'kleine "Dictionary" aufbauen, um angepasstes insert/update für alle zu prüfenden sätze zu bauen
                    For s As Integer = 0 To keyFieldNames.Count - 1
                        ' Pairs each key column with its maximum character length taken from the
                        ' destination schema.
                        keyfields.Add(New KeyValuePair(Of String, Integer)(keyFieldNames(s), CInt(destinationtable_schema(keyFieldNames(s))("CHARACTER_MAXIMUM_LENGTH"))))
                    Next

                    ' Rows keyed by their combined key string; the first row with a given key is
                    ' kept and later rows with the same key are dropped.
                    Dim keyfields_values As New Dictionary(Of String, Dictionary(Of String, String))

                    Dim logickey As String = ""
                    For row As Integer = 0 To datagrid.RowCount - 1
                        Try
                            logickey = ""

                            Dim logic_row As New Dictionary(Of String, String)

                            For Each data_row As Dictionary(Of String, String) In datafields_list

                                ' A cell is left out only when it has a destination, is not a key,
                                ' holds a value, and SAPStringIsDefault reports a default under T
                                ' or D. Keys, nulls and all other values go into logic_row.
                                If Not (data_row.Item("destinationfield") = "" OrElse
                                        CDbl(data_row("iskey")) = 1 OrElse
                                        IsDBNull(datagrid.Rows(row).Cells(data_row.Item("destinationfield")).Value) OrElse
                                        IsNothing(datagrid.Rows(row).Cells(data_row.Item("destinationfield")).Value)) AndAlso
                                   (SAPStringIsDefault(datagrid.Rows(row).Cells(data_row.Item("destinationfield")).Value, "T") Or SAPStringIsDefault(datagrid.Rows(row).Cells(data_row.Item("destinationfield")).Value, "D")) Then
                                    'SAP default values are not transferred
                                Else

                                    logic_row.Add(data_row("destinationfield"), datagrid.Rows(row).Cells(data_row("destinationfield")).Value)

                                End If

                            Next

                            'next logic: depending on the "logic" dictionary we will gather the values for update
                            For k As Integer = 0 To keyfields.Count - 1
                                ' Each key value goes through ExpandString with the key's maximum
                                ' length and is concatenated in keyfields order, so equal key
                                ' values build equal strings. A missing key throws
                                ' KeyNotFoundException and the row is recorded in exTable.
                                logickey = logickey & ExpandString(logic_row(keyfields(k).Key), keyfields(k).Value)
                            Next

                            If Not keyfields_values.ContainsKey(logickey) Then

                                keyfields_values.Add(logickey, logic_row)

                            End If


                        Catch ex As Exception
                            ' Row errors are collected in exTable and the loop goes on with the
                            ' next row.
                            ExceptionTableEntry(exTable, ex, True)
                        End Try

                    Next

                    'more is needed to update a table (with keys)
                    UpdateTableFromDictionary(destinationtable, keyfields_values, DestinationConn, destinationtable_schema, keyfields)

                Else

                    ' One INSERT per row. Null, Nothing and SAP-default cells that are not listed
                    ' in sendDefaultFields are left out of both the column list and the value list.
                    ' For columns A,B,C with B left out: INSERT INTO T( A,C) VALUES ('x','z').
                    For row As Integer = 0 To datagrid.RowCount - 1

                        ' firstpart gathers the VALUES list and skippedColumns the columns left
                        ' out. The column list is built afterwards from the same skips, so both
                        ' lists stay aligned.
                        Dim firstpart As String = ") VALUES ("
                        Dim skippedColumns As New List(Of Integer)
                        Dim isFirstItem As Boolean = True
                        For column As Integer = 0 To locList.Count - 1

                            ' A cell is sent when it is neither DBNull nor Nothing, and either its
                            ' column is a send-default field or the value is not a default under T
                            ' or D.
                            If Not IsDBNull(datagrid.Rows(row).Cells(column).Value) AndAlso
                               Not IsNothing(datagrid.Rows(row).Cells(column).Value) AndAlso
                               Not (sendDefaultFields.Contains(locList.Item(column)) = False And (SAPStringIsDefault(datagrid.Rows(row).Cells(column).Value, "T") Or SAPStringIsDefault(datagrid.Rows(row).Cells(column).Value, "D"))) Then
                                If Not isFirstItem Then
                                    firstpart = firstpart & ","
                                Else
                                    isFirstItem = False
                                End If
                                ' Values are quoted as text with single quotes doubled, whatever
                                ' the column type.
                                firstpart = firstpart & "'" & datagrid.Rows(row).Cells(column).Value.ToString.Replace("'", "''") & "'"
                            Else
                                skippedColumns.Add(column)
                            End If
                        Next

                        isFirstItem = True

                        Dim secondpart As String = "INSERT INTO " & destinationtable & "( "

                        For column As Integer = 0 To locList.Count - 1
                            If Not skippedColumns.Contains(column) Then
                                If Not isFirstItem Then
                                    secondpart = secondpart & ","
                                Else
                                    isFirstItem = False
                                End If
                                secondpart = secondpart & locList.Item(column)
                            End If
                        Next
                        firstpart = firstpart & ")"

                        ' Column list first, then the VALUES part built earlier.
                        firstpart = secondpart & firstpart
                        Try
                            ' A failing row is recorded in exTable; the remaining rows are still
                            ' sent and, in a transaction, still committed.
                            DestinationConn.Execute(firstpart) ''Exec action
                        Catch ex As Exception
                            ExceptionTableEntry(exTable, ex, True)
                        End Try

                    Next

                End If

                ' Unlike the pre statement, a failing post statement goes to exTable.
                If Not String.IsNullOrEmpty(PostSQLStatement) Then
                    Try
                        DestinationConn.Execute(Parsen(PostSQLStatement)) ''Exec Post SQL statement
                    Catch ex As Exception
                        ExceptionTableEntry(exTable, ex, True)
                    End Try
                End If

                ' The commit comes after the post statement; row errors collected in exTable do
                ' not prevent it.
                If inTransaction Then DestinationConn.CommitTrans()

                DestinationConn.Close()

            Else
                LMsgBox("Wrong Query Entry!", LogTypes.LogTypeError, display, False, "-")
                Return translate("Wrong Query Entry!")
            End If

            ' Collected row errors are shown before the success message, which appears even when
            ' exTable holds entries.
            If display Then ReportExTable(exTable)
            If display Then BMsgBox($"{translate("query ")}{pQueryName}{translate(" finished successfully")}", MsgBoxStyle.OkOnly, Nothing)
            LogEntry($"{translate("query ")}'{pQueryName}'{translate(" finished successfully")}", LogTypes.LogTypInformation, True, "", "")

            Return ""

        Catch ex As Exception

            ' Any exception reaching here stops the remaining rows; in a transaction, everything
            ' sent so far is rolled back.
            If inTransaction Then
                ' With Direct_Copy set, the message box does not show, but the transaction is
                ' still rolled back and the exception is still reported.
                If Not Direct_Copy And display Then
                    BMsgBox(ex.Message & " Transaction Rollback!", MsgBoxStyle.Critical, Nothing)
                End If
                ' RollbackTrans is only attempted on an open connection.
                If DestinationConn.State = ObjectStateEnum.adStateOpen Then DestinationConn.RollbackTrans()
                ReportException(ex, Not display)
            Else
                If Not Direct_Copy And display Then
                    BMsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
                End If
                ReportException(ex, Not display)
            End If

            Return $"Error when executing query: {ex.Message}"

        Finally
            ' Runs on every exit, including the early Returns, so the destination connection is
            ' not left open.
            If DestinationConn.State = ObjectStateEnum.adStateOpen Then DestinationConn.Close()
        End Try

    End Function

    'Converts a string into a list of list
    ' The upper list corresponds to the line in the output table, the inner list to the fields of a row
    'Pattern is NNNDDDD; N number of chars, D data described by N
    'A new line after a ';'
    Private Function DecodeString(ByVal pToDecode As String) As List(Of List(Of String))

        Dim pointer As Integer = 0
        Dim listpointer As Integer = 0
        Dim index As Integer = 0

        Dim outlist As New List(Of List(Of String))()

        Do Until pointer = pToDecode.Length

            outlist.Add(New List(Of String)())

            ' Three digits of length come first, then one skipped character, then the value; the
            ' character after the value is either a field separator or a semicolon ending the row.
            Dim length As Integer = CInt(pToDecode.Substring(pointer, 3))
            Dim value As String = pToDecode.Substring(pointer + 4, length)
            outlist(listpointer).Add(value)
            index += 1
            pointer += 4 + length + 1
            If pToDecode.Substring(pointer - 1, 1) = ";" Then
                Dim nextChar As String = ""
                Try
                    ' At the end of the input Substring throws; nextChar stays empty, and the loop
                    ' then ends because pointer equals the length.
                    nextChar = pToDecode.Substring(pointer, 1)
                Catch ex As Exception
                End Try
                ' A slash after a row end stops decoding even if characters remain.
                If nextChar = "/" Then Exit Do
                listpointer += 1
                index = 0
            End If
        Loop
        Return outlist
    End Function

    ''' <summary>
    ''' Loads one page of a linked table into datagrid. At StepNumber 0 it reads the links row for
    ''' source table, destination ODBC, page size, function module and filter, and computes
    ''' TotalStepNumber. Later steps reuse those fields and only fetch the page at offset MaxRecords
    ''' * StepNumber. The outcome is left in isOk.
    ''' </summary>
    Private Sub CallReadTable(pTableName As String, ByRef datagrid As DataGridView)

        ' Courier is fixed-pitch, so characters line up across rows of the form's grid.
        DataGridView.DefaultCellStyle.Font = New Font("Courier", Me.Font.Size)

        Dim sql As String
        Dim rs3 As Recordset = Nothing

        Try

            ''find ODBC for transfer
            sql = "select sourcefield from fields where fieldname = '" & Replace(pTableName, "'", "''") & "' and not destinationfield = '' order by id1"
            ' rs must have rows; with no destination fields only an alarm is logged and isOk keeps
            ' its previous value.
            rs = DataBase.Execute(sql)


            If rs.RecordCount > 0 Then

                If StepNumber = 0 Then
                    rs3 = DataBase.Execute("select * from links where linkname = '" & Replace(pTableName, "'", "''") & "'")
                    SourceTableName = (rs3.Fields("sourcetable").Value)

                    DestODBC = rs3.Fields("destinationodbc").Value

                    ' links may lack a maxrecords column; its absence, DBNull or Nothing all mean
                    ' no paging.
                    If DatabaseColumnExists("links", "maxrecords") Then

                        If Not IsDBNull(rs3.Fields("maxrecords").Value) AndAlso Not IsNothing(rs3.Fields("maxrecords").Value) Then
                            MaxRecords = rs3.Fields("maxrecords").Value
                        Else
                            MaxRecords = 0
                        End If

                    Else

                        MaxRecords = 0

                    End If

                    If MaxRecords > 0 Then

                        Dim length As Integer = 0
                        If LocalSettings.UseNco Then
                            length = NcoGetNumberOfEntries(NCoDest, rs3.Fields("sourcetable").Value)
                        Else
                            length = SizeRfc.GetNumberOfEntries(rs3.Fields("sourcetable").Value)
                        End If
                        If IsNothing(length) Then length = 0
                        ' Example: 2500 entries with MaxRecords 1000 give Ceiling(2.5) = 3 steps;
                        ' 0 entries give 0, so no step label appears.
                        TotalStepNumber = Math.Ceiling(length / MaxRecords)

                    Else

                        TotalStepNumber = 1

                    End If

                    If LocalSettings.UseNco Then

                        ' A DBNull rfc_read_table column falls back to the name rfc_read_table.
                        If IsDBNull(rs3.Fields("rfc_read_table").Value) Then
                            functionName = "rfc_read_table"
                        Else
                            functionName = rs3.Fields("rfc_read_table").Value
                        End If
                        res = True

                    Else

                        If IsDBNull(rs3.Fields("rfc_read_table").Value) Then
                            res = dataRFC.Add("rfc_read_table")
                        Else
                            res = dataRFC.Add(rs3.Fields("rfc_read_table").Value)
                        End If

                    End If

                    ' Filter is only set when the function module was accepted.
                    If res Then

                        If IsDBNull(rs3.Fields("filter").Value) Then

                            Filter = ""

                        Else

                            Filter = ReplaceDateParameter(rs3.Fields("filter").Value)

                        End If

                    End If

                End If


                If res Then

                    If TotalStepNumber > 1 Then

                        ' StepNumber is zero-based, so the label shows it plus one.
                        LabelStep.Text = translate("Step ") & StepNumber + 1 & translate("OutOf") & TotalStepNumber

                    End If

                    If LocalSettings.UseNco Then
                        ' The offset MaxRecords * StepNumber skips earlier pages: MaxRecords 1000
                        ' at StepNumber 2 starts after 2000 rows. In this branch res takes the
                        ' call's result; in the other branch res keeps the value from dataRFC.Add.
                        res = NcoRFCList(NCoDest, functionName, SourceTableName, " ", rs, Filter, DataTable, MaxRecords, MaxRecords * StepNumber)
                    Else
                        DataTable = dataRFC.SetParamsList(SourceTableName, " ", rs, Filter, MaxRecords, MaxRecords * StepNumber)

                    End If

                    ' An empty page leaves the grid as it is.
                    If DataTable.Count > 0 Then

                        FillDataGridViewWithDictionarylist(datagrid, DataTable, True, False)

                    End If

                    isOk = res

                Else
                    isOk = False

                End If
                LabelODBC.Text = DestODBC

            Else
                LogEntry("No destination field defined at all!", LogTypes.LogTypAlarm, False, "", "")
            End If


        Catch ex As Exception

            isOk = False
            ReportException(ex, False)

        End Try

    End Sub

    ''' <summary>
    ''' Selects what FormData_Load runs: Query calls CallQuery, ReadTable calls CallReadTable.
    ''' </summary>
    Enum CallType
        Query
        ReadTable
    End Enum
    ''' <summary>
    ''' Copied from Tag in FormData_Load, so the caller sets Tag to a CallSpecification before the
    ''' form loads.
    ''' </summary>
    Private callInformation As CallSpecification
    ''' <summary>
    ''' Query uses QueryName, UserGroup, QueryVariant and DbAcc; ReadTable uses tableName; ODBC is
    ''' shown in LabelODBC.
    ''' </summary>
    Public Structure CallSpecification

        Public callType As CallType

        Public tableName As String

        Public Query As String

        Public UserGroup As String
        Public QueryVariant As String

        Public QueryName As String
        Public DbAcc As String

        Public ODBC As String
        Public Active As Boolean

    End Structure

    ''' <summary>
    ''' One selection criterion per index across the six lists; CallQuery fills all of them
    ''' together.
    ''' </summary>
    Public Structure QueryFilter
        Dim Selname As List(Of String)
        Dim k As List(Of String)
        Dim s As List(Of String)
        Dim op As List(Of String)
        Dim low As List(Of String)
        Dim high As List(Of String)
    End Structure


    Private Sub FormData_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Language.LoadLanguage(Me)

        Me.LabelStep.Text = ""
        ' Lays out the controls before any data loads, passing Nothing for the unused event
        ' arguments.
        FormData_Resize(Me, Nothing)

        Me.callInformation = CType(Me.Tag, CallSpecification)
        ' Every load starts at the first page.
        StepNumber = 0
        LabelODBC.Text = "ODBC Destination: " & Me.callInformation.ODBC

        If Me.callInformation.callType = CallType.Query Then
            CallQuery(Me.callInformation.QueryName, Me.callInformation.UserGroup, Me.callInformation.QueryVariant, Me.callInformation.DbAcc, Me.DataGridView)
        ElseIf Me.callInformation.callType = CallType.ReadTable Then
            CallReadTable(Me.callInformation.tableName, Me.DataGridView)
        Else
            BMsgBox("An error occured with the Call. Please contact the support!", MsgBoxStyle.OkOnly, Nothing)
        End If

    End Sub


    Private Sub ButtonQuit_Click(sender As Object, e As EventArgs) Handles ButtonQuit.Click

        Me.Close()

    End Sub

    Private Sub DataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView.CellContentClick

    End Sub

    Private Sub FormData_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        ' Fixed margins keep the grid filling the form and pin LabelODBC and both buttons to the
        ' bottom edge, with ButtonQuit also pinned to the right edge.
        DataGridView.Size = New Size(Me.Size.Width - 40, Me.Size.Height - 119)
        LabelODBC.Location = New Size(18, Me.Size.Height - 94)
        ButtonUpdate.Location = New Size(18, Me.Size.Height - 70)
        ButtonQuit.Location = New Size(Me.Size.Width - 113, Me.Size.Height - 70)

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        OpenHelp(Name)
    End Sub
End Class
