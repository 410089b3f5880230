Imports System.Text.RegularExpressions
Imports Microsoft.Win32.TaskScheduler

Public Class FormSchedulerOverview
    ''' <summary>
    ''' One task service for the form, used to list, delete and run tasks.
    ''' </summary>
    Public ts As New TaskService
    ''' <summary>
    ''' Selects the tasks to list and is cut off the name to form the second column.
    ''' </summary>
    Private Const TaskPrefix As String = "MITATIX UPDATE "

    ''' <summary>
    ''' One row per task named "MITATIX UPDATE X": task name, X, triggers, and the kind read off the
    ''' action's first argument (-link/-L Link, -query/-Q Query, -chain/-C Job).
    ''' </summary>
    Public Sub ReadTasks()
        ListView1.Items.Clear()
        ' The pattern is anchored at the start of the name, and True makes the search include
        ' every folder.
        For Each t In ts.FindAllTasks(New Regex("^" & TaskPrefix), True)
            Dim kind As String = ""
            ' Only the first action is inspected, and only if it is an ExecAction; otherwise the
            ' kind stays empty.
            Dim ea As ExecAction = If(t.Definition.Actions.Count > 0, TryCast(t.Definition.Actions(0), ExecAction), Nothing)
            If ea IsNot Nothing Then
                ' Takes the first two characters of the trimmed, lower-cased arguments, so
                ' "-link", "-L" and "-Links" all give "-l". For example, "-Query Q1" gives "-q",
                ' which is listed as Query.
                Select Case Mid(LCase(Trim(ea.Arguments)), 1, 2)
                    Case "-l" : kind = "Link"
                    Case "-q" : kind = "Query"
                    Case "-c" : kind = "Job"
                End Select
            End If
            ' Columns are the full name, the name without the prefix, triggers joined by "; ", and
            ' the kind. The item text is the full name, which SelectedTask returns.
            ListView1.Items.Add(New ListViewItem({t.Name, t.Name.Substring(TaskPrefix.Length), String.Join("; ", t.Definition.Triggers.Select(Function(x) x.ToString())), kind}))
        Next
    End Sub

    Private Function SelectedTask() As String
        If ListView1.SelectedItems.Count = 0 Then
            LMsgBox("PlsSelectJob")
            Return Nothing
        End If
        ' Only the first selected item counts.
        Return ListView1.SelectedItems(0).Text
    End Function

    Private Sub FormSchedulerOverview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLanguage(Me)
        ReadTasks()
    End Sub

    Private Sub FormSchedulerOverview_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub

    Private Sub ButtonTasksAuslesen_Click(sender As Object, e As EventArgs) Handles ButtonTasksAuslesen.Click
        ReadTasks()
    End Sub

    Private Sub ButtonNeuenTaskErstellen_Click(sender As Object, e As EventArgs) Handles ButtonNeuenTaskErstellen.Click
        FormAddSchedule.Show()
    End Sub

    Private Sub ButtonTasksEditieren_Click(sender As Object, e As EventArgs) Handles ButtonTasksEditieren.Click
        ' The selected name is only checked here; it is not passed on.
        If SelectedTask() IsNot Nothing Then FormEditSchedule.Show()
    End Sub

    Private Sub ButtonTasksLöschen_Click(sender As Object, e As EventArgs) Handles ButtonTasksLöschen.Click
        Dim name As String = SelectedTask()
        If name Is Nothing Then Exit Sub
        If MessageBoxYesNo.ShowDialog(LanguageMsgBox(CurrentLanguagePack)("DeleteScheduledJob") & vbCrLf & name, "mitatix", True) = DialogResult.Yes Then
            Try
                ' Deletes by name from the root folder. False means a task that no longer exists
                ' raises no error.
                ts.RootFolder.DeleteTask(name, False)
            Catch ex As Exception
                ReportException(ex, False)
            End Try
            ' The list is reread after a confirmed delete, even if the delete failed.
            ReadTasks()
        End If
    End Sub

    Private Sub ButtonTaskAusführen_Click(sender As Object, e As EventArgs) Handles ButtonTaskAusführen.Click
        Dim name As String = SelectedTask()
        If name Is Nothing Then Exit Sub
        Try
            ' Starts the task now, independent of its triggers.
            ts.GetTask(name).Run()
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Close()
    End Sub
End Class
