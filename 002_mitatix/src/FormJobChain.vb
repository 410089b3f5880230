' Edits job chains, which are named lists of numbered steps kept in the jobchains and jobsteps
' tables, through a combo box of chain names and a grid of steps. Selecting a name loads its
' description and steps into the grid. The add and insert buttons read a step name and type from
' one shared step dialog and number the new rows. Saving deletes the chain's stored rows and
' writes the grid back. The jname field holds the chain that delete, run and shortcut creation act
' on; run passes it through shared FormStart fields, and the shortcut passes it as a "-C"
' argument.
Imports ADODB
Public Class FormJobChain
    ''' <summary>
    ''' StepAdd and the insert handler read stepname and steptype from this single instance after
    ''' ShowDialog returns, and they add no row when stepname is empty.
    ''' </summary>
    Dim stepDialog As New formJobStepAdd
    Dim i As Integer
    ''' <summary>
    ''' Set on selection and on save; until then it is empty, and run and link stop with a message
    ''' while it is empty.
    ''' </summary>
    Dim jname As String

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        newJob()
    End Sub

    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        OpenHelp(Me.Name)
    End Sub

    Private Sub FormJobChain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLanguage(Me)

        fillComboBox()
        ' The continue-on-error column is shown only when the jobsteps table has that column, so
        ' the grid matches the schema in use.
        DataGridView1.Columns("continueonerror").Visible = DatabaseColumnExists("jobsteps", "continueonerror")
    End Sub

    Private Sub fillComboBox()
        Try
            Dim rsComboBox As New Recordset
            rsComboBox.ActiveConnection = DataBase
            rsComboBox.Open("select * from jobchains order by jobname")
            ComboBox1.Items.Clear()
            ' With no stored chains at all, a new chain name is created and the step dialog opens
            ' at once.
            If rsComboBox.RecordCount = 0 Then
                newJob()
                StepAdd()
            Else
                rsComboBox.MoveFirst()
                While Not rsComboBox.EOF
                    ' Only active chains with a non-empty name are listed. Inactive chains stay in
                    ' the table, which is why newJob checks the table rather than the list for a
                    ' free name.
                    If CBool(rsComboBox.Fields("xactive").Value) And rsComboBox.Fields("jobname").Value <> "" Then ComboBox1.Items.Add(rsComboBox.Fields("jobname").Value)
                    rsComboBox.MoveNext()
                End While
            End If
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            jname = ComboBox1.Text
            Dim rsComboBox As New Recordset
            rsComboBox.ActiveConnection = DataBase
            rsComboBox.Open("select * from jobchains where jobname = '" & SqlText(jname) & "'")
            ' The grid is cleared even when no chain row matches, such as for a name just made by
            ' newJob, so a new chain starts with no steps.
            DataGridView1.Rows.Clear()
            If rsComboBox.RecordCount > 0 Then
                rsComboBox.MoveFirst()
                ' jobtext acts as the chain's description and is written back from this textbox on
                ' save.
                If Not rsComboBox.EOF Then textboxJobName.Text = rsComboBox.Fields("jobtext").Value
                Dim rsJobChain As New Recordset
                rsJobChain.ActiveConnection = DataBase
                rsJobChain.Open("select * from jobsteps where jobname = '" & SqlText(jname) & "' order by step")
                If Not rsJobChain.EOF Then rsJobChain.MoveFirst()
                While Not rsJobChain.EOF
                    Dim stepContinueOnError As Boolean = False
                    Try
                        If DatabaseColumnExists("jobsteps", "continueonerror") Then
                            ' The flag is true only for a non-null value equal to the string "1";
                            ' any other value, or a failed read, leaves the box unchecked.
                            stepContinueOnError = Not IsDBNull(rsJobChain.Fields("continueonerror").Value) AndAlso rsJobChain.Fields("continueonerror").Value.Equals("1")
                        End If
                    Catch ex As Exception
                        stepContinueOnError = False
                    End Try
                    ' Cells are added in the order step, type, continue flag, name, the same order
                    ' StepAdd and the insert handler use.
                    DataGridView1.Rows.Add(rsJobChain.Fields("step").Value, rsJobChain.Fields("stype").Value, stepContinueOnError, rsJobChain.Fields("stepname").Value)
                    rsJobChain.MoveNext()
                End While
            End If
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAddStep_Click(sender As Object, e As EventArgs) Handles btnAddStep.Click
        StepAdd()
    End Sub

    Private Sub StepAdd()
        stepDialog.ShowDialog()
        ' Steps are numbered in tens after the highest step in the grid, e.g. steps 10 and 30 give
        ' 40, which leaves room for inserted steps.
        Dim i As Integer = 10
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Val turns non-numeric step text into 0, so such a row does not raise the next
            ' number.
            If Not IsNothing(row.Cells(0).Value) Then i = Math.Max(i, CInt(Val(row.Cells(0).Value)) + 10)
        Next
        If stepDialog.stepname <> "" Then DataGridView1.Rows.Add(i, stepDialog.steptype, False, stepDialog.stepname)
    End Sub

    Private Sub btnInsertStep_Click(sender As Object, e As EventArgs) Handles btnInsertStep.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            stepDialog.ShowDialog()
            ' This i is the selected row's index, not a step number.
            Dim i As Integer = DataGridView1.SelectedRows(0).Index
            ' The new row goes above the selected row and gets a step one lower, e.g. inserting
            ' before step 20 gives 19. A row whose step is not above the row before it then gets
            ' that step plus one, e.g. a second insert before 20 turns 19, 19, 20 into 19, 20, 21,
            ' so reloading in step order keeps the position.
            If stepDialog.stepname <> "" Then
                Dim newStep = DataGridView1.SelectedRows(0).Cells(0).Value - 1 : DataGridView1.Rows.Insert(i, newStep, stepDialog.steptype, False, stepDialog.stepname)
                ' Starting at max(i, 1) skips row 0, which has no row before it, and the IsNewRow
                ' test skips the empty bottom row.
                For k As Integer = Math.Max(i, 1) To DataGridView1.Rows.Count - 1
                    If Not DataGridView1.Rows(k).IsNewRow AndAlso Val(DataGridView1.Rows(k).Cells(0).Value) <= Val(DataGridView1.Rows(k - 1).Cells(0).Value) Then DataGridView1.Rows(k).Cells(0).Value = CInt(Val(DataGridView1.Rows(k - 1).Cells(0).Value)) + 1
                Next
            End If
        Else
            StepAdd()
        End If
    End Sub

    Private Sub newJob()
        ' The new name uses the list count plus one, e.g. 2 entries give JOB3, or the next number
        ' no stored chain (inactive ones included) has. Selecting it fires SelectedIndexChanged,
        ' which clears the grid.
        Dim i As Integer = ComboBox1.Items.Count + 1
        ' The loop stops at the first JOBn with no stored row, e.g. with 2 list entries and JOB3
        ' and JOB4 stored, the name is JOB5.
        While Not DBexecute("select jobname from jobchains where jobname = ?", "JOB" & i).EOF
            i = i + 1
        End While
        ComboBox1.Items.Add("JOB" & i)
        textboxJobName.Text = "Job created " & Now()
        ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1
        ComboBox1.Refresh()
    End Sub

    Private Sub btnDelStep_Click(sender As Object, e As EventArgs) Handles btnDelStep.Click
        Try
            ' With no row selected, SelectedRows(0) throws and the empty Catch makes the click do
            ' nothing.
            DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        jname = ComboBox1.Text
        Try
            ' Save replaces the whole chain: stored rows for the name are deleted first, so grid
            ' rows removed by the user vanish from the database. Failures in these deletes are
            ' ignored.
            DataBase.Execute("delete from jobchains where jobname = '" & SqlText(jname) & "'")
            DataBase.Execute("delete from jobsteps where jobname = '" & SqlText(jname) & "'")
        Catch ex As Exception
        End Try
        Try
            ' Saved chains are always written with xactive 1, so saving an inactive chain's name
            ' makes it listed again.
            DataBase.Execute("INSERT INTO jobchains (jobname,xactive,jobtext) VALUES ('" & SqlText(jname) & "',1 ,'" & SqlText(textboxJobName.Text) & "');")
            For Each row In DataGridView1.Rows
                ' Skips the empty new row at the bottom of the grid, whose step cell is Nothing.
                If Not IsNothing(row.Cells("xstep").Value) Then
                    If DatabaseColumnExists("jobsteps", "continueonerror") Then
                        ' The checkbox is stored as "1" or "0", matching the "1" test used when
                        ' loading.
                        DataBase.Execute("INSERT INTO jobsteps (jobname,step,stype, stepname, continueonerror) VALUES ('" & SqlText(jname) & "','" & SqlText(row.Cells("xstep").Value) & "'  ,'" & SqlText(row.Cells("stype").Value) & "'  ,'" & SqlText(row.Cells("stepname").Value) & "', '" & IIf(row.cells("continueonerror").value, "1", "0") & "');")
                    Else
                        DataBase.Execute("INSERT INTO jobsteps (jobname,step,stype, stepname) VALUES ('" & SqlText(jname) & "','" & SqlText(row.Cells("xstep").Value) & "'  ,'" & SqlText(row.Cells("stype").Value) & "'  ,'" & SqlText(row.Cells("stepname").Value) & "');")
                    End If
                End If
            Next
            ' The form closes only after every insert succeeds; on an error the message is shown
            ' and the form stays open with the grid intact.
            Me.Close()
        Catch ex As Exception
            LMsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnLink_Click(sender As Object, e As EventArgs) Handles btnLink.Click
        If jname = "" Then
            LMsgBox("Please select a Job.")
            Exit Sub
        End If
        SaveShortCut.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        SaveShortCut.Filter = "Link File (*.lnk)|*.lnk"
        If SaveShortCut.ShowDialog = DialogResult.OK Then
            Dim fn As String = SaveShortCut.FileName
            ' The extension check ignores case, so a typed ".LNK" is kept as is.
            If Not fn.ToLower.EndsWith(".lnk") Then
                fn = fn & ".lnk"
            End If
            Dim xtargetpath As String = System.Windows.Forms.Application.ExecutablePath
            ' The shortcut runs this executable with "-C" and the chain name from its startup
            ' folder.
            Dim xArguments As String = "-C " & jname
            Dim xworkingpath As String = System.Windows.Forms.Application.StartupPath
            If createShortcut(xtargetpath, fn, "MITATIX", xArguments, xworkingpath) Then
                LMsgBox("Link created!")
            Else
                LMsgBox("Creating Links failed")
            End If
        End If
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            DataBase.Execute("delete from jobchains where jobname = '" & SqlText(jname) & "'")
            DataBase.Execute("delete from jobsteps where jobname = '" & SqlText(jname) & "'")
            ' If no chains remain after the delete, fillComboBox creates a new name and opens the
            ' step dialog.
            fillComboBox()
            ComboBox1.Refresh()
            DataGridView1.Rows.Clear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        If jname = "" Then
            LMsgBox("Please select a Job.")
            Exit Sub
        End If
        ' The chain name reaches FormCommandLine through shared fields on FormStart, with the link
        ' name and query cleared so only the chain is set.
        FormStart.Commandlinelinkname = ""
        FormStart.CommandlineCHAINname = jname
        FormStart.Commandlinequery = ""
        Dim f = New FormCommandLine
        f.setCallInteractively(True)
        f.Show()
    End Sub

    Private Function SqlText(value As Object) As String
        ' Appending "" turns Nothing into an empty string, and each single quote is doubled for
        ' SQL text, e.g. it's becomes it''s.
        Return CStr(value & "").Replace("'", "''")
    End Function
End Class
