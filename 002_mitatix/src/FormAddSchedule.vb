' Builds a Windows Task Scheduler task that runs this application against a chosen table link,
' query or job chain. On load it fills the target list and suggests a task name that no existing
' task description starts with. Triggers live in the public triggers list, and ListView1 mirrors
' it in the same order, so list positions double as indices for the edit and delete handlers.
' Adding a trigger selects it and hands it to FormEditTrigger along with its index and the calling
' form. Saving copies the triggers into a new definition, registers it, refreshes
' FormSchedulerOverview and closes the form.
Imports Microsoft.Win32.TaskScheduler

Public Class FormAddSchedule

    Private Enum LoadType
        Link
        Query
        Chain
    End Enum

    ''' <summary>
    ''' Working set of triggers for the task being built; entry i always matches ListView1 item i
    ''' because UpdateTriggers rebuilds the view from this list in order.
    ''' </summary>
    Public triggers As New List(Of Trigger)
    Public Sub UpdateTriggers()
        ListView1.SuspendLayout()
        ListView1.Items.Clear()
        For i = 0 To triggers.Count - 1
            ListView1.Items.Add(triggers.Item(i).Id)
        Next
        ' Selecting the last item makes a freshly added trigger the selection, which
        ' ButtonAddTrigger_Click relies on when it opens the editor.
        If triggers.Count > 0 Then ListView1.Items.Item(triggers.Count - 1).Selected = True
        ListView1.ResumeLayout()
    End Sub

    Private Sub FormAddSchedule_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' Index 0 always holds a translated prompt and the entries follow it; rows that fail to read
    ''' are skipped, and a database error leaves only the prompt.
    ''' </summary>
    Private Sub LoadLinks(ByVal type As LoadType)
        Me.ComboBoxLinks.Items.Clear()
        If type = LoadType.Link Then
            Me.ComboBoxLinks.Items.Add(translate("Select or enter table link"))
            If FormStart.DataGridViewDarstellung.Rows.Count > 0 Then
                For i = 0 To FormStart.DataGridViewDarstellung.Rows.Count - 1
                    Try
                        ' Only the first column of each grid row is offered.
                        Me.ComboBoxLinks.Items.Add(FormStart.DataGridViewDarstellung.Item(0, i).Value)
                    Catch ex As Exception

                    End Try
                Next
            End If
        ElseIf type = LoadType.Query Then
            Me.ComboBoxLinks.Items.Add(translate("Select or enter Query"))
            If FormStart.DataGridViewQueries.Rows.Count > 0 Then
                For i = 0 To FormStart.DataGridViewQueries.Rows.Count - 1
                    Try
                        Me.ComboBoxLinks.Items.Add(FormStart.DataGridViewQueries.Item(0, i).Value)
                    Catch ex As Exception

                    End Try
                Next
            End If
        ElseIf type = LoadType.Chain Then
            Me.ComboBoxLinks.Items.Add(translate("Select or enter Job Chain"))
            Try
                Dim rs As New ADODB.Recordset
                rs.ActiveConnection = DataBase
                rs.Open("select * from jobchains where xactive = true order by jobname")
                ' On an empty recordset MoveFirst would raise an error, so it is skipped and only the
                ' prompt stays.
                If Not rs.EOF Then rs.MoveFirst()
                While rs.EOF = False
                    Me.ComboBoxLinks.Items.Add(rs.Fields("jobname").Value)
                    rs.MoveNext()
                End While
                rs.Close()
            Catch ex As Exception

            End Try
        End If
        ' Shows the prompt; ButtonSave_Click rejects this index.
        Me.ComboBoxLinks.SelectedIndex = 0
    End Sub

    Private Sub FormAddSchedule_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadLanguage(Me)
        ComboBox1.SelectedIndex = 0
        LoadLinks(LoadType.Link)

        ' An empty pattern matches every task name, so all tasks are scanned.
        Dim tasks As Microsoft.Win32.TaskScheduler.Task() = FormSchedulerOverview.ts.FindAllTasks(New System.Text.RegularExpressions.Regex(""), True)

        Dim i As Integer = 0

        Dim loopExit As Boolean = False
        ' Each hit restarts the scan with the next number. Example: descriptions beginning
        ' "MITATIX0" and "MITATIX1" lead to i = 2.
        While loopExit = False
            loopExit = True
            For Each task As Microsoft.Win32.TaskScheduler.Task In tasks
                If Not IsNothing(task.Definition.RegistrationInfo.Description) Then
                    ' The match is a prefix test, so a description starting with "MITATIX12" also
                    ' blocks number 1. The result is the lowest number with no such prefix, not
                    ' the lowest unused name.
                    If task.Definition.RegistrationInfo.Description.StartsWith("MITATIX" & i.ToString) = True Then
                        loopExit = False
                        Exit For
                    End If
                End If
            Next
            If loopExit = False Then
                i = i + 1
            End If
        End While

        Me.TextBoxTaskname.Text = "MITATIX" & i.ToString
        Me.TextBoxAuthor.Text = "MITATIX"
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonAddTrigger_Click(sender As Object, e As EventArgs) Handles ButtonAddTrigger.Click
        ' Picks the lowest free "TriggerN" id. Example: with Trigger0 and Trigger2 present, i = 0
        ' matches, so i becomes 1, which matches nothing, so the new id is Trigger1.
        Dim i As Integer = 0
        Dim loopExit As Boolean = False
        While loopExit = False
            loopExit = True
            For j = 0 To triggers.Count - 1
                If triggers.Item(j).Id = "Trigger" & i.ToString Then
                    loopExit = False
                End If
            Next
            If loopExit = False Then
                i = i + 1
            End If
        End While
        ' Each new trigger starts as a DailyTrigger with an interval of 1.
        Dim newTrigger As DailyTrigger = New DailyTrigger(1)
        newTrigger.Id = "Trigger" & i.ToString
        triggers.Add(newTrigger)
        UpdateTriggers()
        ' Works because UpdateTriggers has just selected the new last item.
        ButtonEditTrigger_Click(sender, e)
    End Sub

    Private Sub ButtonEditTrigger_Click(sender As Object, e As EventArgs) Handles ButtonEditTrigger.Click
        If ListView1.SelectedIndices.Count > 0 Then
            ' The editor gets the trigger object itself in Tag, plus the list index and the form
            ' that opened it.
            FormEditTrigger.Tag = triggers.Item(ListView1.SelectedIndices.Item(0))
            FormEditTrigger.Show()
            FormEditTrigger.currentcallbackform = FormEditTrigger.CallBackForm.FormAddSchedule
            FormEditTrigger.triggeridonform = ListView1.SelectedIndices.Item(0)
        Else
            LMsgBox("Please select a Trigger!")
        End If
    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click

        Dim Definition As TaskDefinition = FormSchedulerOverview.ts.NewTask

        Try
            Definition.RegistrationInfo.Author = "MITATIX"
            ' The first description line is the suggested name, which the prefix scan in
            ' FormAddSchedule_Load reads for later tasks.
            Definition.RegistrationInfo.Description = Me.TextBoxTaskname.Text & vbCrLf & Me.TextBoxDescription.Text

            For i = 0 To triggers.Count - 1
                Definition.Triggers.Add(triggers.Item(i))
            Next

            ' The ComboBox1 indices 0, 1 and 2 map to the same kinds as in
            ' ComboBox1_SelectedIndexChanged; any other index keeps -link.
            Dim param As String = "-link "
            If ComboBox1.SelectedIndex = 0 Then
                param = "-link "
            ElseIf ComboBox1.SelectedIndex = 1 Then
                param = "-query "
            ElseIf ComboBox1.SelectedIndex = 2 Then
                param = "-chain "
            End If
            ' Item 0 is the prompt, not a link, query or chain: its text is the message.
            If ComboBoxLinks.SelectedIndex = 0 Then Throw New InvalidOperationException(ComboBoxLinks.Text)
            ' Example: choosing Query with the text "abc" gives the arguments "-query ABC -display
            ' true", run from the application's startup folder.
            Definition.Actions.Add(New ExecAction(Application.ExecutablePath, param & ComboBoxLinks.Text.ToUpper & " -display true", Application.StartupPath))

            ' The registered name comes from the upper-cased link text, not from the suggested
            ' task name. That name survives only inside the description. A task of that name is
            ' kept, not replaced.
            Dim taskName As String = "MITATIX UPDATE " & ComboBoxLinks.Text.ToUpper
            If FormSchedulerOverview.ts.GetTask(taskName) IsNot Nothing Then Throw New InvalidOperationException("The task """ & taskName & """ exists already.")
            FormSchedulerOverview.ts.RootFolder.RegisterTaskDefinition(taskName, Definition)

            FormSchedulerOverview.ReadTasks()
        Catch ex As Exception
            ' Every failure ends up here, including the prompt check and a name clash; the form
            ' still closes afterwards.
            BMsgBox(ex.Message)
        End Try
        Me.Close()
    End Sub

    Private Sub ButtonDeleteTrigger_Click(sender As Object, e As EventArgs) Handles ButtonDeleteTrigger.Click
        If ListView1.SelectedIndices.Count > 0 Then
            ' The selected position is also the triggers index, because the list and the view are
            ' kept in the same order.
            triggers.RemoveAt(ListView1.SelectedIndices.Item(0))
            UpdateTriggers()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            ' Shows the last segment of the trigger's type name without "Trigger", for example
            ' DailyTrigger becomes "Daily"; when nothing is selected, the exception is swallowed
            ' and the label keeps its old text.
            Dim s() As String = triggers.Item(ListView1.SelectedIndices.Item(0)).GetType().ToString().Split(".")
            Dim l As String = s(s.Length - 1).Replace("Trigger", "")
            Label5.Text = translate("Frequency: ") & l
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each change reloads the list and so resets the choice to the prompt.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = 0 Then LoadLinks(LoadType.Link)
        If ComboBox1.SelectedIndex = 1 Then LoadLinks(LoadType.Query)
        If ComboBox1.SelectedIndex = 2 Then LoadLinks(LoadType.Chain)
    End Sub
End Class
