Imports ADODB
Imports System.Globalization

''' <summary>
''' Shows one table of an ODBC database, runs SQL on it and writes rows added, changed or deleted
''' in the grid back to it.
''' </summary>
Public Class FormSQLTable

    ''' <summary>
    ''' Connection opened by Show with client-side cursors. This form owns it: it is closed when
    ''' another Show replaces it or when the form closes.
    ''' </summary>
    Private conn As Connection = Nothing
    ''' <summary>
    ''' Table named in the INSERT, UPDATE and DELETE statements built on save, and shown in the
    ''' title.
    ''' </summary>
    Private tableName As String = ""
    ''' <summary>
    ''' The last SELECT that ReadRows completed, or the default one set by Show. Non-SELECT
    ''' statements, refresh and save reread with it.
    ''' </summary>
    Private lastSelect As String = ""
    ''' <summary>
    ''' The table bound to the grid. It is Nothing until the first successful read; Add and Save do
    ''' nothing while it is Nothing.
    ''' </summary>
    Private data As DataTable = Nothing

    ''' <summary>
    ''' Opens connStr and shows table; readNow reads its rows at once, otherwise only the statement
    ''' is prepared. A connection that does not open throws to the caller.
    ''' </summary>
    Public Overloads Sub Show(connStr As String, table As String, readNow As Boolean)
        ' An empty connection string stops before any connection is opened, and the form stays
        ' hidden.
        If String.IsNullOrEmpty(connStr) Then
            LMsgBox("Kein ODBC gefunden, der Vorgang wird beendet!")
            Return
        End If
        Dim c As New Connection
        c.CursorLocation = CursorLocationEnum.adUseClient
        c.Open(connStr)
        ' The check runs on the new connection before the current one is replaced. A missing table
        ' therefore leaves the previous connection and table in use.
        If Not dbTableExists(c, table) Then
            c.Close()
            LMsgBox("Tabelle existiert nicht!")
            Return
        End If
        If conn IsNot Nothing Then conn.Close()
        conn = c
        tableName = table
        lastSelect = "SELECT * FROM " & table
        TextBoxSQLStatement.Text = lastSelect
        MyBase.Show()
        Focus()
        ' Without readNow the grid keeps whatever it showed; the rows are read when a statement is
        ' run.
        If readNow Then ReadRows(lastSelect)
    End Sub

    Public Shared Function dbTableExists(conn As Connection, table As String) As Boolean
        ' Walks every table the provider's schema lists and compares names ignoring case, so
        ' "LOGTAB" matches "logtab".
        Dim rs As Recordset = conn.OpenSchema(SchemaEnum.adSchemaTables)
        Do Until rs.EOF
            If String.Equals(rs("TABLE_NAME").Value.ToString, table, StringComparison.OrdinalIgnoreCase) Then Return True
            rs.MoveNext()
        Loop
        Return False
    End Function

    Private Sub ReadRows(sql As String)
        Try
            Dim rs As Recordset = conn.Execute(sql)
            ' A new DataTable is built on each read, so unsaved grid edits are dropped.
            data = New DataTable
            For i As Integer = 0 To rs.Fields.Count - 1
                ' Columns are typed Object so each value keeps the type ADO returned. Save
                ' compares values with Equals, and Execute picks the parameter type from the
                ' runtime type.
                data.Columns.Add(rs.Fields(i).Name, GetType(Object))
            Next
            Do Until rs.EOF
                Dim values(rs.Fields.Count - 1) As Object
                For i As Integer = 0 To values.Length - 1
                    values(i) = rs.Fields(i).Value
                Next
                data.Rows.Add(values)
                rs.MoveNext()
            Loop
            ' AcceptChanges marks every row Unchanged and makes the read values the Original
            ' version. Save relies on this to detect changes and to build WHERE clauses.
            data.AcceptChanges()
            DataGridView1.DataSource = data
            ' The grid is read-only after every read; only Add and Change unlock it.
            DataGridView1.ReadOnly = True
            lastSelect = sql
            Text = LanguageFormSQLTable(CurrentLanguagePack)("MainText") & " - " & tableName & " - " & translate("Number of records: ") & data.Rows.Count
            If data.Rows.Count = 0 Then LMsgBox("Die SQL-Tabelle ist leer.")
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ButtonExecuteSQL_Click(sender As Object, e As EventArgs) Handles ButtonExecuteSQL.Click
        Dim sql As String = TextBoxSQLStatement.Text.Trim
        If sql = "" Then
            LMsgBox("Diese SQL-Abfrage ist leer.")
        ElseIf sql.StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then
            ReadRows(sql)
        Else
            Try
                conn.Execute(sql)
                ReadRows(lastSelect)
            Catch ex As Exception
                ReportException(ex, False)
            End Try
        End If
    End Sub

    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        ReadRows(lastSelect)
    End Sub

    Private Sub ButtonAdd_Click(sender As Object, e As EventArgs) Handles ButtonAdd.Click
        If data Is Nothing Then Return
        ' The new row is all DBNull and in Added state. Save inserts only the columns that were
        ' filled in.
        data.Rows.Add()
        DataGridView1.ReadOnly = False
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0)
    End Sub

    Private Sub ButtonChange_Click(sender As Object, e As EventArgs) Handles ButtonChange.Click
        DataGridView1.ReadOnly = False
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        ' Deleting an Added row removes it at once. Any other row is only marked Deleted until
        ' Save.
        If DataGridView1.CurrentRow IsNot Nothing Then CType(DataGridView1.CurrentRow.DataBoundItem, DataRowView).Row.Delete()
    End Sub

    ''' <summary>
    ''' Each changed row is found in the table by all its values as read.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        If data Is Nothing Then Return
        ' Both pending edits are committed first, so the last typed cell is in the row before its
        ' RowState is read.
        DataGridView1.EndEdit()
        BindingContext(data).EndCurrentEdit()
        Try
            ' Rows are written one statement at a time in table order. An exception stops the loop
            ' with earlier rows already written; ReadRows then reloads from the database either
            ' way.
            For Each r As DataRow In data.Rows
                Dim names As New List(Of String), values As New List(Of Object)
                Select Case r.RowState
                    Case DataRowState.Added
                        For Each c As DataColumn In data.Columns
                            If Not IsDBNull(r(c)) Then
                                names.Add(c.ColumnName)
                                values.Add(r(c))
                            End If
                        Next
                        ' Only non-null columns are listed. For example, ID=5 and NAME="A" give
                        ' "INSERT INTO t (ID, NAME) VALUES (?, ?)" with values 5 and "A". An
                        ' all-empty row is skipped.
                        If names.Count > 0 Then Execute("INSERT INTO " & tableName & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", names.Select(Function(n) "?")) & ")", values)
                    Case DataRowState.Modified
                        For Each c As DataColumn In data.Columns
                            ' Only columns whose value differs from the read value go into SET. A
                            ' column cleared to DBNull becomes a literal NULL with no parameter.
                            If Not Equals(r(c), r(c, DataRowVersion.Original)) Then
                                If IsDBNull(r(c)) Then
                                    names.Add(c.ColumnName & " = NULL")
                                Else
                                    names.Add(c.ColumnName & " = ?")
                                    values.Add(r(c))
                                End If
                            End If
                        Next
                        ' SET values enter the list before RowCondition appends the WHERE values,
                        ' so the list order matches the order of the ? markers.
                        If names.Count > 0 Then Execute("UPDATE " & tableName & " SET " & String.Join(", ", names) & RowCondition(r, values), values)
                    Case DataRowState.Deleted
                        ' A deleted row has only its Original version, which is what RowCondition
                        ' reads.
                        Execute("DELETE FROM " & tableName & RowCondition(r, values), values)
                End Select
            Next
        Catch ex As Exception
            ReportException(ex, False)
        End Try
        ReadRows(lastSelect)
    End Sub

    ''' <summary>
    ''' Matches the row by every column's read value: DBNull becomes IS NULL, and anything else
    ''' becomes "= ?" with the value appended. For example, originals (5, NULL) give " WHERE ID = ?
    ''' AND NAME IS NULL" and add 5. Identical rows are all hit by the same statement.
    ''' </summary>
    Private Function RowCondition(r As DataRow, values As List(Of Object)) As String
        Dim parts As New List(Of String)
        For Each c As DataColumn In data.Columns
            Dim v As Object = r(c, DataRowVersion.Original)
            If IsDBNull(v) Then
                parts.Add(c.ColumnName & " IS NULL")
            Else
                parts.Add(c.ColumnName & " = ?")
                values.Add(v)
            End If
        Next
        Return " WHERE " & String.Join(" AND ", parts)
    End Function

    Private Sub Execute(sql As String, values As List(Of Object))
        Dim cmd As New Command
        cmd.ActiveConnection = conn
        cmd.CommandText = sql
        For Each v As Object In values
            ' Only DateTime and Boolean keep their own types. Everything else is sent as adVarChar
            ' text formatted with the invariant culture, so 1.5 goes as "1.5" under any locale.
            Dim t As DataTypeEnum = DataTypeEnum.adVarChar
            If TypeOf v Is DateTime Then
                t = DataTypeEnum.adDBTimeStamp
            ElseIf TypeOf v Is Boolean Then
                t = DataTypeEnum.adBoolean
            Else
                v = Convert.ToString(v, CultureInfo.InvariantCulture)
            End If
            ' The size is the text length, with a minimum of 1 for empty strings. Parameters are
            ' appended in list order and bind to the ? markers by position.
            cmd.Parameters.Append(cmd.CreateParameter("p", t, ParameterDirectionEnum.adParamInput, Math.Max(Len(v.ToString), 1), v))
        Next
        cmd.Execute()
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Private Sub FormSQLTable_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If conn IsNot Nothing Then conn.Close()
    End Sub

    Private Sub FormSQLTable_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Language.LoadLanguage(Me)
    End Sub

    Private Sub FormSQLTable_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        End If
    End Sub
End Class
