''' <summary>
''' Edits the selection criteria (queryfilter) of the query open in FormQueryStructure: one row per
''' criterion on a selection field of the query (queryselectionfields).
''' </summary>
Public Class FormQueryFilterAssistant
    ''' <summary>
    ''' Taken from FormQueryStructure's name box when the form loads; every read and write below is
    ''' keyed on it.
    ''' </summary>
    Private queryName As String
    ''' <summary>
    ''' Maps each selection field's name to its fieldkind, which is written as column k on save; a
    ''' field not listed here gets "S".
    ''' </summary>
    Private kinds As New Dictionary(Of String, String)

    Private Sub FormQueryFilterAssistant_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLanguage(Me)
        queryName = FormQueryStructure.TextBoxLinkName.Text
        Text &= ": " & queryName
        Dim rs As ADODB.Recordset = DBexecute("SELECT fieldname, fieldkind FROM queryselectionfields WHERE queryname = ?", queryName)
        Do Until rs.EOF
            kinds(rs("fieldname").Value.ToString) = rs("fieldkind").Value.ToString
            ColumnField.Items.Add(rs("fieldname").Value.ToString)
            rs.MoveNext()
        Loop
        rs = DBexecute("SELECT selname, s, op, low, high FROM queryfilter WHERE query = ? ORDER BY ID", queryName)
        Do Until rs.EOF
            ' Ordered as the grid columns; values(c.Index) relies on the field, sign and option
            ' columns sitting at indexes 0 to 2.
            Dim values As Object() = {rs("selname").Value.ToString, rs("s").Value.ToString, rs("op").Value.ToString, rs("low").Value.ToString, rs("high").Value.ToString}
            ' A value the lists do not offer (e.g. a field no longer in the query) is kept as it is.
            For Each c As DataGridViewComboBoxColumn In {ColumnField, ColumnSign, ColumnOption}
                ' An empty value becomes Nothing so the combo cell shows blank; a value missing
                ' from Items is added, since a combo cell holding a value outside its list raises
                ' a DataError.
                If values(c.Index) = "" Then
                    values(c.Index) = Nothing
                ElseIf Not c.Items.Contains(values(c.Index)) Then
                    c.Items.Add(values(c.Index))
                End If
            Next
            DataGridView1.Rows.Add(values)
            rs.MoveNext()
        Loop
    End Sub

    Private Sub DataGridView1_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridView1.DefaultValuesNeeded
        e.Row.Cells(ColumnSign.Index).Value = "I"
        e.Row.Cells(ColumnOption.Index).Value = "EQ"
    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        Try
            ' Saving replaces the whole filter: all stored rows are deleted, then each grid row is
            ' inserted in grid order.
            DBexecute("DELETE FROM queryfilter WHERE query = ?", queryName)
            For Each r As DataGridViewRow In DataGridView1.Rows
                Dim selname As String = Convert.ToString(r.Cells(0).Value)
                ' Skips the empty new-row line and rows without a field.
                If r.IsNewRow OrElse selname = "" Then Continue For
                Dim a As New List(Of Object) From {queryName, selname, If(kinds.ContainsKey(selname), kinds(selname), "S")}
                Dim sql As String = "INSERT INTO queryfilter (query, selname, k, s, op, low, high) VALUES (?, ?, ?"
                ' Cells 1 to 4 are sign, option, low and high, and an empty low or high goes in as
                ' ''; e.g. field X with an empty sign, option BT, low 1 and an empty high gives
                ' VALUES (?, ?, ?, ?, ?, ?, '') with args query, X, kind, I, BT, 1.
                For c As Integer = 1 To 4
                    ' A sign or option left empty gets the defaults of DefaultValuesNeeded, which Mono does not raise.
                    Dim v As String = Convert.ToString(r.Cells(c).Value)
                    If v = "" AndAlso c < 3 Then v = If(c = 1, "I", "EQ")
                    sql &= ", " & FormGetQueryInformation.SqlArg(v, a)
                Next
                sql &= ")"
                DBexecute(sql, a.ToArray)
            Next
            LMsgBox("Filter successfully saved")
            FormQueryStructure.RefreshFilter()
            Close()
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    Private Sub FormQueryFilterAssistant_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub
End Class
