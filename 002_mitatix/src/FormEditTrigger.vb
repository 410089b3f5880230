Imports Microsoft.Win32.TaskScheduler

''' <summary>
''' Edits one trigger of FormAddSchedule or FormEditSchedule. The caller sets Tag to the trigger
''' before Show, and currentcallbackform and triggeridonform after it. One tab page per trigger
''' kind; the Save button of a page replaces the trigger with one of that page's kind.
''' </summary>
Public Class FormEditTrigger
    ''' <summary>
    ''' Tells SaveTrigger which form's trigger list receives the new trigger.
    ''' </summary>
    Public Enum CallBackForm
        FormAddSchedule
        FormEditSchedule
    End Enum

    Public currentcallbackform As CallBackForm
    ''' <summary>
    ''' Index of the edited trigger in the calling form's triggers list; SaveTrigger overwrites that
    ''' slot.
    ''' </summary>
    Public triggeridonform As Integer

    ''' <summary>
    ''' Parallel to Types and to the tab page order: index i names page i's kind and Types(i) is the
    ''' trigger class that page builds, so Array.IndexOf(Types, ...) maps a trigger back to its
    ''' page.
    ''' </summary>
    Private ReadOnly Kinds As String() = {"Login", "Weekly", "Monthly", "Daily", "Time", "Idle"}
    Private ReadOnly Types As Type() = {GetType(LogonTrigger), GetType(WeeklyTrigger), GetType(MonthlyTrigger), GetType(DailyTrigger), GetType(TimeTrigger), GetType(IdleTrigger)}

    ' Each page's controls are named after the page, e.g. CheckBoxTabPageDailyRepeat, as in the language table.
    Public Sub New()
        InitializeComponent()
        ' Builds every page's controls in code, named from page.Name; Load and SaveTrigger look
        ' them up as "TabPage" & kind, so each page's Name must be exactly that text.
        For i = 0 To Kinds.Length - 1
            Dim page As TabPage = TabControl1.TabPages(i)
            Dim p As String = page.Name
            Dim y As Integer = 8
            Select Case Kinds(i)
                Case "Login"
                    Put(Of CheckBox)(page, "CheckBox" & p & "Delay", 8, y)
                    Put(Of NumericUpDown)(page, "NumericUpDown" & p & "Delay", 175, y)
                Case "Weekly"
                    Put(Of Label)(page, "Label" & p & "WeekDays", 8, y)
                    For d = 1 To 7
                        ' d runs 1 to 7 but the bit is 1 << (d Mod 7), so bits 2 to 64 come first
                        ' and d = 7 gives bit 1 last; boxes go four per row, d = 1..4 at y+26 and
                        ' d = 5..7 at y+52, and the name uses the enum's text just as Load and
                        ' SaveTrigger do.
                        Put(Of CheckBox)(page, "CheckBox" & p & CType(1 << (d Mod 7), DaysOfTheWeek).ToString, 8 + 86 * ((d - 1) Mod 4), y + 26 * (1 + (d - 1) \ 4), 86)
                    Next
                Case "Monthly"
                    Put(Of Label)(page, "Label" & p & "Days", 8, y)
                    Put(Of TextBox)(page, "TextBox" & p & "Days", 175, y)
                Case "Daily"
                    Put(Of Label)(page, "Label" & p & "DayInterval", 8, y)
                    Put(Of NumericUpDown)(page, "NumericUpDown" & p & "DayInterval", 175, y).Minimum = 1
                Case "Time"
                    Put(Of Label)(page, "Label" & p & "StartBoundary", 8, y)
                    Put(Of DateTimePicker)(page, "DateTimePicker" & p & "StartBoundary", 175, y).Format = DateTimePickerFormat.Short
            End Select
            ' Moves below the kind-specific rows: Weekly's label plus two rows of day boxes take
            ' 84, the other kinds one row of 32; Idle has none, so y stays.
            If Kinds(i) <> "Idle" Then y += If(Kinds(i) = "Weekly", 84, 32)
            ' The Time page has no boundary checkboxes, its start being the date picker above;
            ' Load and SaveTrigger recognise that page by the missing StartBoundary checkbox.
            If Kinds(i) <> "Time" Then
                For Each b In {"StartBoundary", "EndBoundary"}
                    Put(Of CheckBox)(page, "CheckBox" & p & b, 8, y)
                    With Put(Of DateTimePicker)(page, "DateTimePicker" & p & b, 175, y)
                        .Format = DateTimePickerFormat.Custom
                        .CustomFormat = "yyyy-MM-dd HH:mm"
                    End With
                    y += 32
                Next
            End If
            ' Only the date-based pages get a time of day; Login and Idle have no start time.
            If Kinds(i) <> "Login" AndAlso Kinds(i) <> "Idle" Then
                Put(Of Label)(page, "Label" & p & "Starttime", 8, y)
                With Put(Of DateTimePicker)(page, "DateTimePicker" & p & "Starttime", 175, y)
                    .Format = DateTimePickerFormat.Time
                    .ShowUpDown = True
                End With
                y += 32
            End If
            Put(Of CheckBox)(page, "CheckBox" & p & "Repeat", 8, y)
            ' Interval and duration rows, in minutes as Load and SaveTrigger convert them.
            For Each r In {"Interval", "Duration"}
                y += 32
                Put(Of Label)(page, "Label" & p & r, 8, y)
                Put(Of NumericUpDown)(page, "NumericUpDown" & p & r, 175, y)
            Next
            With Put(Of Button)(page, "Button" & p & "Save", 175, y + 40)
                ' The page index tells the shared SaveTrigger handler which kind to build.
                .Tag = i
                AddHandler .Click, AddressOf SaveTrigger
            End With
        Next
    End Sub

    ''' <summary>
    ''' Creates a T, names it and places it: height 30 for checkboxes and labels, 23 for buttons, 20
    ''' otherwise, width 150 unless given. Maximum is set late-bound through Object because T is not
    ''' known to be a NumericUpDown; 99999 caps the minutes and days these boxes hold.
    ''' </summary>
    Private Function Put(Of T As {Control, New})(page As TabPage, name As String, x As Integer, y As Integer, Optional w As Integer = 150) As T
        Dim c As New T With {.Name = name}
        c.SetBounds(x, y, w, If(TypeOf c Is CheckBox OrElse TypeOf c Is Label, 30, If(TypeOf c Is Button, 23, 20)))
        Dim o As Object = c
        If TypeOf c Is NumericUpDown Then o.Maximum = 99999
        page.Controls.Add(c)
        Return c
    End Function

    ''' <summary>The control of that name on any page, or Nothing.</summary>
    Private Function C(name As String) As Object
        ' Searches all nested controls, so a name is found on whichever page it sits; callers use
        ' the Object result late-bound for Checked, Value or Text.
        Dim found As Control() = TabControl1.Controls.Find(name, True)
        Return If(found.Length > 0, found(0), Nothing)
    End Function

    Private Sub FormEditTrigger_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLanguage(Me)
        ' Tag must hold the edited trigger; it is read late-bound because its class varies.
        Dim tr As Object = Tag
        ' An unset start (Date.MinValue) shows as the current time in every picker.
        Dim start As Date = If(tr.StartBoundary = Date.MinValue, Now, tr.StartBoundary)
        ' Fills boundaries and repetition on every page, not only the trigger's own, so switching
        ' to another kind starts from the same values.
        For Each k In Kinds
            Dim p As String = "TabPage" & k
            If C("CheckBox" & p & "StartBoundary") IsNot Nothing Then
                C("CheckBox" & p & "StartBoundary").Checked = tr.StartBoundary <> Date.MinValue
                C("CheckBox" & p & "EndBoundary").Checked = tr.EndBoundary <> Date.MaxValue
                ' Date.MaxValue means no end; the unchecked picker then shows the start instead.
                C("DateTimePicker" & p & "EndBoundary").Value = If(tr.EndBoundary = Date.MaxValue, start, tr.EndBoundary)
            End If
            If C("DateTimePicker" & p & "StartBoundary") IsNot Nothing Then C("DateTimePicker" & p & "StartBoundary").Value = start
            If C("DateTimePicker" & p & "Starttime") IsNot Nothing Then C("DateTimePicker" & p & "Starttime").Value = start
            C("CheckBox" & p & "Repeat").Checked = tr.Repetition.Interval > TimeSpan.Zero
            C("NumericUpDown" & p & "Interval").Value = CDec(tr.Repetition.Interval.TotalMinutes)
            C("NumericUpDown" & p & "Duration").Value = CDec(tr.Repetition.Duration.TotalMinutes)
        Next
        ' Selects and fills the page that belongs to the trigger's own class.
        Dim i As Integer = Array.IndexOf(Types, tr.GetType())
        TabControl1.SelectedIndex = i
        Select Case Kinds(i)
            Case "Login"
                C("CheckBoxTabPageLoginDelay").Checked = tr.Delay > TimeSpan.Zero
                C("NumericUpDownTabPageLoginDelay").Value = CDec(tr.Delay.TotalMinutes)
            Case "Weekly"
                For d = 0 To 6
                    ' Checks bit d of the mask, e.g. DaysOfWeek 6 checks the boxes for bits 2 and
                    ' 4.
                    C("CheckBoxTabPageWeekly" & CType(1 << d, DaysOfTheWeek).ToString).Checked = (tr.DaysOfWeek And (1 << d)) <> 0
                Next
            Case "Monthly"
                ' Shows the days as space-separated numbers, e.g. {1, 15} as "1 15", which
                ' SaveTrigger splits back.
                C("TextBoxTabPageMonthlyDays").Text = String.Join(" ", CType(tr.DaysOfMonth, Integer()))
            Case "Daily"
                C("NumericUpDownTabPageDailyDayInterval").Value = CDec(tr.DaysInterval)
        End Select
    End Sub

    Private Sub FormEditTrigger_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub

    ''' <summary>
    ''' Builds a trigger of the page's kind from its controls and puts it in place of the edited
    ''' one (same Id) in the calling form's triggers. Unchecked "Active from" on a page with a start
    ''' time means today at that time; unchecked "Active until" means no end.
    ''' </summary>
    Private Sub SaveTrigger(sender As Object, e As EventArgs)
        ' The clicked Save button's Tag gives the page index, and a new, empty trigger of that
        ' page's class is created.
        Dim i As Integer = sender.Tag
        Dim p As String = "TabPage" & Kinds(i)
        Dim tr As Object = Activator.CreateInstance(Types(i))
        Try
            Select Case Kinds(i)
                Case "Login"
                    If C("CheckBox" & p & "Delay").Checked Then tr.Delay = TimeSpan.FromMinutes(CDbl(C("NumericUpDown" & p & "Delay").Value))
                Case "Weekly"
                    Dim days As Short = 0
                    For d = 0 To 6
                        ' ORs the checked bits together, e.g. the boxes for bits 2 and 4 give 6.
                        If C("CheckBox" & p & CType(1 << d, DaysOfTheWeek).ToString).Checked Then days = days Or CShort(1 << d)
                    Next
                    tr.DaysOfWeek = CType(days, DaysOfTheWeek)
                Case "Monthly"
                    ' Accepts spaces, commas or semicolons, e.g. "1, 15;31" gives {1, 15, 31}; a
                    ' non-number makes CInt throw into the Catch below, and nothing is saved.
                    tr.DaysOfMonth = CStr(C("TextBox" & p & "Days").Text).Split({" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) CInt(s)).ToArray()
                Case "Daily"
                    tr.DaysInterval = CShort(C("NumericUpDown" & p & "DayInterval").Value)
            End Select
            Dim startCheck As Object = C("CheckBox" & p & "StartBoundary")
            Dim startTime As Object = C("DateTimePicker" & p & "Starttime")
            ' A page without a start checkbox (Time) always uses its date picker; elsewhere an
            ' unchecked box falls back to today, and a start time replaces the time of day, so
            ' unchecked with 08:30 gives today at 08:30, while Login and Idle leave StartBoundary
            ' unset when unchecked.
            Dim dateOn As Boolean = startCheck Is Nothing OrElse startCheck.Checked
            Dim start As Date = If(dateOn, CDate(C("DateTimePicker" & p & "StartBoundary").Value), Today)
            If startTime IsNot Nothing Then start = start.Date.Add(CDate(startTime.Value).TimeOfDay)
            If dateOn OrElse startTime IsNot Nothing Then tr.StartBoundary = start
            ' Only pages with boundary checkboxes can set an end.
            If startCheck IsNot Nothing AndAlso C("CheckBox" & p & "EndBoundary").Checked Then tr.EndBoundary = C("DateTimePicker" & p & "EndBoundary").Value
            If C("CheckBox" & p & "Repeat").Checked Then
                tr.Repetition.Interval = TimeSpan.FromMinutes(CDbl(C("NumericUpDown" & p & "Interval").Value))
                tr.Repetition.Duration = TimeSpan.FromMinutes(CDbl(C("NumericUpDown" & p & "Duration").Value))
            End If
            ' The new trigger keeps the edited trigger's Id.
            tr.Id = CType(Tag, Trigger).Id
        Catch ex As Exception
            ' Any error leaves the form open and the caller's list untouched.
            ReportException(ex, False)
            Exit Sub
        End Try
        ' Replaces the slot in the calling form's default instance and has that form redraw its
        ' trigger list.
        If currentcallbackform = CallBackForm.FormAddSchedule Then
            FormAddSchedule.triggers(triggeridonform) = tr
            FormAddSchedule.UpdateTriggers()
        Else
            FormEditSchedule.triggers(triggeridonform) = tr
            FormEditSchedule.UpdateTriggers()
        End If
        Close()
    End Sub
End Class
