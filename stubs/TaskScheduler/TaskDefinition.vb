' Stand-in for the task definition types of the TaskScheduler package (TaskDefinition, RegistrationInfo, actions and the trigger/action collections).
Imports System.Collections.ObjectModel

Namespace Microsoft.Win32.TaskScheduler

    ''' <summary>What a task is: its registration info, triggers and actions.</summary>
    Public Class TaskDefinition
        Public ReadOnly Property RegistrationInfo As New TaskRegistrationInfo
        Public ReadOnly Property Triggers As New TriggerCollection
        Public ReadOnly Property Actions As New ActionCollection
    End Class

    Public Class TaskRegistrationInfo
        Public Property Author As String
        Public Property Description As String
    End Class

    Public Class TriggerCollection
        Inherits Collection(Of Trigger)
    End Class

    Public Class ActionCollection
        Inherits Collection(Of Action)
    End Class

    Public MustInherit Class Action
        Public Property Id As String
    End Class

    ''' <summary>Starts a program: Path with Arguments in WorkingDirectory.</summary>
    Public Class ExecAction
        Inherits Action

        Public Property Path As String
        Public Property Arguments As String
        Public Property WorkingDirectory As String

        Public Sub New()
        End Sub

        Public Sub New(path As String, Optional arguments As String = Nothing, Optional workingDirectory As String = Nothing)
            Me.Path = path
            Me.Arguments = arguments
            Me.WorkingDirectory = workingDirectory
        End Sub

        Public Overrides Function ToString() As String
            Return Trim(Path & " " & Arguments)
        End Function
    End Class

End Namespace
