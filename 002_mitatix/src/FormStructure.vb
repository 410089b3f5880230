' Edits one link. Load reads the link's field rows into the grid and its settings row into the
' option tabs. Save writes them back, with one UPDATE per grid row and an optimistic recordset
' update on the links row. The link name in strName drives both, so Show or ShowDialog must set it
' before the form first loads; otherwise Load takes it from the start form's selected row.
' QueryLen keeps querylength, the summed length of mapped fields, in step with grid edits and
' gates the save-and-quit button at 512. DestConn is reopened whenever the destination text
' changes, and RefreshTableButtons uses it to show either the create-table or the show-content
' button, while the closing and saving handlers also advance the setup wizard when it is open.
Partial Public Class FormStructure

    ''' <summary>
    ''' Link name that selects rows in fields and links. It is set by Show or ShowDialog, or by the
    ''' start form's current row when it is still Nothing at load time.
    ''' </summary>
    Public strName As String = Nothing

    ''' <summary>
    ''' Field rows of the current link as read in Load, copied row by row into the grid.
    ''' </summary>
    Dim reco1 As New ADODB.Recordset
    ''' <summary>
    ''' The links row for strName, read in Load to fill the option tabs and the command line.
    ''' </summary>
    Dim reco2 As New ADODB.Recordset
    Dim rs As New ADODB.Recordset
    ''' <summary>
    ''' Sum of Length over the grid rows whose destination field is filled, recomputed by QueryLen.
    ''' ButtonApply warns when it exceeds 512, and at that point QueryLen disables save-and-quit.
    ''' </summary>
    Dim querylength As Integer = 0
    ''' <summary>
    ''' Last integer accepted by TextBoxMaxRecords_TextChanged, used to restore the box when its
    ''' text no longer converts.
    ''' </summary>
    Dim maxRecordsValue As Integer = 0

    ''' <summary>
    ''' Member values are the grid column indexes 0 to 6 in designer order. The grid's cells are indexed
    ''' through them, so reordering the designer columns requires reordering this enum.
    ''' </summary>
    Private Enum RowValue
        Name 'Corresponds to column 0
        DestinationField
        SourceField
        IsKey
        Length
        Type
        SendDefault

    End Enum

    ''' <summary>
    ''' Connection to the destination database. OpenDestConn closes and reopens it for each new
    ''' connection string, and RefreshTableButtons and CreateTable use it.
    ''' </summary>
    Dim DestConn As New ADODB.Connection
    ''' <summary>
    ''' True only after the latest OpenDestConn opened DestConn; ButtonCreateSQL_Click creates no
    ''' table while it is False.
    ''' </summary>
    Dim DestConnSuccess As Boolean = False


    ''' <summary>
    ''' Starts from the stored setting when the form is constructed. ShowHelpOn can switch it on,
    ''' but nothing in this form switches it off.
    ''' </summary>
    Dim helpIsVisibleLocal As Boolean = LocalSettings.ShowHelp

    ''' <summary>
    ''' Applies helpIsVisibleLocal to every help icon. Passing True turns help on for the rest of
    ''' the form's life; passing False or nothing only reapplies the current flag, so icons already
    ''' shown stay shown.
    ''' </summary>
    Private Sub ShowHelpOn(Optional show As Boolean = False)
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
        PictureBox16.Visible = helpIsVisibleLocal
        PictureBox17.Visible = helpIsVisibleLocal
    End Sub

    Public Overloads Sub Show(Optional Name As String = Nothing, Optional focus As Boolean = False)
        ' strName must be set before MyBase.Show, because the first Show raises Load, which reads
        ' the link by this name. On an instance that has already loaded, the grid keeps the old
        ' link until Refresh reruns Load.
        strName = Name
        MyBase.Show()
        If focus Then
            Me.Focus()
        End If
    End Sub
    Public Overloads Function ShowDialog(Optional Name As String = Nothing) As DialogResult
        ' As with Show, the name is stored before the dialog raises Load; Nothing makes Load fall
        ' back to the start form's current row.
        strName = Name
        Return MyBase.ShowDialog()
    End Function

    Private Sub FormStructure_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the form-level help topic and also turns on the inline help icons.
        If Keys.F1 = e.KeyCode Then
            OpenHelp(Me.Name)
            ShowHelpOn(True)
        End If
    End Sub

    Private Sub FormStructure_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The width is reset to 791 on each load while the height is kept. The Resize handler is
        ' then called directly so the tab control and the bottom buttons follow the new size.
        Me.Size = New Size(791, Me.Size.Height)
        FormStructure_Resize(Me, Nothing)
        LoadLanguage(Me)
        ShowHelpOn()
        ' Pack 1 gets German tab captions and pack 0 English; any other pack keeps the designer
        ' captions.
        If (CurrentLanguagePack = 1) Then
            TabPageSAPOptions.Text = "SAP Einstellungen"
            TabPageFieldList.Text = "Feldliste"
            TabPageSQLOptions.Text = "SQL Optionen"
        ElseIf (CurrentLanguagePack = 0) Then
            TabPageSAPOptions.Text = "SAP Options"
            TabPageFieldList.Text = "Field List"
            TabPageSQLOptions.Text = "SQL Options"
        End If
        Try
            ' Without a name from Show or ShowDialog, the link is taken from the first cell of the
            ' start form's current row. With no current row this throws, and the Catch at the end
            ' reports it.
            If IsNothing(strName) Then
                strName = FormStart.DataGridViewDarstellung.CurrentRow.Cells(0).Value
            End If

            ' Both queries filter by the link name with single quotes doubled, so a name such as
            ' O'Hara matches literally. iskey and senddefault are selected only when field options
            ' are enabled, and only then read below.
            If FieldOptionsEnabled Then
                reco1 = DataBase.Execute("SELECT fieldname, sourcefield, destinationfield, " &
                                        "iskey, length, description, senddefault FROM fields " &
                                        "WHERE fieldname = '" & Replace(strName, "'", "''") & "' order by id1")
            Else
                reco1 = DataBase.Execute("SELECT fieldname, sourcefield, destinationfield, " &
                                        " length, description FROM fields " &
                                        "WHERE fieldname = '" & Replace(strName, "'", "''") & "' order by id1")
            End If
            ' Hidden columns keep their indexes, so RowValue still addresses the remaining cells
            ' correctly.
            If Not FieldOptionsEnabled Then
                DataGridView1.Columns(RowValue.IsKey).Visible = False
                DataGridView1.Columns(RowValue.SendDefault).Visible = False
            End If
            DataGridView1.RowCount = reco1.RecordCount 'length from the gridview is the same as the length of the specific recordset

            ' Rows arrive ordered by id1 and are copied in that order, one grid row per record,
            ' with the cursor advanced once per pass.
            For i = 0 To reco1.RecordCount - 1
                DataGridView1.Item(RowValue.Name, i).Value = reco1.Fields("fieldname").Value.ToString
                DataGridView1.Item(RowValue.DestinationField, i).Value = reco1.Fields("destinationfield").Value.ToString
                DataGridView1.Item(RowValue.SourceField, i).Value = reco1.Fields("sourcefield").Value.ToString
                If FieldOptionsEnabled Then
                    ' A flag is checked only when the stored value equals the string "1"; any
                    ' other value, DBNull included, leaves it unchecked.
                    DataGridView1.Item(RowValue.IsKey, i).Value = reco1.Fields("iskey").Value.Equals("1")
                    DataGridView1.Item(RowValue.SendDefault, i).Value = reco1.Fields("senddefault").Value.Equals("1")
                End If
                DataGridView1.Item(RowValue.Length, i).Value = reco1.Fields("length").Value.ToString
                ' The description column of fields fills the Type column of the grid.
                DataGridView1.Item(RowValue.Type, i).Value = reco1.Fields("description").Value.ToString
                reco1.MoveNext()
            Next
            ' Recomputes querylength from the freshly loaded grid, so the counter and the
            ' save-and-quit button match the stored lengths.
            QueryLen()


            Dim strsql2 As String = "SELECT * FROM links WHERE linkname = '" & Replace(strName, "'", "''") & "'"

            reco2 = DataBase.Execute(strsql2)

            ' Null columns of the links row get defaults: the application's own connection string
            ' for the destination, empty filter and SQL texts, and RFC_READ_TABLE as the function
            ' module name.
            Dim destodbc As String
            If IsDBNull(reco2.Fields("destinationodbc").Value) Then
                destodbc = ConnectionString
            Else
                destodbc = CStr(reco2.Fields("destinationodbc").Value)
            End If

            Dim filter As String
            If IsDBNull(reco2.Fields("filter").Value) Then
                filter = ""
            Else
                filter = CStr(reco2.Fields("filter").Value)
            End If

            Dim sql1 As String
            If IsDBNull(reco2.Fields("sql1").Value) Then
                sql1 = ""
            Else
                sql1 = CStr(reco2.Fields("sql1").Value)
            End If
            Dim sql2 As String
            If IsDBNull(reco2.Fields("sql2").Value) Then
                sql2 = ""
            Else
                sql2 = CStr(reco2.Fields("sql2").Value)
            End If

            Dim rfc_read_table As String
            If IsDBNull(reco2.Fields("rfc_read_table").Value) Then
                rfc_read_table = "RFC_READ_TABLE"
            Else
                rfc_read_table = CStr(reco2.Fields("rfc_read_table").Value)
            End If


            ' When transact is null the checkbox keeps its designer state rather than being
            ' cleared; active is treated the same way below.
            If Not IsDBNull(reco2.Fields("transact").Value) Then
                CheckBoxTransactional.Checked = (reco2.Fields("transact").Value = "1")
            End If
            If FieldOptionsEnabled Then
                ' AndAlso keeps the comparison from running on DBNull, so a null column means
                ' unchecked.
                CheckBoxCheckUpdate.Checked = Not IsDBNull(reco2.Fields("checkupdate").Value) AndAlso (reco2.Fields("checkupdate").Value = "1")
            Else
                CheckBoxCheckUpdate.Visible = False
            End If

            ' The links table may lack updatemode or maxrecords. Each column is probed before use,
            ' and its controls are hidden when it is missing.
            If DatabaseColumnExists("links", "updatemode") Then
                ComboBoxUpdateMode.Items.Clear()
                ' The combo lists translated descriptions, and UpdateModeDescToAbr maps them back
                ' to keys on save.
                ComboBoxUpdateMode.Items.Add(translate("UpdateModeDefault"))
                ComboBoxUpdateMode.Items.Add(translate("UpdateModeCreateIndexes"))
                ComboBoxUpdateMode.Items.Add(translate("UpdateModeUseExistingIndexes"))


                If (Not IsDBNull(reco2.Fields("updatemode").Value)) AndAlso (Not reco2.Fields("updatemode").Value = "") Then
                    ' The stored key becomes a translation id, so CreateIndexes is shown as the
                    ' translation of UpdateModeCreateIndexes. A null or empty key shows the
                    ' default mode.
                    ComboBoxUpdateMode.Text = translate("UpdateMode" & reco2.Fields("updatemode").Value.ToString)
                Else
                    ComboBoxUpdateMode.Text = translate("UpdateModeDefault")
                End If
            Else
                LabelUpdateMode.Visible = False
                ComboBoxUpdateMode.Visible = False
            End If

            If DatabaseColumnExists("links", "maxrecords") Then
                If Not IsDBNull(reco2.Fields("maxrecords").Value) Then
                    TextBoxMaxRecords.Text = CStr(reco2.Fields("maxrecords").Value)
                Else
                    ' A null maxrecords is shown as 0.
                    TextBoxMaxRecords.Text = "0"
                End If
            Else
                LabelMaxRecords.Visible = False
                LabelMaxRecords0.Visible = False
            End If



            ' btnCreateLink_Click splits this quoted form on the double quote and uses element 2
            ' as the shortcut arguments.
            TextBoxCommandline.Text = """mitatix.exe"" -L " & reco2.Fields("linkname").Value

            ' Assigning this text, and the ODBC text below, raises TextChanged handlers that
            ' reopen DestConn and refresh the table buttons, so the destination is connected more
            ' than once during load.
            TextBoxDestinationTable.Text = reco2.Fields("destinationtable").Value

            If Not IsDBNull(reco2.Fields("active").Value) Then
                CheckBoxActive.Checked = (reco2.Fields("active").Value = "1")
            End If

            TextBoxLinkName.Text = reco2.Fields("linkname").Value
            TextBoxSourceTable.Text = reco2.Fields("sourcetable").Value
            TextBoxSAPFilter.Text = filter
            TextBoxDestinationODBC.Text = destodbc
            TextBoxSQLbefore.Text = sql1
            TextBoxSQLafter.Text = sql2
            TextBoxRFCfunctionmodule.Text = rfc_read_table

            ' A null or empty connsap_id selects system 1, the same value Save stores when nothing
            ' is selected.
            If IsDBNull(reco2.Fields("connsap_id").Value) Then
                PopulateComboBoxSystem("1")
            Else
                If reco2.Fields("connsap_id").Value.ToString = "" Then
                    PopulateComboBoxSystem("1")

                Else
                    PopulateComboBoxSystem(CStr(reco2.Fields("connsap_id").Value))

                End If
            End If

            Dim noConn As ADODB.Connection = Nothing
            ' checkTableExist returns a colour that is used directly as the button background.
            ' LightSalmon marks a missing table, as RefreshTableButtons also assumes.
            ButtonCreateSQL.BackColor = checkTableExist(TextBoxDestinationTable.Text, noConn)

            ' The explicit reopen and refresh make the final button state follow destodbc,
            ' whatever the earlier TextChanged calls produced.
            OpenDestConn(destodbc)

            RefreshTableButtons(DestConn)

        Catch exc As Exception
            ' On an error, the controls filled before the failing step keep their values and the
            ' form stays open.
            ReportException(exc, "FormStructure_Load", False)
        End Try
    End Sub


    Private Sub ButtonQuit_Click(sender As System.Object, e As System.EventArgs) Handles ButtonQuit.Click
        ' Yes discards unsaved edits. Before closing, the wizard, when visible, receives the
        ' current destination table and connection text.
        If MessageBoxYesNo.ShowDialog(LanguageMsgBox(CurrentLanguagePack).Item("FormStructureUnsavedData"), "mitatix", True) = DialogResult.Yes Then
            If FormStart.DefaultWizard.Visible = True Then
                FormStart.DefaultWizard.DestinationTable = TextBoxDestinationTable.Text
                FormStart.DefaultWizard.TableConStr = TextBoxDestinationODBC.Text
                ' The wizard advances only from the EditTableStructure step: to Run when the table
                ' exists (any colour but LightSalmon), otherwise to CreateDestinationTable. Its
                ' create-table button is enabled in both cases.
                If FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.EditTableStructure Then
                    If Not checkTableExist(FormStart.DefaultWizard.DestinationTable, FormStart.DefaultWizard.TableConStr) = Color.LightSalmon Then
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

    Private Sub ButtonDestODBC_Click(sender As Object, e As EventArgs) Handles ButtonDestODBC.Click
        ' Opens the connection-data form bound to this link's name.
        FormODBCData.SetContext("T", TextBoxLinkName.Text)
        FormODBCData.Show()
    End Sub

    ''' <summary>
    ''' Maps the translated combo text back to the key stored in links.updatemode. Text matching
    ''' none of the three descriptions is stored as the key "Default".
    ''' </summary>
    Private Function UpdateModeDescToAbr(Description As String) As String
        If Description = translate("UpdateModeDefault") Then
            Return "Default"
        ElseIf Description = translate("UpdateModeUseExistingIndexes") Then
            Return "UseExistingIndexes"
        ElseIf Description = translate("UpdateModeCreateIndexes") Then
            Return "CreateIndexes"
        Else
            Return "Default"
        End If
    End Function

    ''' <summary>
    ''' Writes the grid rows first and the links row second. The start form is refreshed only after
    ''' the links row has been updated.
    ''' </summary>
    Private Sub Save()
        ' Upper bound for the row loop. With an empty grid it is -1, and no field rows are
        ' updated.
        Dim countrow = DataGridView1.RowCount - 1

        Dim reco As New ADODB.Recordset

        Try

            Dim strsql As String = ""
            ' Each grid row becomes one UPDATE on fields, matched by link name and source field.
            ' Boolean cells become '1' or '0' and Length is parsed as an integer; a non-numeric
            ' length throws, ends the loop and skips the links update, while rows already written
            ' stay written.
            For i = 0 To countrow

                If FieldOptionsEnabled Then
                    Dim keyFlag As String = "0"
                    Dim sendDefaultFlag As String = "0"
                    If DataGridView1.Item(RowValue.IsKey, i).Value Then keyFlag = "1"
                    If DataGridView1.Item(RowValue.SendDefault, i).Value Then sendDefaultFlag = "1"
                    strsql = "UPDATE fields SET destinationfield = '" & Replace(Trim$(CStr(DataGridView1.Item(RowValue.DestinationField, i).Value)), "'", "''") & "', senddefault = '" & sendDefaultFlag & "', iskey = '" & keyFlag & "', length = " & Int32.Parse(DataGridView1.Item(RowValue.Length, i).Value.ToString).ToString & " WHERE fieldname = '" & Replace(DataGridView1.Item(RowValue.Name, i).Value.ToString, "'", "''") & "' AND sourcefield = '" & Replace(DataGridView1.Item(RowValue.SourceField, i).Value.ToString, "'", "''") & "'"
                    DataBase.Execute(strsql)
                Else
                    strsql = "UPDATE fields SET destinationfield = '" & Replace(Trim$(CStr(DataGridView1.Item(RowValue.DestinationField, i).Value)), "'", "''") & "', length = " & Int32.Parse(DataGridView1.Item(RowValue.Length, i).Value.ToString).ToString & " WHERE fieldname = '" & Replace(DataGridView1.Item(RowValue.Name, i).Value.ToString, "'", "''") & "' AND sourcefield = '" & Replace(DataGridView1.Item(RowValue.SourceField, i).Value.ToString, "'", "''") & "'"
                    DataBase.Execute(strsql)
                End If

            Next

            ' A keyset cursor with optimistic locking lets the row be edited in place and written
            ' by reco.Update below.
            reco.Open("select * from links where links.linkname = '" & Replace(strName, "'", "''") & "'", DataBase, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If reco.RecordCount > 0 Then
                ' When the filter text is longer than the column's defined size, a warning is
                ' logged and the old filter is kept, while the other settings are still saved.
                If reco.Fields("filter").DefinedSize < TextBoxSAPFilter.Text.Length Then
                    LMsgBox("Update to Version 2.1.2.631 ff: 'filter' text is too long. Please change in table 'links' the field type of 'filter' to long text. Contact support support@vendor.example", LogTypes.LogTypWarning)
                Else
                    reco.Fields("filter").Value = (TextBoxSAPFilter.Text)
                End If

                reco.Fields("destinationodbc").Value = TextBoxDestinationODBC.Text
                reco.Fields("destinationtable").Value = Trim$(TextBoxDestinationTable.Text)
                ' active is assigned again further down as the string "1" or "0", and that later
                ' value is the one Update writes, in the form Load compares against.
                reco.Fields("active").Value = CheckBoxActive.Checked
                reco.Fields("sql1").Value = TextBoxSQLbefore.Text

                ' Written only when the column exists and the combo is visible, which Load
                ' arranges under the same check.
                If (DatabaseColumnExists("links", "updatemode") AndAlso ComboBoxUpdateMode.Visible) Then reco.Fields("updatemode").Value = UpdateModeDescToAbr(ComboBoxUpdateMode.Text)
                Try
                    ' A max-records text that CInt cannot convert leaves the column unchanged; the
                    ' empty Catch lets the save continue.
                    If DatabaseColumnExists("links", "maxrecords") And TextBoxMaxRecords.Visible Then reco.Fields("maxrecords").Value = CInt(TextBoxMaxRecords.Text)

                Catch ex As Exception

                End Try
                reco.Fields("sql2").Value = TextBoxSQLafter.Text
                reco.Fields("rfc_read_table").Value = TextBoxRFCfunctionmodule.Text
                reco.Fields("active").Value = If(CheckBoxActive.Checked = True, "1", "0")

                If CheckBoxTransactional.Checked Then
                    reco.Fields("transact").Value = "1"

                Else
                    reco.Fields("transact").Value = "0"
                End If
                If FieldOptionsEnabled Then
                    If CheckBoxCheckUpdate.Checked Then
                        reco.Fields("checkupdate").Value = "1"
                    Else
                        reco.Fields("checkupdate").Value = "0"
                    End If

                End If
                Try
                    ' Combo entries start with the connsap id followed by a space, as built in
                    ' PopulateComboBoxSystem, so "3 DEST 100 USER" gives "3". With no selection,
                    ' SelectedItem is Nothing, the call throws and system 1 is stored.
                    Dim id = ComboBoxSystem.SelectedItem.Split()
                    reco.Fields("connsap_id").Value = id(0)
                Catch ex As Exception
                    reco.Fields("connsap_id").Value = "1"
                End Try

                reco.Update()


                ' Refreshes the start form so its lists show the saved link.
                FormStart.RefreshData(FormStart.RefreshDataType.Both)

            Else
                ' No links row matches strName, so nothing is written for the link, although the
                ' field rows above were already updated.
                BMsgBox(LanguageMsgBox(CurrentLanguagePack).Item("FormStructureErrorWithLink") & strName, MsgBoxStyle.OkOnly, Nothing)
            End If
            reco.Close()
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ButtonSaveandQuit_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSaveandQuit.Click
        ' Save reports its own errors and returns, so the form closes and the wizard is updated
        ' even when saving failed.
        Save()
        ' Unlike ButtonApply, this copies the table and connection text into the wizard before
        ' checking whether the table exists.
        If FormStart.DefaultWizard.Visible = True Then
            FormStart.DefaultWizard.DestinationTable = TextBoxDestinationTable.Text
            FormStart.DefaultWizard.TableConStr = TextBoxDestinationODBC.Text
            If FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.EditTableStructure Then
                If Not checkTableExist(FormStart.DefaultWizard.DestinationTable, FormStart.DefaultWizard.TableConStr) = Color.LightSalmon Then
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

    End Sub

    Private Sub ButtonApply_Click(sender As System.Object, e As System.EventArgs) Handles ButtonApply.Click
        ' Above 512 this only warns and Apply still saves, whereas QueryLen has already disabled
        ' save-and-quit.
        If querylength > 512 Then
            LMsgBox("Warning.  Max. standard length is 512. Length: " & querylength.ToString)
        End If
        Save()
        If FormStart.DefaultWizard.Visible = True Then
            If FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.EditTableStructure Then
                ' The existence check uses the wizard's stored table and connection, which this
                ' handler does not refresh from the text boxes.
                If Not checkTableExist(FormStart.DefaultWizard.DestinationTable, FormStart.DefaultWizard.TableConStr) = Color.LightSalmon Then
                    FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.Run
                    FormStart.DefaultWizard.ButtonMITATIXRun.Enabled = True
                    FormStart.DefaultWizard.ButtonCreateDestinationTable.Enabled = True
                Else
                    FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.CreateDestinationTable
                    FormStart.DefaultWizard.ButtonCreateDestinationTable.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked


    End Sub

    Private Sub TextBoxAnzahlFields_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxAnzahlFields.TextChanged
        ' Any edit of the counter box is replaced by the computed sum, so the box serves as output
        ' only.
        TextBoxAnzahlFields.Text = querylength.ToString
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Works on the current row rather than on the clicked cell's row. An empty destination
        ' gets the source field name and a filled one is cleared, so a double-click toggles
        ' whether the field is mapped.
        If DataGridView1.Item(RowValue.DestinationField, DataGridView1.CurrentRow.Index).Value = "" Then
            DataGridView1.Item(RowValue.DestinationField, DataGridView1.CurrentRow.Index).Value = DataGridView1.Item(RowValue.SourceField, DataGridView1.CurrentRow.Index).Value
        Else
            DataGridView1.Item(RowValue.DestinationField, DataGridView1.CurrentRow.Index).Value = ""
        End If
        QueryLen()
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        QueryLen()
    End Sub

    ''' <summary>
    ''' Only rows with a destination field count. Example: lengths 10, 20 and 500 with the first and
    ''' third mapped give 510, shown green with save-and-quit enabled; mapping the second as well
    ''' gives 530, shown red with save-and-quit disabled.
    ''' </summary>
    Private Sub QueryLen()
        querylength = 0
        For i = 0 To DataGridView1.RowCount - 1
            ' A null cell or a length that does not parse throws inside the Try, and that row adds
            ' nothing.
            Try
                If (Not (String.IsNullOrEmpty(DataGridView1.Item(RowValue.DestinationField, i).Value.ToString))) Then
                    querylength += Int32.Parse(DataGridView1.Item(RowValue.Length, i).Value.ToString)
                End If
            Catch

            End Try
        Next
        TextBoxAnzahlFields.Text = querylength.ToString

        If querylength > 512 Then
            ButtonApply.Enabled = True
            ButtonSaveandQuit.Enabled = False
            TextBoxAnzahlFields.ForeColor = Color.Red
        Else
            ' ButtonApply is enabled in both branches; only save-and-quit depends on the limit.
            ButtonApply.Enabled = True
            ButtonSaveandQuit.Enabled = True
            TextBoxAnzahlFields.ForeColor = Color.Green
        End If
    End Sub

    Private Sub ButtonShowTableContent_Click(sender As System.Object, e As System.EventArgs) Handles ButtonShowTableContent.Click


        Try
            ' A failure to open the destination is shown as an information message instead of
            ' being raised.
            FormSQLTable.Show(TextBoxDestinationODBC.Text, TextBoxDestinationTable.Text, True)
        Catch ex As Exception
            LMsgBoxSOB("COULD NOT CONNECT", LogTypes.LogTypInformation, "6")
        End Try

    End Sub


    Private Sub DeleteAllDestinationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteAllDestinationToolStripMenuItem.Click
        Dim countrow = DataGridView1.RowCount - 1
        For i = 0 To countrow

            ' Clearing every destination makes QueryLen below report 0.
            DataGridView1.Item(RowValue.DestinationField, i).Value = ""
        Next
        QueryLen()
    End Sub

    ''' <summary>
    ''' Only an administrator gets a task, and failures are reported. The scheduler overview
    ''' opens in every case.
    ''' </summary>
    Private Sub ButtonScheduleJob_Click(sender As System.Object, e As System.EventArgs) Handles ButtonScheduleJob.Click
        ' The definition is created from the scheduler service held by FormSchedulerOverview
        ' before the administrator check, even when it is not registered.
        Dim t = FormSchedulerOverview.ts.NewTask
        If IsAdministrator Then
            Try
                ' Create a new task definition and assign properties

                t.RegistrationInfo.Author = "MITATIX"
                t.RegistrationInfo.Description = strName & " Daily job, " & Now
                Dim dt As New Microsoft.Win32.TaskScheduler.DailyTrigger(CShort(1))
                With dt
                    ' The trigger id and the start time both come from the time five minutes
                    ' ahead. At 14:00 the id ends in 1405, and the job first runs at 14:05 and
                    ' then daily.
                    .Id = "DailyTrigger_" & Now.AddMinutes(5).ToString("HHmm")
                    .DaysInterval = CShort(1)
                    .StartBoundary = Now.AddMinutes(5)

                End With

                t.Triggers.Add(dt)
                ' The scheduled command passes the upper-cased link name after -link, adds
                ' -display true, and runs in the application's start directory.
                t.Actions.Add(New Microsoft.Win32.TaskScheduler.ExecAction(Application.ExecutablePath, "-link " & strName.ToUpper & " -display true", Application.StartupPath))
                ' The task name is "MITATIX UPDATE " plus the upper-cased link name, so each link has
                ' one fixed task name.
                FormSchedulerOverview.ts.RootFolder.RegisterTaskDefinition("MITATIX UPDATE " & strName.ToUpper, t)
                BMsgBox("Job " & dt.Id & " created.", MsgBoxStyle.OkOnly, Nothing)
            Catch ex As Exception
                ReportException(ex)
            End Try
        End If
        FormSchedulerOverview.Show()
    End Sub

    Private Sub btnCreateLink_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateLink.Click

        SaveShortCut.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        SaveShortCut.Filter = "Link File (*.lnk)|*.lnk"
        If SaveShortCut.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Testen, ob Linkendung angehängt wurde
            Dim strSavedShortcut = SaveShortCut.FileName
            ' The extension check ignores case, so NAME.LNK is kept as typed while NAME gets .lnk
            ' appended.
            If Not strSavedShortcut.ToLower.EndsWith(".lnk") Then
                strSavedShortcut = strSavedShortcut & ".lnk"
            End If
            ' The command line has the form "mitatix.exe" -L NAME. Splitting on the double quote
            ' gives {"", "mitatix.exe", " -L NAME"}, so index 2 is the argument part. Changing the
            ' quoting in Load breaks this index.
            Dim strCommandLine = TextBoxCommandline.Text.Split(""""c)(2)
            ' The shortcut targets the running executable with the arguments cut from the command
            ' line, such as " -L SALES", and starts in the application's directory.
            If createShortcut(Application.ExecutablePath, strSavedShortcut, "MITATIX", strCommandLine, Application.StartupPath) Then
                LMsgBox("Entry successfully created.")
            Else
                LMsgBox("Failed to create Entry!")
            End If

        End If

    End Sub


    Private Sub FieldListToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FieldListToolStripMenuItem.Click
        ' These menu items select tabs by index 0, 1 and 2, so they follow the tab page order in
        ' the designer.
        TabControlOverview.SelectedIndex = 0
    End Sub

    Private Sub SQLOptionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SQLOptionToolStripMenuItem.Click
        TabControlOverview.SelectedIndex = 1
    End Sub

    Private Sub SAPOptionsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SAPOptionsToolStripMenuItem.Click
        TabControlOverview.SelectedIndex = 2
    End Sub

    Private Sub ButtonRefresh_Click(sender As System.Object, e As System.EventArgs) Handles ButtonRefresh.Click

        ' Load reloads the grid from the database, which discards unsaved grid edits, and
        ' recomputes the length itself.
        QueryLen()
        FormStructure_Load(sender, e)
    End Sub

    Private Sub AlleFelderEintragenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AlleFelderEintragenToolStripMenuItem.Click
        If DataGridView1.RowCount > 0 Then


            For i = 0 To DataGridView1.RowCount - 1
                ' Overwrites every destination with its source name, so every field becomes
                ' mapped.
                DataGridView1.Rows(i).Cells(RowValue.DestinationField).Value = DataGridView1.Rows(i).Cells(RowValue.SourceField).Value
            Next
        End If
        QueryLen()
    End Sub

    Private Sub FormStructure_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' Sizes are offsets from the form's outer size: the tab control is 36 narrower and 127
        ' shorter, and the bottom controls sit 67 above the bottom edge.
        TabControlOverview.Size = New Size(Me.Size.Width - 36, Me.Size.Height - 127)
        ButtonRefresh.Location = New Point(ButtonRefresh.Location.X, Me.Size.Height - 67)
        ButtonApply.Location = New Point(ButtonApply.Location.X, Me.Size.Height - 67)
        ButtonSaveandQuit.Location = New Point(ButtonSaveandQuit.Location.X, Me.Size.Height - 67)
        ButtonQuit.Location = New Point(ButtonQuit.Location.X, Me.Size.Height - 67)
        TextBoxAnzahlFields.Location = New Point(TextBoxAnzahlFields.Location.X, Me.Size.Height - 67)

    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        FormFilterAssistant.Show()
    End Sub


    Private Sub QuitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles QuitToolStripMenuItem.Click
        ' Only Yes closes the form, discarding unsaved edits; No and Cancel both keep it open.
        Dim Antwort = BMsgBox(LanguageMsgBox(CurrentLanguagePack).Item("FormStructureUnsavedData"), MsgBoxStyle.YesNoCancel, Nothing)

        If Antwort = MsgBoxResult.Yes Then
            If FormStart.DefaultWizard.Visible = True Then
                ' Here the wizard's stored table and connection are used unchanged.
                If FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.EditTableStructure Then
                    If Not checkTableExist(FormStart.DefaultWizard.DestinationTable, FormStart.DefaultWizard.TableConStr) = Color.LightSalmon Then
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


    Private Sub ButtonDeleteBefore_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDeleteBefore.Click
        ' The table name is inserted as typed and replaces the whole text of the SQL-before box.
        TextBoxSQLbefore.Text = "delete from " & TextBoxDestinationTable.Text
    End Sub


    ''' <summary>
    ''' Save runs before CreateTable, and answering No does nothing. Both the connection string and
    ''' the table name must be non-empty. Errors from creating the table are reported.
    ''' </summary>
    Private Sub ButtonCreateSQL_Click(sender As Object, e As EventArgs) Handles ButtonCreateSQL.Click
        If MessageBoxYesNo.ShowDialog(translate("To create the table all changes have to be saved. Save and continue?"), "mitatix", True) = DialogResult.Yes Then
            Save()

            ' Both values are read after Save, from the same boxes Save just wrote.
            Dim tname As String = TextBoxDestinationTable.Text
            Dim destodbc As String = TextBoxDestinationODBC.Text
            Try
                If destodbc <> "" And tname <> "" Then
                    ' Reopening makes DestConn match the saved text. A failed open leaves
                    ' DestConnSuccess False, and no table is created.
                    OpenDestConn(destodbc)
                    If DestConnSuccess Then


                        CreateTable(TextBoxLinkName.Text, tname, DestConn)

                        ' Once created, the table exists, so this normally swaps the create button
                        ' for the show-content button.
                        RefreshTableButtons(DestConn)
                    End If
                End If


            Catch ex As Exception
                ReportException(ex)
            End Try
        End If

    End Sub

    Private Sub TextBoxDestinationODBC_DoubleClick(sender As Object, e As EventArgs) Handles TextBoxDestinationODBC.DoubleClick
        FormODBCData.Show()
    End Sub

    ''' <summary>
    ''' ID names the entry to preselect. Any error, including a failed query, is swallowed and can
    ''' leave the combo empty or partly filled.
    ''' </summary>
    Private Sub PopulateComboBoxSystem(ID As String)
        Try
            Dim reco As New ADODB.Recordset
            With reco
                .ActiveConnection = DataBase

                .Open("select * from connsap order by id")
                ComboBoxSystem.Items.Clear()
                If reco.RecordCount > 0 Then
                    .MoveFirst()
                    While Not .EOF
                        ' Entries read "id destination client suser" separated by single spaces;
                        ' Save relies on the id coming first.
                        Dim systemEntry As String = .Fields("id").Value & " " & .Fields("destination").Value & " " & .Fields("client").Value & " " & .Fields("suser").Value
                        ComboBoxSystem.Items.Add(systemEntry)
                        ' The id text is compared with the column value. When no id matches,
                        ' nothing is selected and Save later stores system 1.
                        If ID = .Fields("id").Value Then
                            ComboBoxSystem.SelectedItem = systemEntry
                        End If
                        .MoveNext()
                    End While
                End If
                .Close()
            End With

        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Public Sub OpenDestConn(destodbc As String)
        Try
            Try
                ' Closing a connection that is not open raises an error, which is ignored so that
                ' the first call and calls after a failed open proceed.
                DestConn.Close()
            Catch ex As Exception

            End Try
            ' Empty text leaves DestConn closed and marks it unavailable without an error.
            If destodbc <> "" Then
                DestConn.Open(destodbc)
                DestConnSuccess = True
            Else
                DestConnSuccess = False
            End If
        Catch ex As Exception
            DestConnSuccess = False
            ' Open failures show a message box. The ODBC and table TextChanged handlers call this
            ' method, so the message can appear on each keystroke while the text does not connect.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Exactly one of the two buttons is visible: create when the table is missing (LightSalmon),
    ''' show content otherwise.
    ''' </summary>
    Public Sub RefreshTableButtons(ByRef conn As ADODB.Connection)
        If checkTableExist(TextBoxDestinationTable.Text, conn) = Color.LightSalmon Then
            ButtonCreateSQL.Visible = True
            ButtonShowTableContent.Visible = False
        Else
            ButtonCreateSQL.Visible = False
            ButtonShowTableContent.Visible = True
        End If
    End Sub

    Private Sub TextBoxDestinationTable_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDestinationTable.TextChanged
        ' Every change to the table name reopens the destination connection before checking
        ' whether the table exists.
        OpenDestConn(TextBoxDestinationODBC.Text)
        RefreshTableButtons(DestConn)
    End Sub

    Private Sub TextBoxDestinationODBC_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDestinationODBC.TextChanged
        OpenDestConn(TextBoxDestinationODBC.Text)
        RefreshTableButtons(DestConn)

    End Sub

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        ' The 512-character limit stated here is the same threshold QueryLen applies.
        LMsgBox("Number of characters returned for each record by the SAP function. The function can not return more than 512 characters for each record.")
    End Sub

    ''' <summary>
    ''' Each help icon opens a topic named by the form name plus a fixed suffix.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        OpenHelp(Me.Name & "Active")
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        OpenHelp(Me.Name & "CreateLink")
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        OpenHelp(Me.Name & "CallCommand")
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        OpenHelp(Me.Name)
        ShowHelpOn(True)
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        OpenHelp(Me.Name & "ScheduleJob")
    End Sub

    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click
        OpenHelp(Me.Name & "CreateTable")
    End Sub

    Private Sub PictureBox13_Click(sender As Object, e As EventArgs) Handles PictureBox13.Click
        OpenHelp(Me.Name & "DestODBC")
    End Sub

    Private Sub PictureBox10_Click(sender As Object, e As EventArgs) Handles PictureBox10.Click
        OpenHelp(Me.Name & "Transaction")
    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        OpenHelp(Me.Name & "DeleteEntries")
    End Sub

    Private Sub PictureBox9_Click(sender As Object, e As EventArgs) Handles PictureBox9.Click
        OpenHelp(Me.Name & "SQLbeforeAfter")
    End Sub

    Private Sub PictureBox11_Click(sender As Object, e As EventArgs) Handles PictureBox11.Click
        OpenHelp(Me.Name & "UpdateOrInsert")
    End Sub

    Private Sub PictureBox12_Click(sender As Object, e As EventArgs) Handles PictureBox12.Click
        OpenHelp(Me.Name & "UpdatMode")
    End Sub


    Private Sub PictureBox14_Click(sender As Object, e As EventArgs) Handles PictureBox14.Click
        OpenHelp(Me.Name & "RFC")
    End Sub
    Private Sub PictureBox15_Click(sender As Object, e As EventArgs) Handles PictureBox15.Click
        OpenHelp(Me.Name & "Filter")
    End Sub
    Private Sub PictureBox16_Click(sender As Object, e As EventArgs) Handles PictureBox16.Click
        OpenHelp(Me.Name & "System")
    End Sub
    Private Sub PictureBox17_Click(sender As Object, e As EventArgs) Handles PictureBox17.Click
        OpenHelp(Me.Name & "Packages")
    End Sub

    Private Sub TextBoxMaxRecords_TextChanged(sender As Object, e As EventArgs)
        Try
            ' Text that CInt cannot convert is replaced by the last accepted value held in
            ' maxRecordsValue.
            maxRecordsValue = CInt(TextBoxMaxRecords.Text)
        Catch ex As Exception
            TextBoxMaxRecords.Text = maxRecordsValue
        End Try
    End Sub

End Class
