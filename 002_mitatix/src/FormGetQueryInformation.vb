''' <summary>
''' Reads the output and selection fields of the SAP query chosen in FormGetQuery and saves them as
''' a new query entry (query, queryfields, queryselectionfields).
''' </summary>
Public Class FormGetQueryInformation
    ''' <summary>
    ''' The SAP query, its user group, variant and workspace flag; Load and ButtonNext read them, so
    ''' they must be set before the form loads.
    ''' </summary>
    Public QueryName As String = ""
    Public UserGroup As String = ""
    Public QueryVariant As String = ""
    Public flagWORKSPACE As String = ""
    ''' <summary>
    ''' Filled only on the NCo path; with SAP GUI it stays empty, and ButtonNext then keeps the
    ''' stored selection fields.
    ''' </summary>
    Private selectionFields As New List(Of NCoModule.SelectionField)

    ''' <summary>
    ''' DBexecute sends an empty text as " ", so empty values go into the SQL text as ''.
    ''' </summary>
    Friend Shared Function SqlArg(value As String, args As List(Of Object)) As String
        ' Appends the value to args and returns "?", so calls must come in the same order as the
        ' placeholders: SqlArg("", a) gives '' and adds nothing, SqlArg("V1", a) gives ? and adds
        ' "V1".
        If value = "" Then Return "''"
        args.Add(value)
        Return "?"
    End Function

    Private Sub FormGetQueryInformation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLanguage(Me)
        Text &= ": " & QueryName
        TextBoxQueryName.Text = QueryName
        TextBoxVariant.Text = QueryVariant
        Dim fields As New List(Of NCoModule.Field)
        If LocalSettings.UseNco Then
            NcoQueryFields(NCoDest, "RSAQ_REMOTE_QUERY_FIELDLIST", QueryName, UserGroup, fields, selectionFields, flagWORKSPACE)
        Else
            ' SAP GUI: only the list description of a query call names the fields; no selection fields.
            Dim q As New clsQuery, rows As New List(Of List(Of String)), desc As New List(Of FormData.DataField)
            ' Fields come from desc only when both Add and SetParams succeed; otherwise the grid
            ' stays empty.
            If q.Add("RSAQ_REMOTE_QUERY_CALL") AndAlso q.SetParams(flagWORKSPACE, QueryName, UserGroup, QueryVariant, "1", Nothing, "", New FormData.QueryFilter With {.Selname = New List(Of String)}, rows, desc) Then
                fields = desc.ConvertAll(Function(d) New NCoModule.Field With {.Name = d.fieldName, .Length = d.fieldLength})
            End If
        End If
        For Each f As NCoModule.Field In fields
            ' Each field starts selected, with a destination name that is the field name without
            ' hyphens, e.g. "A-B" gives "AB".
            DataGridViewFields.Rows.Add(True, f.Name, f.Length, f.Name.Replace("-", ""))
        Next
        For Each s As NCoModule.SelectionField In selectionFields
            DataGridViewSelectionFields.Rows.Add(s.Name, s.LongName, s.Length)
        Next
    End Sub

    Private Sub ButtonNext_Click(sender As Object, e As EventArgs) Handles ButtonNext.Click
        Dim name As String = TextBoxQueryName.Text.Trim
        If name = "" Then name = QueryName
        Dim selected As Integer = 0
        For Each r As DataGridViewRow In DataGridViewFields.Rows
            ' Counts the rows that are checked and have a non-blank destination name.
            If CBool(r.Cells(0).Value) AndAlso Convert.ToString(r.Cells(3).Value).Trim <> "" Then selected += 1
        Next
        If selected = 0 Then
            LMsgBox("No fields defined!")
            Return
        End If
        ' Only a warning; the save goes on.
        If selected < DataGridViewFields.RowCount Then LMsgBox("Not all fields were selcted")
        ' A matching entry switches the save to UPDATE, but only after the user agrees.
        Dim exists As Boolean = DBexecute("SELECT queryname FROM query WHERE queryname = ?", name).RecordCount > 0
        If exists AndAlso BMsgBox(translate("Update existing entry?"), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return
        Try
            Dim a As New List(Of Object)
            If exists Then
                ' Parameter order follows the placeholders: query, group, then variant and
                ' workspace when they are not empty, then the entry name for the WHERE clause.
                a.AddRange(New Object() {QueryName, UserGroup})
                Dim sql As String = "UPDATE query SET query = ?, groupname = ?, variant = " & SqlArg(QueryVariant, a) & ", xWORKSPACE = " & SqlArg(flagWORKSPACE, a) & " WHERE queryname = ?"
                a.Add(name)
                DBexecute(sql, a.ToArray)
                ' The field rows are always rebuilt from the grid below.
                DBexecute("DELETE FROM queryfields WHERE queryname = ?", name)
                If selectionFields.Count > 0 Then DBexecute("DELETE FROM queryselectionfields WHERE queryname = ?", name) ' kept when none were read (SAP GUI)
            Else
                ' name is the entry's own key and QueryName the SAP query it calls, so the two may
                ' differ.
                a.AddRange(New Object() {name, QueryName, UserGroup})
                Dim sql As String = "INSERT INTO query (queryname, query, groupname, variant, xWORKSPACE, dbacc, functionmodule, active, connsap_id) VALUES (?, ?, ?, " & SqlArg(QueryVariant, a) & ", " & SqlArg(flagWORKSPACE, a) & ", ?, ?, ?, ?)"
                a.AddRange(New Object() {"0", "RSAQ_REMOTE_QUERY_CALL", 1, GetSAPConnectionID()})
                DBexecute(sql, a.ToArray)
            End If
            ' Every row is stored, checked or not, at 1-based position i + 1; an unchecked row or
            ' one with a blank destination gets '' as destinationfield.
            For i As Integer = 0 To DataGridViewFields.RowCount - 1
                Dim r As DataGridViewRow = DataGridViewFields.Rows(i)
                Dim field As String = CStr(r.Cells(1).Value)
                a = New List(Of Object) From {name, QueryName, field, field.Replace("-", "")}
                Dim sql As String = "INSERT INTO queryfields (queryname, queryfield, fieldname, sourcefield, destinationfield, fieldlength, position, iskey, senddefault) VALUES (?, ?, ?, ?, " & SqlArg(If(CBool(r.Cells(0).Value), Convert.ToString(r.Cells(3).Value).Trim, ""), a) & ", ?, ?, ?, ?)"
                a.AddRange(New Object() {CInt(r.Cells(2).Value), i + 1, "0", "0"})
                DBexecute(sql, a.ToArray)
            Next
            For Each s As NCoModule.SelectionField In selectionFields
                DBexecute("INSERT INTO queryselectionfields (queryname, fieldname, fieldlength, fieldkind, fieldinternname) VALUES (?, ?, ?, ?, ?)", name, s.Name, s.Length, s.Kind, s.InternName)
            Next
            LMsgBox(If(exists, "Entry successfully updated.", "Entry successfully created."))
            FormStart.RefreshData(FormStart.RefreshDataType.Both)
            Close()
        Catch ex As Exception
            ' An error is reported and the form stays open; statements that already ran are not
            ' undone here.
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    Private Sub FormGetQueryInformation_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub
End Class
