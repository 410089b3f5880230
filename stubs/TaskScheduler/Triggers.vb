' Stand-in for the trigger types of the TaskScheduler package: triggers are stored with the task and read back, never fired here.

Namespace Microsoft.Win32.TaskScheduler

    <Flags>
    Public Enum DaysOfTheWeek As Short
        Sunday = 1
        Monday = 2
        Tuesday = 4
        Wednesday = 8
        Thursday = 16
        Friday = 32
        Saturday = 64
        AllDays = 127
    End Enum

    <Flags>
    Public Enum MonthsOfTheYear As Short
        January = 1
        February = 2
        March = 4
        April = 8
        May = 16
        June = 32
        July = 64
        August = 128
        September = 256
        October = 512
        November = 1024
        December = 2048
        AllMonths = 4095
    End Enum

    ''' <summary>Repeat every Interval for Duration after each start (zero = no repetition).</summary>
    Public Class RepetitionPattern
        Public Property Interval As TimeSpan = TimeSpan.Zero
        Public Property Duration As TimeSpan = TimeSpan.Zero
    End Class

    ''' <summary>
    ''' Common part of every trigger. StartBoundary unset is DateTime.MinValue, EndBoundary
    ''' unset is DateTime.MaxValue.
    ''' </summary>
    Public MustInherit Class Trigger
        Public Property Id As String
        Public Property Enabled As Boolean = True
        Public Property StartBoundary As DateTime = DateTime.MinValue
        Public Property EndBoundary As DateTime = DateTime.MaxValue
        Public ReadOnly Property Repetition As New RepetitionPattern

        Protected MustOverride Function Schedule() As String

        Protected Function AtTime() As String
            If StartBoundary = DateTime.MinValue Then Return ""
            Return " at " & StartBoundary.ToString("HH:mm") & " starting " & StartBoundary.ToString("yyyy-MM-dd")
        End Function

        ''' <summary>A readable description, e.g. "every 1 day(s) at 15:03 starting 2024-05-01".</summary>
        Public Overrides Function ToString() As String
            ' This description is the stub's own fixed English wording, for example "every 1
            ' day(s) at 15:03 starting 2024-05-01". The TaskScheduler package builds its trigger
            ' descriptions from localized resource strings, so the text will differ from it.
            Dim s As String = Schedule()
            If Repetition.Interval > TimeSpan.Zero Then
                s &= ", repeat every " & Repetition.Interval.TotalMinutes & " min"
                If Repetition.Duration > TimeSpan.Zero Then s &= " for " & Repetition.Duration.TotalMinutes & " min"
            End If
            If EndBoundary <> DateTime.MaxValue Then s &= ", until " & EndBoundary.ToString("yyyy-MM-dd HH:mm")
            If Not Enabled Then s &= " (disabled)"
            Return s
        End Function
    End Class

    Public Class DailyTrigger
        Inherits Trigger

        Public Property DaysInterval As Short = 1

        Public Sub New()
        End Sub

        Public Sub New(daysInterval As Short)
            Me.DaysInterval = daysInterval
        End Sub

        Protected Overrides Function Schedule() As String
            Return "every " & DaysInterval & " day(s)" & AtTime()
        End Function
    End Class

    Public Class WeeklyTrigger
        Inherits Trigger

        Public Property DaysOfWeek As DaysOfTheWeek = DaysOfTheWeek.Sunday
        Public Property WeeksInterval As Short = 1

        Protected Overrides Function Schedule() As String
            Return "every " & WeeksInterval & " week(s) on " & DaysOfWeek.ToString() & AtTime()
        End Function
    End Class

    Public Class MonthlyTrigger
        Inherits Trigger

        Public Property DaysOfMonth As Integer() = {1}
        Public Property MonthsOfYear As MonthsOfTheYear = MonthsOfTheYear.AllMonths

        Protected Overrides Function Schedule() As String
            Return "on day(s) " & String.Join(", ", DaysOfMonth) & " of " & MonthsOfYear.ToString() & AtTime()
        End Function
    End Class

    ''' <summary>Runs once at StartBoundary.</summary>
    Public Class TimeTrigger
        Inherits Trigger

        Protected Overrides Function Schedule() As String
            Return "once" & AtTime()
        End Function
    End Class

    Public Class LogonTrigger
        Inherits Trigger

        Public Property Delay As TimeSpan = TimeSpan.Zero
        Public Property UserId As String

        Protected Overrides Function Schedule() As String
            Dim s As String = "at logon of " & If(String.IsNullOrEmpty(UserId), "any user", UserId)
            If Delay > TimeSpan.Zero Then s &= " after " & Delay.TotalMinutes & " min"
            Return s
        End Function
    End Class

    Public Class IdleTrigger
        Inherits Trigger

        Protected Overrides Function Schedule() As String
            Return "when idle"
        End Function
    End Class

End Namespace
