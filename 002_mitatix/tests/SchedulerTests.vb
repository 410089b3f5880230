Imports System.Security.Principal
Imports System.Text.RegularExpressions
Imports Microsoft.Win32.TaskScheduler

''' <summary>
''' The scheduler jobs through the forms: tasks go to a fresh TASKSCHEDULER_DIR per test, set
''' before the overview (which holds the TaskService) is created.
''' </summary>
Public Class SchedulerTests
    Implements IDisposable

    ''' <summary>
    ''' My.Forms hands out one default instance per form and creates a new one once the old is set
    ''' to Nothing, which Dispose relies on to give every test fresh forms.
    ''' </summary>
    Private ReadOnly forms As Global.mitatix.My.MyProject.MyForms = Global.mitatix.My.MyProject.Forms
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets its own task
    ''' folder named with a hex GUID.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "mitatix-tasks-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        TestDatabase.OpenNew()
        Environment.SetEnvironmentVariable("TASKSCHEDULER_DIR", dir)
        ' The link is named Sample, but the tests expect SAMPLE in the task name, the overview
        ' target and the -link argument. Its destination ODBC points back at the test database
        ' itself.
        DBexecute(False, "INSERT INTO links (linkname, destinationtable, destinationodbc, sourcetable) VALUES (?, ?, ?, ?)", "Sample", "SAMPLE", LocalSettings.ConnectionString, "T000")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting a My.Forms entry to Nothing disposes that form, so no selection or list contents
        ' carry over into the next test.
        forms.FormEditTrigger = Nothing
        forms.FormEditSchedule = Nothing
        forms.FormAddSchedule = Nothing
        forms.FormStructure = Nothing
        forms.FormSchedulerOverview = Nothing
        ' The variable is cleared before its folder is deleted, so later tests that create a
        ' TaskService no longer resolve to the removed folder.
        Environment.SetEnvironmentVariable("TASKSCHEDULER_DIR", Nothing)
        Directory.Delete(dir, True)
    End Sub

    Private Function StoredTask() As Microsoft.Win32.TaskScheduler.Task
        ' A new TaskService is used each time, so the result reflects what was really stored; a
        ' missing task comes back as Nothing, which DeleteRemovesTheTaskAndItsRow depends on.
        Return New TaskService().GetTask("MITATIX UPDATE SAMPLE")
    End Function

    ''' <summary>Create one in FormAddSchedule: the link offered from FormStart's grid, one new trigger (as set in
    ''' FormEditTrigger by edit, if given), Save.</summary>
    Private Sub AddScheduleForSample(Optional edit As Action(Of Global.mitatix.FormEditTrigger) = Nothing)
        ' FormAddSchedule offers the links of FormStart's grid, so the grid must hold the Sample
        ' row before the add form is shown and loaded.
        forms.FormStart.RefreshData(Global.mitatix.FormStart.RefreshDataType.Links)
        Dim add = forms.FormAddSchedule
        add.Show()
        add.ComboBoxLinks.SelectedItem = "Sample"
        add.TabControl1.SelectedTab = add.TabPageTriggers
        add.ButtonAddTrigger.PerformClick()
        ' Closing FormEditTrigger without saving still leaves one trigger:
        ' AddScheduleOffersTheLinksOfTheMainGridAndRegistersTheTask expects a DailyTrigger with Id
        ' Trigger0 from this path.
        If edit Is Nothing Then forms.FormEditTrigger.Close() Else edit(forms.FormEditTrigger)
        add.ButtonSave.PerformClick()
    End Sub

    Private Function OverviewWithFirstRowSelected() As Global.mitatix.FormSchedulerOverview
        Dim ov = forms.FormSchedulerOverview
        ov.Show()
        ' Showing the overview fills ListView1; if no task is listed, Items(0) throws.
        ov.ListView1.Items(0).Selected = True
        Return ov
    End Function

    <Fact>
    Public Sub ScheduleTaskButtonOfFormStructureRegistersDailyTaskForTheLink()
        Threading.Thread.CurrentPrincipal = New WindowsPrincipal(WindowsIdentity.GetCurrent())
        ' The link name goes to FormStructure through this Show overload, and the schedule button
        ' then works on that link.
        forms.FormStructure.Show("Sample")
        forms.FormStructure.ButtonScheduleJob.PerformClick()

        Dim t = StoredTask()
        Assert.Equal("-link SAMPLE -display true", CType(t.Definition.Actions.Single(), ExecAction).Arguments)
        Dim d = Assert.IsType(Of DailyTrigger)(t.Definition.Triggers.Single())
        Assert.Equal(1S, d.DaysInterval)
        ' The daily trigger is expected to start about five minutes from now; the window from four
        ' to six minutes leaves room for the time the test takes.
        Assert.InRange(d.StartBoundary, Now.AddMinutes(4), Now.AddMinutes(6))
        ' Scheduling from FormStructure also opens the scheduler overview.
        Assert.True(forms.FormSchedulerOverview.Visible)
    End Sub

    <Fact>
    Public Sub AddScheduleOffersTheLinksOfTheMainGridAndRegistersTheTask()
        AddScheduleForSample()

        Dim t = StoredTask()
        Assert.Equal("-link SAMPLE -display true", CType(t.Definition.Actions.Single(), ExecAction).Arguments)
        Assert.Equal("Trigger0", Assert.IsType(Of DailyTrigger)(t.Definition.Triggers.Single()).Id)
    End Sub

    <Fact>
    Public Sub SecondScheduleForTheSameLinkKeepsTheFirst()
        AddScheduleForSample()
        AddScheduleForSample()

        ' Both saves target the one task name "MITATIX UPDATE SAMPLE". The second save must leave
        ' its description still starting with MITATIX0 and a line break.
        Assert.StartsWith("MITATIX0" & vbCrLf, StoredTask().Definition.RegistrationInfo.Description)
    End Sub

    <Fact>
    Public Sub OverviewRowGivesTargetAndKind()
        AddScheduleForSample()

        Dim row = forms.FormSchedulerOverview.ListView1.Items.Cast(Of ListViewItem).Single()
        ' Columns of an overview row: 0 task name, 1 target, 2 trigger text, 3 kind. Column 2 is
        ' checked in the weekly and monthly tests.
        Assert.Equal({"MITATIX UPDATE SAMPLE", "SAMPLE", "Link"}, {row.Text, row.SubItems(1).Text, row.SubItems(3).Text})
    End Sub

    <Fact>
    Public Sub OverviewListsOnlyMitatixTasksWithKindFromTheirArguments()
        Dim ts As New TaskService
        ' The arguments decide the kind: "-query" gives Query and "-C" gives Job. Backup has no
        ' MITATIX name and must not be listed.
        For Each entry In {({"Backup", "/backup"}), ({"MITATIX UPDATE SALES", "-query SALES -display true"}), ({"MITATIX UPDATE NIGHT", "-C NIGHT"})}
            Dim def = ts.NewTask()
            def.Actions.Add(New ExecAction("mitatix.exe", entry(1), Nothing))
            ts.RootFolder.RegisterTaskDefinition(entry(0), def)
        Next

        forms.FormSchedulerOverview.ReadTasks()

        Dim rows = forms.FormSchedulerOverview.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(1).Text & "/" & r.SubItems(3).Text)
        ' The expected order, NIGHT before SALES, differs from the order in which the tasks were
        ' registered.
        Assert.Equal({"NIGHT/Job", "SALES/Query"}, rows.ToArray())
    End Sub

    <Fact>
    Public Sub TriggerChangedThroughFormEditTriggerIsSavedWithItsId()
        AddScheduleForSample()
        Dim ov = OverviewWithFirstRowSelected()
        ov.ButtonTasksEditieren.PerformClick()
        Dim ed = forms.FormEditSchedule
        ed.TabControl1.SelectedTab = ed.TabPageTriggers
        ed.ListView1.Items(0).Selected = True
        ' Button4 on the Triggers tab opens FormEditTrigger for the selected trigger row.
        ed.Button4.PerformClick()
        Dim et = forms.FormEditTrigger
        et.TabControl1.SelectedTab = et.TabPageWeekly
        CType(et.TabPageWeekly.Controls("CheckBoxTabPageWeeklyMonday"), CheckBox).Checked = True
        CType(et.TabPageWeekly.Controls("CheckBoxTabPageWeeklyFriday"), CheckBox).Checked = True
        ' 6.5 hours after midnight today gives a start of 06:30 today, which must be stored
        ' unchanged as StartBoundary.
        CType(et.TabPageWeekly.Controls("DateTimePickerTabPageWeeklyStarttime"), DateTimePicker).Value = Today.AddHours(6.5)
        CType(et.TabPageWeekly.Controls("ButtonTabPageWeeklySave"), Button).PerformClick()
        ed.ButtonSave.PerformClick()

        Dim w = Assert.IsType(Of WeeklyTrigger)(StoredTask().Definition.Triggers.Single())
        ' The trigger changes from daily to weekly, yet it must keep the Id Trigger0 that it had
        ' when it was created.
        Assert.Equal("Trigger0", w.Id)
        Assert.Equal(DaysOfTheWeek.Monday Or DaysOfTheWeek.Friday, w.DaysOfWeek)
        Assert.Equal(Today.AddHours(6.5), w.StartBoundary)
        ' After the save, the overview row shows the new schedule, listing the chosen weekdays in
        ' column 2.
        Assert.Contains("Monday, Friday", ov.ListView1.Items(0).SubItems(2).Text)
    End Sub

    <Fact>
    Public Sub EditSavesTheSelectedTaskNotOneWhoseNameContainsItsTarget()
        Dim ts As New TaskService
        Dim def = ts.NewTask()
        def.Actions.Add(New ExecAction("mitatix.exe", "-link ASAMPLE -display true", Nothing))
        ' ASAMPLE's name contains SAMPLE, so the edit must not pick a task by matching its name
        ' against the target.
        ts.RootFolder.RegisterTaskDefinition("MITATIX UPDATE ASAMPLE", def)
        AddScheduleForSample()
        Dim ov = OverviewWithFirstRowSelected()
        ' Row 1 is selected in addition to row 0. The asserts expect ASAMPLE to survive the save
        ' and SAMPLE to keep its MITATIX0 description.
        ov.ListView1.Items(1).Selected = True
        ov.ButtonTasksEditieren.PerformClick()
        forms.FormEditSchedule.ButtonSave.PerformClick()

        Assert.NotNull(ts.GetTask("MITATIX UPDATE ASAMPLE"))
        Assert.StartsWith("MITATIX0" & vbCrLf, StoredTask().Definition.RegistrationInfo.Description)
    End Sub

    <Fact>
    Public Sub EditWhoseRegistrationFailsKeepsTheTask()
        AddScheduleForSample()
        OverviewWithFirstRowSelected().ButtonTasksEditieren.PerformClick()
        ' A 250-character target is meant to make registering the edited task fail. The stored
        ' task must still exist afterwards.
        forms.FormEditSchedule.ComboBoxLinks.Text = New String("X"c, 250)
        forms.FormEditSchedule.ButtonSave.PerformClick()

        Assert.NotNull(StoredTask())
    End Sub

    <Fact>
    Public Sub EditSwitchedToJobChainOffersTheChains()
        DBexecute(False, "INSERT INTO jobchains (jobname, xactive, jobtext) VALUES (?, ?, ?)", "NIGHTLY", 1, "")
        AddScheduleForSample()
        OverviewWithFirstRowSelected().ButtonTasksEditieren.PerformClick()
        Dim ed = forms.FormEditSchedule
        ' Index 2 of ComboBox1 switches the schedule to a job chain, which refills ComboBoxLinks
        ' with the chains from the jobchains table in place of the links.
        ed.ComboBox1.SelectedIndex = 2

        Assert.Contains("NIGHTLY", ed.ComboBoxLinks.Items.Cast(Of String))
        Assert.DoesNotContain("Sample", ed.ComboBoxLinks.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub MonthlyTriggerIsSavedWithItsDaysAndListed()
        AddScheduleForSample(Sub(et)
                                 et.TabControl1.SelectedTab = et.TabPageMonthly
                                 ' "1, 15" is parsed as a comma-separated list of days, stored as
                                 ' DaysOfMonth {1, 15} and shown as "on day(s) 1, 15".
                                 et.TabPageMonthly.Controls("TextBoxTabPageMonthlyDays").Text = "1, 15"
                                 CType(et.TabPageMonthly.Controls("ButtonTabPageMonthlySave"), Button).PerformClick()
                             End Sub)

        Assert.Equal({1, 15}, Assert.IsType(Of MonthlyTrigger)(StoredTask().Definition.Triggers.Single()).DaysOfMonth)
        forms.FormSchedulerOverview.ReadTasks()
        Assert.Contains("on day(s) 1, 15", forms.FormSchedulerOverview.ListView1.Items(0).SubItems(2).Text)
    End Sub

    <Fact>
    Public Sub EditWithoutSelectionOpensNothing()
        AddScheduleForSample()
        forms.FormSchedulerOverview.Show()
        ' No row is selected, so the edit button must not open FormEditSchedule; the check looks
        ' for it by Name among Application.OpenForms.
        forms.FormSchedulerOverview.ButtonTasksEditieren.PerformClick()

        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) f.Name = "FormEditSchedule")
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheTaskAndItsRow()
        AddScheduleForSample()
        Dim ov = OverviewWithFirstRowSelected()
        ' Deleting has to remove both the registered task and its overview row.
        ov.ButtonTasksLöschen.PerformClick()

        Assert.Null(StoredTask())
        Assert.Equal(0, ov.ListView1.Items.Count)
    End Sub
End Class
