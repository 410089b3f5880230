' Edits one existing Windows scheduled task, chosen in the scheduler overview's list, and saves it
' back under a name derived from its target. On load, the form reads the row's type and target and
' fills the target combo box from the start form's grids or from active job chains. It then copies
' the task's triggers into the local list and splits the stored description into a name line and
' free text. Trigger edits change only that local list until saving. Saving rebuilds the
' definition, registers it, removes the old task if the name changed, and refreshes the overview.
Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.Win32.TaskScheduler

Public Class FormEditSchedule
    ''' <summary>
    ''' Chain has the explicit value 3, so enum values do not match ComboBox1 indices; the mapping
    ''' between them is done by explicit branches in the load, save and selection handlers.
    ''' </summary>
    Private Enum LoadType
        Link
        Query
        Chain = 3
    End Enum

    ''' <summary>
    ''' Liste der Trigger
    ''' </summary>
    ''' <remarks></remarks>
    Public triggers As New List(Of Trigger)

    ''' <summary>
    ''' Aktuelle Aufgabe
    ''' </summary>
    ''' <remarks></remarks>
    Private currenttask As Microsoft.Win32.TaskScheduler.Task

    'ListView aktualisieren
    Sub UpdateTriggers()
        Me.ListView1.SuspendLayout()
        Me.ListView1.Items.Clear()
        For a = 0 To triggers.Count - 1
            ' One row per trigger in list order, so ListView1.SelectedIndices(0) can be used
            ' directly as an index into triggers by the edit, delete and selection handlers.
            Me.ListView1.Items.Add(triggers(a).Id)
        Next
        Me.ListView1.ResumeLayout()
    End Sub

    'Hilfe mit Taste F1 öffnen
    Private Sub FormEditSchedule_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub

    'Links laden
    Private Sub LoadLinks(ByVal type As LoadType)
        ' Clearing first means any earlier selection or manually added entry is lost whenever the
        ' type changes.
        ComboBoxLinks.Items.Clear()
        If type = LoadType.Link Then
            If FormStart.DataGridViewDarstellung.Rows.Count > 0 Then
                For a = 0 To FormStart.DataGridViewDarstellung.Rows.Count - 1
                    Try
                        ' A cell whose value is Nothing fails on ToString, and the empty Catch
                        ' skips that row.
                        ComboBoxLinks.Items.Add(FormStart.DataGridViewDarstellung(0, a).Value.ToString)
                    Catch ex As Exception

                    End Try
                Next
            End If
        ElseIf type = LoadType.Query Then
            If FormStart.DataGridViewQueries.Rows.Count > 0 Then
                For a = 0 To FormStart.DataGridViewQueries.Rows.Count - 1
                    Try
                        ComboBoxLinks.Items.Add(FormStart.DataGridViewQueries(0, a).Value.ToString)
                    Catch ex As Exception

                    End Try
                Next
            End If
        ElseIf type = LoadType.Chain Then
            ' The prompt always sits at index 0 ahead of the chain names, and saving refuses a
            ' chain task while it is still selected.
            ComboBoxLinks.Items.Add(translate("Select or enter Job Chain"))
            Try
                Dim _rs As New ADODB.Recordset
                _rs.ActiveConnection = DataBase
                _rs.Open("select * from jobchains where xactive = true order by jobname")
                If Not _rs.EOF Then _rs.MoveFirst()
                While Not _rs.EOF
                    ComboBoxLinks.Items.Add(_rs.Fields("jobname").Value)
                    _rs.MoveNext()
                End While
                _rs.Close()
            Catch ex As Exception

            End Try
        End If
        Try
            ' On an empty list this assignment throws, and the exception is ignored, leaving
            ' nothing selected.
            ComboBoxLinks.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    'Formular wird geladen
    Private Sub FormEditSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLanguage(Me)

        ' Column 3 of the selected overview row holds "Query", "Link" or "Job"; any other text
        ' leaves both combo boxes unset.
        Dim type As String = FormSchedulerOverview.ListView1.Items(FormSchedulerOverview.ListView1.SelectedIndices(0)).SubItems(3).Text
        If type = "Query" Then
            LoadLinks(LoadType.Query)
            ComboBox1.SelectedIndex = 1
        ElseIf type = "Link" Then
            LoadLinks(LoadType.Link)
            ComboBox1.SelectedIndex = 0
        ElseIf type = "Job" Then
            LoadLinks(LoadType.Chain)
            ComboBox1.SelectedIndex = 2
        End If

        ' This must run after ComboBox1 is set, because setting it reloads ComboBoxLinks for Link,
        ' Query and Job Chain and would reset the selection made here.
        Dim found As Boolean = False
        Dim task As String = FormSchedulerOverview.ListView1.Items(FormSchedulerOverview.ListView1.SelectedIndices(0)).SubItems(1).Text
        For i = 0 To ComboBoxLinks.Items.Count - 1
            If ComboBoxLinks.Items(i) = task Then
                ComboBoxLinks.SelectedIndex = i
                found = True
                Exit For
            End If
        Next
        If found = False Then
            ' A target not offered by the list is added and selected, so the stored value survives
            ' unchanged when nothing else is picked.
            ComboBoxLinks.Items.Add(task)
            ComboBoxLinks.SelectedIndex = ComboBoxLinks.Items.Count - 1
        End If

        ' The task is the one of the row's full task name.
        currenttask = FormSchedulerOverview.ts.GetTask(FormSchedulerOverview.ListView1.Items(FormSchedulerOverview.ListView1.SelectedIndices(0)).Text)
        'Info auslesen
        Dim taskname As String = Split(currenttask.Definition.RegistrationInfo.Description, vbNewLine)(0)
        Dim author As String = currenttask.Definition.RegistrationInfo.Author
        Dim description As String = Mid(currenttask.Definition.RegistrationInfo.Description, Len(taskname) + Len(vbNewLine) + 1)

        TextBoxTaskname.Text = taskname
        TextBoxAuthor.Text = author
        TextBoxDescription.Text = description

        For a = 0 To currenttask.Definition.Triggers.Count - 1
            ' References to the task's own trigger objects are collected here and re-added to the
            ' definition on saving.
            triggers.Add(currenttask.Definition.Triggers(a))
        Next
        UpdateTriggers()

    End Sub

    'Abbrechen - Formular beenden
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    'Trigger hinzufügen
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim counter As Integer = 0
        Dim found As Boolean = False
        ' Finds the smallest unused number: with Ids Trigger0 and Trigger1 present, counter ends
        ' at 2 and the new Id is "Trigger2".
        Do While found = False
            found = True
            For a = 0 To triggers.Count - 1
                If triggers(a).Id = "Trigger" & counter.ToString Then found = False
            Next
            If found = False Then
                counter += 1
            End If
        Loop

        ' New triggers start as a DailyTrigger with default settings and can be changed through
        ' the edit button.
        Dim trigger As New DailyTrigger
        trigger.Id = "Trigger" & counter.ToString
        triggers.Add(trigger)
        UpdateTriggers()
    End Sub

    'Trigger bearbeiten
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ListView1.SelectedIndices.Count > 0 Then
            ' Hands the selected trigger object and its list position to the default
            ' FormEditTrigger instance, with currentcallbackform naming this form as the caller.
            FormEditTrigger.Tag = triggers(ListView1.SelectedIndices(0))
            FormEditTrigger.Show()
            FormEditTrigger.currentcallbackform = FormEditTrigger.CallBackForm.FormEditSchedule
            FormEditTrigger.triggeridonform = ListView1.SelectedIndices(0)
        Else
            BMsgBox("Bitte wählen Sie einen Trigger aus!", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    'Speichern
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' The definition of the loaded task is changed in place; nothing reaches the scheduler
        ' until RegisterTaskDefinition runs.
        Dim taskDefinition As TaskDefinition = currenttask.Definition
        Dim command As String
        Try
            taskDefinition.RegistrationInfo.Author = "MITATIX"
            ' The first line of the description holds the task name, which the load step reads
            ' back as the task name; the description box holds the lines after it.
            taskDefinition.RegistrationInfo.Description = TextBoxTaskname.Text & vbNewLine & TextBoxDescription.Text
            'Trigger löschen und neu setzen
            taskDefinition.Triggers.Clear()
            For b = 0 To triggers.Count - 1
                Try
                    ' A trigger the definition rejects is silently left out of the saved task.
                    taskDefinition.Triggers.Add(triggers(b))
                Catch
                End Try
            Next
            'AusführungsAction
            taskDefinition.Actions.Clear()
            Select Case ComboBox1.SelectedIndex
                Case 0
                    command = "-link "
                Case 1
                    command = "-query "
                Case 2
                    command = "-chain "
            End Select
            ' For a link target "sales" the action runs this program with "-link SALES -display
            ' true" in its startup folder; the target is always upper-cased.
            taskDefinition.Actions.Add(New Microsoft.Win32.TaskScheduler.ExecAction(Application.ExecutablePath, command & ComboBoxLinks.Text.ToUpper & " -display true", Application.StartupPath))
            ' The chain prompt is not a chain: its text is the message.
            If ComboBox1.SelectedIndex = 2 AndAlso ComboBoxLinks.SelectedIndex = 0 Then Throw New InvalidOperationException(ComboBoxLinks.Text)
            ' The new name follows the chosen target. The new definition is registered first, so a
            ' failed registration keeps the old task, which is deleted afterwards only when the
            ' name changed; another task of the new name is kept, not replaced.
            Dim taskName As String = "MITATIX UPDATE " & ComboBoxLinks.Text.ToUpper
            ' The compare ignores case, so an unchanged target counts as the same task and is
            ' registered again under the same name.
            Dim renamed As Boolean = String.Compare(currenttask.Name, taskName, True) <> 0
            If renamed AndAlso FormSchedulerOverview.ts.GetTask(taskName) IsNot Nothing Then Throw New InvalidOperationException("The task """ & taskName & """ exists already.")
            FormSchedulerOverview.ts.RootFolder.RegisterTaskDefinition(taskName, taskDefinition)
            If renamed Then FormSchedulerOverview.ts.RootFolder.DeleteTask(currenttask.Name)
            ' Refreshes the overview so its list shows the registered name.
            FormSchedulerOverview.ReadTasks()

        Catch ex As Exception
            LMsgBox(ex.Message, LogTypes.LogTypeError)
        End Try
        ' The form closes after both success and a reported error, so a failed save discards the
        ' edits.
        Me.Close()
    End Sub

    'Trigger löschen
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub
        ' Removing at the selected row's index keeps triggers and ListView1 aligned once
        ' UpdateTriggers redraws the list.
        triggers.RemoveAt(ListView1.SelectedIndices(0))
        UpdateTriggers()
    End Sub

    'TriggerListviewindexchanged
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub
        Dim tmpsplit As String() = triggers(ListView1.SelectedIndices(0)).GetType.ToString.Split(".")
        ' Takes the last part of the type name, e.g. "Microsoft.Win32.TaskScheduler.DailyTrigger"
        ' gives "DailyTrigger" and then "Daily".
        Dim type As String = tmpsplit(tmpsplit.Length - 1).Replace("Trigger", "")
        Me.Label5.Text = "Trigger type: " & type
    End Sub


    ''' <summary>
    ''' Each selection reloads ComboBoxLinks from scratch, which is why the load handler picks the
    ''' target only after setting this box.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = 0 Then
            LoadLinks(LoadType.Link)
        ElseIf ComboBox1.SelectedIndex = 1 Then
            LoadLinks(LoadType.Query)
        ElseIf ComboBox1.SelectedIndex = 2 Then
            LoadLinks(LoadType.Chain)
        End If
    End Sub
End Class
