''' <summary>
''' Lets the user edit one saved query: its field mappings from queryfields, its settings row in
''' query, and a read-only list of its filters from queryfilter. Show or ShowDialog sets queryName
''' before Load runs. Load then calls RefreshData, which fills DataGridView1, the option controls,
''' the system combo box and DataGridView2. Save writes everything back in one pass. Every WHERE
''' clause in Save matches on queryName, and queryName is replaced by TextBoxLinkName.Text only at
''' the end, so the name can be changed. DestConn is reopened whenever the destination ODBC text or
''' table text changes, and the table buttons are recoloured or toggled from it. FieldOptionsEnabled
''' decides whether iskey, senddefault and checkupdate are read, shown and written.
''' </summary>
Public Class FormQueryStructure
    ''' <summary>
    ''' Holds the name the stored rows currently have. It is Nothing until Show or ShowDialog passes
    ''' a name or Load takes one from FormStart. Save uses it as the key for every update, then
    ''' replaces it with the new name.
    ''' </summary>
    Private queryName As String = Nothing
    ''' <summary>
    ''' Indices must match the column order of DataGridView1 in the designer: ColName,
    ''' DestinationField, SourceField, IsKey, Length, SendDefault.
    ''' </summary>
    Private Enum RowValue
        Name = 0
        DestinationField = 1
        SourceField = 2
        IsKey = 3
        Length = 4
        SendDefault = 5
    End Enum
    ''' <summary>
    ''' A single connection object that is reused. OpenDestConn closes it and reopens it with the
    ''' current ODBC text, and RefreshTableButtons and CreateQueryTable receive it.
    ''' </summary>
    Private DestConn As New ADODB.Connection
    ''' <summary>
    ''' OpenDestConn sets this to True after the last open succeeded and to False after it threw.
    ''' </summary>
    Private DestConnSuccess As Boolean = False
    ''' <summary>
    ''' Starts from the user setting. In this class it can only be switched on, through
    ''' ShowHelpOn(True), and never back off.
    ''' </summary>
    Private helpIsVisibleLocal As Boolean = LocalSettings.ShowHelp
    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' SQL literal. For example,
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
    ''' <summary>
    ''' With show False the current flag is kept. With True the flag is turned on. Either way, icons
    ''' PictureBox2 to PictureBox15 follow the flag, while PictureBox1 is left as the designer set
    ''' it.
    ''' </summary>
    Private Sub ShowHelpOn(Optional ByVal show As Boolean = False)
        If show Then
            helpIsVisibleLocal = True
        End If
        PictureBox2.Visible = helpIsVisibleLocal
        PictureBox3.Visible = helpIsVisibleLocal
        PictureBox4.Visible = helpIsVisibleLocal
        PictureBox5.Visible = helpIsVisibleLocal
        PictureBox6.Visible = helpIsVisibleLocal
        PictureBox7.Visible = helpIsVisibleLocal
        PictureBox8.Visible = helpIsVisibleLocal
        PictureBox9.Visible = helpIsVisibleLocal
        PictureBox10.Visible = helpIsVisibleLocal
        PictureBox11.Visible = helpIsVisibleLocal
        PictureBox12.Visible = helpIsVisibleLocal
        PictureBox13.Visible = helpIsVisibleLocal
        PictureBox14.Visible = helpIsVisibleLocal
        PictureBox15.Visible = helpIsVisibleLocal
    End Sub
    ''' <summary>
    ''' The name must be stored before MyBase.Show, because Load reads queryName when the form is
    ''' first shown. Passing Nothing makes Load use the row selected in FormStart.
    ''' </summary>
    Public Overloads Sub Show(Optional ByVal Name As String = Nothing, Optional ByVal focus As Boolean = False)
        queryName = Name
        MyBase.Show()
        If focus Then
            Me.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Modal version of Show. It likewise stores the name before the form loads.
    ''' </summary>
    Public Overloads Function ShowDialog(Optional ByVal Name As String = Nothing) As DialogResult
        queryName = Name
        Return MyBase.ShowDialog()
    End Function
    Private Sub FormQueryStructure_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F1 opens the help page for this form and turns on the inline help icons.
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
            ShowHelpOn(True)
        End If
        ' F11 reveals the DBACC box and its label. Nothing in this class hides them again.
        If e.KeyCode = Keys.F11 Then
            TextBoxDBACC.Visible = True
            LabelDBACC.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The order matters here. Texts are translated first, then the help icons and tooltip are set,
    ''' then the width is fixed and the layout applied. Only after that is the query loaded.
    ''' </summary>
    Private Sub FormQueryStructure_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLanguage(Me)
        ShowHelpOn(False)
        ToolTip1.SetToolTip(DataGridView1, translate("ToolTipDoubleClick"))
        ' Fixes the width at 590 pixels and keeps the designer height.
        Me.Size = New System.Drawing.Size(590, Me.Size.Height)
        ' Calls the resize handler directly, so the tab control and buttons are laid out for the
        ' new size even if no Resize event fired.
        FormQueryStructure_Resize(Me, Nothing)
        ' A queryRow of -1 means nothing is selected in FormStart. The form then refuses to open,
        ' even when a name was passed in.
        If FormStart.queryRow > -1 Then
            If IsNothing(queryName) Then
                ' Column 0 of the selected FormStart row supplies the query name.
                queryName = FormStart.DataGridViewQueries.Rows(FormStart.queryRow).Cells(0).Value.ToString
            End If
            ' Keep the exe name in quotes. The shortcut code splits this text on '"' and uses part
            ' 2 as arguments. For example, "mitatix.exe" -Q SALES splits into "", "mitatix.exe" and " -Q
            ' SALES".
            TextBoxCommandline.Text = """mitatix.exe"" -Q " & queryName
            RefreshData()
        Else
            LMsgBox("No Query selected!")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Loads the field rows, then the single settings row, then the connection list and filters.
    ''' Any exception, such as a missing settings row making MoveFirst fail, is reported and the
    ''' form closes.
    ''' </summary>
    Private Sub RefreshData()
        Try
            Dim temp As ADODB.Recordset
            ' The same flag also guards the reads of iskey and senddefault further down, so those
            ' columns are only read when they were selected.
            If FieldOptionsEnabled Then
                temp = DataBase.Execute("SELECT queryname, destinationfield, sourcefield, fieldlength, iskey, senddefault FROM queryfields WHERE queryname = '" & SqlText(queryName) & "';")
            Else
                temp = DataBase.Execute("SELECT queryname, destinationfield, sourcefield, fieldlength  FROM queryfields WHERE queryname = '" & SqlText(queryName) & "';")
            End If
            If Not FieldOptionsEnabled Then 'standard option do not change destination field for all fields
                DataGridView1.Columns(RowValue.IsKey).Visible = False
                DataGridView1.Columns(RowValue.SendDefault).Visible = False
            End If
            ' The grid is sized from RecordCount. This relies on the recordset reporting a real
            ' count rather than -1, since a negative RowCount throws and the form closes.
            DataGridView1.RowCount = temp.RecordCount
            ' Grid rows are filled by position while the recordset is advanced in step. Their
            ' order is whatever the SELECT returns, because it has no ORDER BY.
            For i = 0 To temp.RecordCount - 1
                DataGridView1.Item(RowValue.Name, i).Value = temp.Fields("queryname").Value.ToString
                DataGridView1.Item(RowValue.DestinationField, i).Value = temp.Fields("destinationfield").Value.ToString
                DataGridView1.Item(RowValue.SourceField, i).Value = temp.Fields("sourcefield").Value.ToString
                DataGridView1.Item(RowValue.Length, i).Value = temp.Fields("fieldlength").Value.ToString
                If FieldOptionsEnabled Then
                    ' A box is checked only when the stored value equals the text "1", which is
                    ' the form in which Save writes these flags.
                    DataGridView1.Item(RowValue.IsKey, i).Value = (temp.Fields("iskey").Value.Equals("1"))
                    DataGridView1.Item(RowValue.SendDefault, i).Value = (temp.Fields("senddefault").Value.Equals("1"))
                End If
                temp.MoveNext()
            Next
            ' Reads the settings row for the query. If no row matches, MoveFirst throws and the
            ' catch closes the form.
            temp = DataBase.Execute("SELECT * FROM query WHERE queryname = '" & SqlText(queryName) & "';")
            temp.MoveFirst()
            Dim ODBC As String
            Dim SQL1 As String
            Dim SQL2 As String
            Dim FCM As String
            Dim TACT As Boolean
            Dim ACTI As Boolean
            Dim VARI As String
            Dim DBACC As String
            ' Each nullable column falls back to a default. ODBC falls back to the program's own
            ' ConnectionString, transact to off, active to on, dbacc to "0", and the text fields
            ' to empty.
            If Not IsDBNull(temp.Fields("odbc").Value) Then
                ODBC = temp.Fields("odbc").Value
            Else
                ODBC = ConnectionString
            End If
            If Not IsDBNull(temp.Fields("sql1").Value) Then
                SQL1 = temp.Fields("sql1").Value
            Else
                SQL1 = ""
            End If
            If Not IsDBNull(temp.Fields("sql2").Value) Then
                SQL2 = temp.Fields("sql2").Value
            Else
                SQL2 = ""
            End If
            If Not IsDBNull(temp.Fields("functionmodule").Value) Then
                FCM = temp.Fields("functionmodule").Value
            Else
                FCM = "RSAQ_REMOTE_QUERY_CALL"
            End If
            If Not IsDBNull(temp.Fields("transact").Value) Then
                TACT = CBool(temp.Fields("transact").Value)
            Else
                TACT = False
            End If
            If Not IsDBNull(temp.Fields("active").Value) Then
                ACTI = CBool(temp.Fields("active").Value)
            Else
                ACTI = True
            End If
            ' When field options are off, the checkbox is hidden and keeps its designer state.
            ' Save then leaves checkupdate untouched.
            If FieldOptionsEnabled Then
                If Not IsDBNull(temp.Fields("checkupdate").Value) Then
                    CheckBoxCheckUpdate.Checked = (temp.Fields("checkupdate").Value = "1")
                Else
                    CheckBoxCheckUpdate.Checked = False
                End If
            Else
                CheckBoxCheckUpdate.Visible = False
            End If
            If Not IsDBNull(temp.Fields("variant").Value) Then
                VARI = temp.Fields("variant").Value
            Else
                VARI = ""
            End If
            If Not IsDBNull(temp.Fields("dbacc").Value) Then
                DBACC = temp.Fields("dbacc").Value
            Else
                DBACC = "0"
            End If
            ' A NULL or empty connsap_id makes the combo box preselect the entry whose id is "1",
            ' if one exists.
            If IsDBNull(temp.Fields("connsap_id").Value) Then
                PopulateComboBoxSystem("1")
            ElseIf temp.Fields("connsap_id").Value.ToString = "" Then
                PopulateComboBoxSystem("1")
            Else
                PopulateComboBoxSystem(temp.Fields("connsap_id").Value)
            End If
            TextBoxDestinationODBC.Text = ODBC
            TextBoxSQLbefore.Text = SQL1
            TextBoxSQLafter.Text = SQL2
            TextBoxRFCfunctionmodule.Text = FCM
            CheckBoxTransactional.Checked = TACT
            CheckBoxActive.Checked = ACTI
            ' TextBoxLinkName starts with the stored name. Whatever it holds at Save becomes the
            ' new name of the query and all its rows.
            TextBoxLinkName.Text = temp.Fields("queryname").Value.ToString
            TextBoxSourceTable.Text = temp.Fields("query").Value.ToString
            TextBoxVariant.Text = VARI
            TextBoxDBACC.Text = DBACC
            TextBoxDestinationTable.Text = temp.Fields("destinationtable").Value.ToString
            ' The colour returned by checkTableExist is used directly as the button background.
            ButtonCreateTable.BackColor = checkTableExist(TextBoxDestinationTable.Text, CType(Nothing, ADODB.Connection))
            ' Must come after TextBoxLinkName is set, because RefreshFilter looks up filters by
            ' that text.
            RefreshFilter()
        Catch ex As Exception
            ReportException(ex, False)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up filters by TextBoxLinkName.Text rather than queryName. It therefore finds the
    ''' stored rows only while the box holds the saved name. An empty result leaves the grid empty.
    ''' </summary>
    Public Sub RefreshFilter()
        DataGridView2.Rows.Clear()
        Dim temp As ADODB.Recordset = DataBase.Execute("SELECT * FROM queryfilter WHERE query = '" & SqlText(TextBoxLinkName.Text) & "';")
        If temp.RecordCount > 0 Then
            ' Adds RecordCount empty rows in one call, then fills columns 0 to 4 with selname, s,
            ' op, low and high, advancing the recordset for each row.
            DataGridView2.Rows.Add(temp.RecordCount)
            temp.MoveFirst()
            For i = 0 To temp.RecordCount - 1
                DataGridView2.Rows(i).Cells(0).Value = temp.Fields("selname").Value
                DataGridView2.Rows(i).Cells(1).Value = temp.Fields("s").Value
                DataGridView2.Rows(i).Cells(2).Value = temp.Fields("op").Value
                DataGridView2.Rows(i).Cells(3).Value = temp.Fields("low").Value
                DataGridView2.Rows(i).Cells(4).Value = temp.Fields("high").Value
                temp.MoveNext()
            Next
        End If
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Opens the filter assistant without blocking this form.
        FormQueryFilterAssistant.Show()
    End Sub
    ''' <summary>
    ''' Adds up the Length cells of rows that have a destination field. For example, lengths 10 and
    ''' 5 where the second row has an empty destination give 10. A cell that cannot be converted
    ''' makes the catch return Nothing, which is 0 as an Integer.
    ''' </summary>
    Private Function CalculateLength() As Integer
        Try
            Dim total As Integer = 0
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Cells(RowValue.DestinationField).Value <> "" Then
                    total += DataGridView1.Rows(i).Cells(RowValue.Length).Value
                End If
            Next
            Return total
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Private Sub FormQueryStructure_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Layout is suspended so the tab control and four buttons are moved in one pass.
        Me.SuspendLayout()
        ' The tab control keeps a margin of 36 pixels in width and 127 in height. For example, a
        ' 600-pixel-high form gives a 473-pixel-high tab control, and the buttons land at y 533.
        TabControlOverview.Size = New System.Drawing.Size(Me.Size.Width - 36, Me.Size.Height - 127)
        ButtonRefresh.Location = New Point(ButtonRefresh.Location.X, Me.Size.Height - 67)
        ButtonApply.Location = New Point(ButtonApply.Location.X, Me.Size.Height - 67)
        ButtonSaveandQuit.Location = New Point(ButtonSaveandQuit.Location.X, Me.Size.Height - 67)
        ButtonQuit.Location = New Point(ButtonQuit.Location.X, Me.Size.Height - 67)
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Field rows are written before the query row, each as its own statement. Every WHERE uses
    ''' queryName, the name saved last, while the SET moves the rows to TextBoxLinkName.Text,
    ''' which then becomes queryName.
    ''' </summary>
    Private Sub Save()
        ' The row count is read once and reused after the rename to rewrite the Name column.
        Dim count As Integer = DataGridView1.RowCount
        Try
            Dim updateSql As String
            ' Sends one UPDATE per grid row, matched on the row's Name cell, its source field and
            ' queryName. For example, a row for source MATNR under SALES, with the link name
            ' changed to SALES2, gets its new destination and length and moves to SALES2. The
            ' statements run one by one, so an error stops the loop, and rows already sent stay
            ' written.
            For i = 0 To count - 1
                If FieldOptionsEnabled Then
                    Dim keyFlag As String = "0"
                    Dim sendDefaultFlag As String = "0"
                    ' An unset checkbox cell converts to False, so it is stored as '0'.
                    If CBool(DataGridView1.Item(RowValue.IsKey, i).Value) Then
                        keyFlag = "1"
                    End If
                    If CBool(DataGridView1.Item(RowValue.SendDefault, i).Value) Then
                        sendDefaultFlag = "1"
                    End If
                    ' fieldlength is placed in the SQL without quotes, so the Length cell must
                    ' hold numeric text. An empty cell produces invalid SQL and ends up in the
                    ' outer catch.
                    updateSql = "UPDATE queryfields SET destinationfield = '" & SqlText(Trim(DataGridView1.Item(RowValue.DestinationField, i).Value.ToString)) & "', iskey = '" & keyFlag & "', senddefault = '" & sendDefaultFlag & "', queryname = '" & SqlText(TextBoxLinkName.Text) & "' , fieldlength = " & DataGridView1.Item(RowValue.Length, i).Value.ToString & " WHERE queryname = '" & SqlText(DataGridView1.Item(RowValue.Name, i).Value.ToString) & "' and sourcefield = '" & SqlText(DataGridView1.Item(RowValue.SourceField, i).Value.ToString) & "' and queryname = '" & SqlText(queryName) & "';"
                    'update senddefault
                Else
                    updateSql = "UPDATE queryfields SET destinationfield = '" & SqlText(Trim(DataGridView1.Item(RowValue.DestinationField, i).Value.ToString)) & "', queryname = '" & SqlText(TextBoxLinkName.Text) & "' , fieldlength = " & DataGridView1.Item(RowValue.Length, i).Value.ToString & " WHERE queryname = '" & SqlText(DataGridView1.Item(RowValue.Name, i).Value.ToString) & "' and sourcefield = '" & SqlText(DataGridView1.Item(RowValue.SourceField, i).Value.ToString) & "' and queryname = '" & SqlText(queryName) & "';"
                End If
                DataBase.Execute(updateSql)
            Next
            ' The first space-separated word of the combo text is the connection id. For example,
            ' "3 PRD 100 BATCH" gives "3".
            Dim connsap() As String = Nothing
            Try 'save connection selection while supporting old names
                ' With nothing selected, a message is shown and connsap stays Nothing. connsap(0)
                ' below then throws, so the settings row is not updated and the rename does not
                ' happen.
                If IsNothing(ComboBoxSystem.SelectedItem) Then
                    LMsgBox("Select a connection in SAP section!", LogTypes.LogTypeError)
                Else
                    connsap = ComboBoxSystem.SelectedItem.Split(" ")
                End If
            Catch ex As Exception
                ReportException(ex, False)
            End Try
            If FieldOptionsEnabled Then
                ' This branch also writes checkupdate and then reloads both lists in FormStart.
                DataBase.Execute("UPDATE query SET queryname = '" & SqlText(TextBoxLinkName.Text) & "', odbc = '" & SqlText(TextBoxDestinationODBC.Text) & "', dbacc = '" & SqlText(TextBoxDBACC.Text) & "', variant = '" & SqlText(TextBoxVariant.Text) & "', destinationtable = '" & SqlText(TextBoxDestinationTable.Text) & "', sql1 = '" & TextBoxSQLbefore.Text.Replace("'", "''") & "', sql2 = '" & TextBoxSQLafter.Text.Replace("'", "''") & "', functionmodule = '" & SqlText(TextBoxRFCfunctionmodule.Text) & "', active = " & If(CheckBoxActive.Checked, 1, 0) & ", checkupdate = " & If(CheckBoxCheckUpdate.Checked, 1, 0) & ", transact = " & If(CheckBoxTransactional.Checked, 1, 0) & ", connsap_id = '" & SqlText(connsap(0)) & "' WHERE queryname = '" & SqlText(queryName) & "';")
                FormStart.RefreshData(FormStart.RefreshDataType.Both)
            Else
                ' Same update without checkupdate. This branch does not reload FormStart.
                DataBase.Execute("UPDATE query SET queryname = '" & SqlText(TextBoxLinkName.Text) & "', odbc = '" & SqlText(TextBoxDestinationODBC.Text) & "', dbacc = '" & SqlText(TextBoxDBACC.Text) & "', variant = '" & SqlText(TextBoxVariant.Text) & "', destinationtable = '" & SqlText(TextBoxDestinationTable.Text) & "', sql1 = '" & TextBoxSQLbefore.Text.Replace("'", "''") & "', sql2 = '" & TextBoxSQLafter.Text.Replace("'", "''") & "', functionmodule = '" & SqlText(TextBoxRFCfunctionmodule.Text) & "', active = " & If(CheckBoxActive.Checked, 1, 0) & ", transact = " & If(CheckBoxTransactional.Checked, 1, 0) & ", connsap_id = '" & SqlText(connsap(0)) & "' WHERE queryname = '" & SqlText(queryName) & "';")
            End If
            ' After a rename the filters, the selection fields and every later save, refresh and
            ' schedule follow the new name.
            DBexecute("UPDATE queryfilter SET query = ? WHERE query = ?", TextBoxLinkName.Text, queryName)
            ' These two statements pass their values as parameters: the first ? receives the new
            ' name and the second the old one.
            DBexecute("UPDATE queryselectionfields SET queryname = ? WHERE queryname = ?", TextBoxLinkName.Text, queryName)
            ' From here on queryName is the new name, so the next Save or refresh matches the
            ' renamed rows.
            queryName = TextBoxLinkName.Text
            For i = 0 To count - 1
                ' The Name column is rewritten so that the next Save's WHERE on the Name cell
                ' still finds the renamed field rows.
                DataGridView1.Item(RowValue.Name, i).Value = queryName
            Next
            TextBoxCommandline.Text = """mitatix.exe"" -Q " & queryName
        Catch ex As Exception
            ' Errors are reported and not rethrown, so callers cannot tell whether the save
            ' succeeded.
            ReportException(ex, False)
        End Try
    End Sub
    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
        Save()
    End Sub
    Private Sub ButtonSaveandQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveandQuit.Click
        ' The form closes even if Save reported an error.
        Save()
        Me.Close()
    End Sub
    Private Sub ButtonQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonQuit.Click
        ' Yes closes without saving. Any other answer keeps the form open with the edits intact.
        If MessageBoxYesNo.ShowDialog(LanguageMsgBox(LocalSettings.CurrentLanguagePack)("FormStructureUnsavedData"), "mitatix", True) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        Else
            Exit Sub
        End If
    End Sub
    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
        ' Reloads from the database and discards unsaved edits. If the reload fails, the form
        ' closes.
        RefreshData()
    End Sub
    Private Sub btnShowContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowContent.Click
        Try
            ' Any exception while opening the table view is shown only as a generic connection
            ' message.
            FormSQLTable.Show(TextBoxDestinationODBC.Text, TextBoxDestinationTable.Text, True)
        Catch ex As Exception
            LMsgBoxSOB("COULD NOT CONNECT", LogTypes.LogTypInformation, "3")
        End Try
    End Sub
    Private Sub btnCreateLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateLink.Click
        SaveShortCut.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        SaveShortCut.Filter = "Link File (*.lnk)|*.lnk"
        If SaveShortCut.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim filepath As String = SaveShortCut.FileName
            ' The extension check ignores case, so ".LNK" is accepted unchanged.
            If Not filepath.ToLower.EndsWith(".lnk") Then
                filepath += ".lnk"
            End If
            ' Takes the third piece after splitting on the quote character as the shortcut's
            ' arguments. The text must therefore contain at least two quote characters.
            Dim strCommandLine = TextBoxCommandline.Text.Split(Chr(34))(2)
            ' The shortcut targets this executable and uses its startup folder as the working
            ' directory.
            If createShortcut(Application.ExecutablePath, filepath, "MITATIX", strCommandLine, Application.StartupPath) Then
                LMsgBox("Link created!")
            Else
                LMsgBox("Creating Links failed")
            End If
        End If
    End Sub
    ''' <summary>
    ''' A task is registered only for an administrator. The overview opens either way, and
    ''' registration errors are reported.
    ''' </summary>
    Private Sub ButtonScheduleJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonScheduleJob.Click
        ' The task definition is created in every case, but it is only filled and registered when
        ' IsAdministrator is true.
        Dim td As Microsoft.Win32.TaskScheduler.TaskDefinition = FormSchedulerOverview.ts.NewTask()
        If IsAdministrator Then
            Try
                td.RegistrationInfo.Author = "MITATIX"
                td.RegistrationInfo.Description = queryName & " Daily job, " & Now()
                Dim mytrigger As New Microsoft.Win32.TaskScheduler.DailyTrigger(1)
                ' The trigger starts five minutes from now and repeats every day. Its id carries
                ' that start time, so a click at 14:58 gives DailyTrigger_1503.
                mytrigger.Id = "DailyTrigger_" & Now().AddMinutes(5).ToString("HHmm")
                mytrigger.DaysInterval = 1
                mytrigger.StartBoundary = Now().AddMinutes(5)
                td.Triggers.Add(mytrigger)
                ' The scheduled run passes the upper-cased name with -query and -display true,
                ' unlike the -Q form used for shortcuts.
                td.Actions.Add(New Microsoft.Win32.TaskScheduler.ExecAction(Application.ExecutablePath, "-query " & queryName.ToUpper & " -display true", Application.StartupPath))
                ' The task name is built only from the upper-cased query name, so every job for
                ' the same query gets the same task name.
                FormSchedulerOverview.ts.RootFolder.RegisterTaskDefinition("MITATIX UPDATE " & queryName.ToUpper, td)
                LMsgBox("Job " & mytrigger.Id & " created.")
            Catch ex As Exception
                ReportException(ex)
            End Try
        End If
        FormSchedulerOverview.Show()
    End Sub
    Private Sub QuitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click
        ' Only Yes continues. No and Cancel both leave the form open.
        If BMsgBox(LanguageMsgBox(LocalSettings.CurrentLanguagePack)("FormStructureUnsavedData"), MsgBoxStyle.YesNoCancel, Nothing) = MsgBoxResult.Yes Then
            If FormStart.DefaultWizard.Visible Then
                ' When the wizard is waiting on the table-structure step, it is moved on using its
                ' own table and connection string, not this form's. An existing table (any colour
                ' other than LightSalmon) leads to the Run step. A missing table leads to the
                ' table-creation step.
                If FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.EditTableStructure Then
                    If Not checkTableExist(FormStart.DefaultWizard.DestinationTable, FormStart.DefaultWizard.TableConStr) = Drawing.Color.LightSalmon Then
                        FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.Run
                        FormStart.DefaultWizard.ButtonMITATIXRun.Enabled = True
                        FormStart.DefaultWizard.ButtonCreateDestinationTable.Enabled = True
                    Else
                        FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.CreateDestinationTable
                        FormStart.DefaultWizard.ButtonCreateDestinationTable.Enabled = True
                    End If
                End If
            End If
            Me.Close()
        End If
    End Sub
    Private Sub DeleteAllDestinationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllDestinationToolStripMenuItem.Click
        ' Changes only the grid. The database is updated at the next Save.
        For i = 0 To DataGridView1.RowCount - 1
            DataGridView1.Item(RowValue.DestinationField, i).Value = ""
        Next
    End Sub
    Private Sub AlleFelderEintragenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleFelderEintragenToolStripMenuItem.Click
        If DataGridView1.RowCount > 0 Then
            For i = 0 To DataGridView1.RowCount - 1
                ' Copies each source field name into its destination cell for every row.
                DataGridView1.Rows(i).Cells(RowValue.DestinationField).Value = DataGridView1.Rows(i).Cells(RowValue.SourceField).Value
            Next
        End If
    End Sub
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
    End Sub
    Private Sub FieldListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldListToolStripMenuItem.Click
        ' Tab indices 0, 1 and 2 follow the designer order of the field list, SQL options and SAP
        ' options tabs.
        TabControlOverview.SelectedIndex = 0
    End Sub
    Private Sub SQLOptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SQLOptionToolStripMenuItem.Click
        TabControlOverview.SelectedIndex = 1
    End Sub
    Private Sub SAPOptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SAPOptionsToolStripMenuItem.Click
        TabControlOverview.SelectedIndex = 2
    End Sub
    Private Sub ButtonDestODBC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDestODBC.Click
        ' Passes the context "Q" and the current link name before opening the ODBC dialog. The
        ' double-click handler further down opens it without setting a context.
        FormODBCData.SetContext("Q", TextBoxLinkName.Text)
        FormODBCData.Show()
    End Sub
    Private Sub btnDeleteFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFrom.Click
        ' Replaces any existing before-SQL. The table name is inserted as typed and takes effect
        ' only after Save.
        TextBoxSQLbefore.Text = "delete from " & TextBoxDestinationTable.Text
    End Sub
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Double-clicking toggles the current row's destination: an empty one gets the source
        ' field name, and a filled one is cleared.
        If DataGridView1.Item(RowValue.DestinationField, DataGridView1.CurrentRow.Index).Value = "" Then
            DataGridView1.Item(RowValue.DestinationField, DataGridView1.CurrentRow.Index).Value = DataGridView1.Item(RowValue.SourceField, DataGridView1.CurrentRow.Index).Value
        Else
            DataGridView1.Item(RowValue.DestinationField, DataGridView1.CurrentRow.Index).Value = ""
        End If
    End Sub
    Private Sub ButtonCreateTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCreateTable.Click
        ' Save runs first, and the table is created only when both the ODBC string and the table
        ' name are set. Errors here are reported.
        If MessageBoxYesNo.ShowDialog(translate("To create the table all changes have to be saved. Save and continue?"), "mitatix", True) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Save swallows its own errors, so table creation still goes ahead after a failed
                ' save.
                Save()
                Dim tableName As String = TextBoxDestinationTable.Text
                ' Both the ODBC string and the table name must be non-empty. Otherwise nothing is
                ' created and the buttons keep their state.
                If TextBoxDestinationODBC.Text <> "" And tableName <> "" Then
                    OpenDestConn()
                    ' Uses TextBoxLinkName, which after a successful Save equals queryName.
                    CreateQueryTable(TextBoxLinkName.Text, tableName, DestConn)
                    RefreshTableButtons(DestConn)
                End If
            Catch ex As Exception
                ReportException(ex)
            End Try
        End If
    End Sub
    Private Sub TextBoxDestinationODBC_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxDestinationODBC.DoubleClick
        FormODBCData.Show()
    End Sub
    ''' <summary>
    ''' Each entry is "id destination client suser" joined by spaces, and Save relies on the id
    ''' being the first word. The entry whose id equals ID is selected. If no id matches, nothing is
    ''' selected and Save will complain. Errors are ignored, so the list may be empty or only partly
    ''' filled.
    ''' </summary>
    Private Sub PopulateComboBoxSystem(ByVal ID As String)
        Try
            Dim Connsap As New ADODB.Recordset
            Connsap.ActiveConnection = DataBase
            Connsap.Open("select * from connsap order by id")
            ComboBoxSystem.Items.Clear()
            If Connsap.RecordCount > 0 Then
                Connsap.MoveFirst()
                While Connsap.EOF = False
                    Dim systemEntry As String = Connsap.Fields("id").Value & " " & Connsap.Fields("destination").Value & " " & Connsap.Fields("client").Value & " " & Connsap.Fields("suser").Value
                    ComboBoxSystem.Items.Add(systemEntry)
                    If ID = Connsap.Fields("id").Value Then
                        ComboBoxSystem.SelectedItem = systemEntry
                    End If
                    Connsap.MoveNext()
                End While
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub RefreshTableButtons(ByRef conn As ADODB.Connection)
        ' A LightSalmon result is taken to mean the table is missing. The create button is then
        ' shown and the content button hidden; any other colour does the reverse.
        If checkTableExist(TextBoxDestinationTable.Text, conn) = Drawing.Color.LightSalmon Then
            ButtonCreateTable.Visible = True
            btnShowContent.Visible = False
        Else
            ButtonCreateTable.Visible = False
            btnShowContent.Visible = True
        End If
    End Sub
    Private Sub TextBoxDestinationTable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxDestinationTable.TextChanged
        ' Runs on every text change, including when RefreshData fills the box, and each time it
        ' reopens the connection before the check.
        OpenDestConn()
        RefreshTableButtons(DestConn)
    End Sub
    Private Sub TextBoxDestinationODBC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxDestinationODBC.TextChanged
        ' Same reopen and recheck as for the table box, triggered by edits to the ODBC string.
        OpenDestConn()
        RefreshTableButtons(DestConn)
    End Sub
    Public Sub OpenDestConn()
        Try 'open destination connection
            ' Closing a connection that is already closed raises an error in ADO, so that error is
            ' ignored before reopening.
            Try
                DestConn.Close()
            Catch ex As Exception
            End Try
            ' The text of the ODBC box is used as the whole connection string. Any open failure is
            ' recorded only in DestConnSuccess.
            DestConn.Open(TextBoxDestinationODBC.Text)
            DestConnSuccess = True
        Catch
            DestConnSuccess = False
        End Try
    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' The main help icon opens the page for this form and also switches on the inline help
        ' icons.
        OpenHelp(Me.Name)
        ShowHelpOn(True)
    End Sub
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' Each inline icon opens a topic named after this form plus a fixed suffix, for example
        ' the form name followed by CreateTable.
        OpenHelp(Me.Name & "CreateTable")
    End Sub
    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        OpenHelp(Me.Name & "Transaction")
    End Sub
    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        OpenHelp(Me.Name & "DeleteEntries")
    End Sub
    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        OpenHelp(Me.Name & "SQLbeforeAfter")
    End Sub
    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        OpenHelp(Me.Name & "UpdateOrInsert")
    End Sub
    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        OpenHelp(Me.Name & "Active")
    End Sub
    Private Sub PictureBox12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox12.Click
        OpenHelp(Me.Name & "ScheduleJob")
    End Sub
    Private Sub PictureBox7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.Click
        OpenHelp(Me.Name & "RFC")
    End Sub
    Private Sub PictureBox8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.Click
        OpenHelp(Me.Name & "Variant")
    End Sub
    Private Sub PictureBox9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox9.Click
        OpenHelp(Me.Name & "Filter")
    End Sub
    Private Sub PictureBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.Click
        OpenHelp(Me.Name & "System")
    End Sub
    Private Sub PictureBox13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox13.Click
        OpenHelp(Me.Name & "DestODBC")
    End Sub
    Private Sub PictureBox14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox14.Click
        OpenHelp(Me.Name & "CallCommand")
    End Sub
    Private Sub PictureBox15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox15.Click
        ' Opens the help topic for creating the desktop shortcut described in btnCreateLink_Click.
        OpenHelp(Me.Name & "CreateLink")
    End Sub
End Class
