Imports ADODB

''' <summary>
''' Reads an SAP table's field list (RFC_READ_TABLE with NO_DATA "X") and writes a link for it:
''' one row in links and one row per field in fields, every field mapped to a destination field
''' of the same name.
''' </summary>
Public Class FormGetStructure

    ''' <summary>
    ''' The FIELDS table of the last read (FIELDNAME, OFFSET, LENGTH, TYPE, FIELDTEXT) and the SAP
    ''' table it belongs to; Nothing until a read succeeds.
    ''' </summary>
    Private fieldList As Recordset = Nothing
    Private sourceTable As String = ""

    Private Sub FormGetStructure_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Language.LoadLanguage(Me)
        ' The language table sets these boxes to a blank.
        TextBoxGetStructure.Text = ""
        TextBoxLinkName.Text = ""
        TextBoxDestinationTable.Text = ""
    End Sub

    Private Sub FormGetStructure_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        End If
    End Sub

    Private Sub ButtonGetStructure_Click(sender As Object, e As EventArgs) Handles ButtonGetStructure.Click
        Dim table As String = TextBoxGetStructure.Text.Trim.ToUpper
        If table = "" Then Return
        If Not SAPConnected() Then
            LMsgBox("clsRFCNotConnected")
            Return
        End If
        fieldList = Nothing
        DataGridView1.Columns.Clear()
        Cursor = Cursors.WaitCursor
        Try
            Dim rs As Recordset = Nothing
            If LocalSettings.UseNco Then
                If Not NcoRFC(NCoDest, "RFC_READ_TABLE", table, "X", Nothing, "", rs) Then Return
            Else
                Dim rfc As New clsRFC
                If Not rfc.Add("RFC_READ_TABLE") Then Return
                rs = rfc.SetParams(table, "X", Nothing, "")
            End If
            If rs Is Nothing OrElse rs.RecordCount = 0 Then Return
            FillDataGridViewWithRecordset(DataGridView1, rs)
            fieldList = rs
            sourceTable = table
            TextBoxLinkName.Text = table
            TextBoxDestinationTable.Text = table
        Catch ex As Exception
            ReportException(ex, False)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A new link reads from the current SAP connection into the configuration database; an
    ''' existing one, once the user agrees, keeps its settings and gets the new table names and
    ''' field list.
    ''' </summary>
    Private Sub ButtonCreateLink_Click(sender As Object, e As EventArgs) Handles ButtonCreateLink.Click
        Dim link As String = TextBoxLinkName.Text.Trim
        Dim dest As String = TextBoxDestinationTable.Text.Trim
        If fieldList Is Nothing OrElse link = "" OrElse dest = "" Then
            LMsgBox("Please select a table and transfer structure")
            Return
        End If
        Try
            If DBexecute("SELECT queryname FROM query WHERE queryname = ?", link).RecordCount > 0 Then
                LMsgBox("This Link Name is in use for a query already, please change")
                Return
            End If
            Dim links As Recordset = DBexecute("SELECT destinationodbc FROM links WHERE linkname = ?", link)
            Dim exists As Boolean = links.RecordCount > 0
            Dim odbc As String = LocalSettings.ConnectionString
            If exists Then
                If MessageBoxYesNo.ShowDialog(translate("Update existing entry?"), "mitatix", True) <> DialogResult.Yes Then
                    LMsgBox("This Link Name is already defined. Please use another name")
                    Return
                End If
                odbc = links("destinationodbc").Value.ToString
                DBexecute("UPDATE links SET sourcetable = ?, destinationtable = ? WHERE linkname = ?", sourceTable, dest, link)
                DBexecute("DELETE FROM fields WHERE fieldname = ?", link)
            Else
                DBexecute("INSERT INTO links (linkname, sourcetable, destinationtable, destinationodbc, active, rfc_read_table, connsap_id, transact, checkupdate, updatemode, maxrecords) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                          link, sourceTable, dest, odbc, "1", "RFC_READ_TABLE", Math.Max(GetSAPConnectionID(), 1), "0", "0", "Default", 0)
            End If

            Dim total As Integer = 0
            fieldList.MoveFirst()
            Do Until fieldList.EOF
                Dim name As String = Trim(fieldList("FIELDNAME").Value)
                Dim length As Integer = CInt(fieldList("LENGTH").Value)
                DBexecute("INSERT INTO fields (fieldname, sourcefield, destinationfield, length, typ, description, iskey, senddefault) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                          link, name, name, length, Trim(fieldList("TYPE").Value), Trim(fieldList("FIELDTEXT").Value), "0", "0")
                total += length
                fieldList.MoveNext()
            Loop

            LMsgBox(If(exists, "Entry successfully updated.", "Entry successfully created."))
            ' RFC_READ_TABLE returns at most 512 characters per row.
            If chkBoxLenCheck.Checked AndAlso total > 512 Then
                BMsgBox(translate(If(exists, "Table with too many fields updated! Max. length is 512. Length: ", "Table with too many fields created. Max. length is 512. Length: ")) & total, MsgBoxStyle.Exclamation)
            End If

            FormStart.RefreshData(FormStart.RefreshDataType.Links)
            With FormStart.DefaultWizard
                If .Visible Then
                    .LinkName = link
                    .DestinationTable = dest
                    .TableConStr = odbc
                    .CurrentStep = FormWizard.Steps.EditTableStructure
                    .ButtonEditTableStructure.Enabled = True
                End If
            End With
            Close()
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ButtonQuit_Click(sender As Object, e As EventArgs) Handles ButtonQuit.Click
        Close()
    End Sub
End Class
