' Stand-in for the Windows Task Scheduler service (TaskService, TaskFolder, Task of the TaskScheduler package): registered tasks are XML files in a folder.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Microsoft.Win32.TaskScheduler

    ''' <summary>
    ''' The connection to the scheduler. Tasks live in the folder named by the environment
    ''' variable TASKSCHEDULER_DIR, else in ApplicationData/TaskScheduler/Tasks.
    ''' </summary>
    Public Class TaskService
        Implements IDisposable

        Private _root As TaskFolder

        Public Sub New()
            Dim dir As String = Environment.GetEnvironmentVariable("TASKSCHEDULER_DIR")
            If String.IsNullOrEmpty(dir) Then
                dir = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TaskScheduler"), "Tasks")
            End If
            Directory.CreateDirectory(dir)
            _root = New TaskFolder(dir)
        End Sub

        Public ReadOnly Property RootFolder As TaskFolder
            Get
                Return _root
            End Get
        End Property

        Public Function NewTask() As TaskDefinition
            Return New TaskDefinition
        End Function

        ''' <summary>Tasks whose name matches the filter (there are no sub folders).</summary>
        Public Function FindAllTasks(filter As Regex, Optional searchAllFolders As Boolean = True) As Task()
            Return _root.Tasks.Where(Function(t) filter.IsMatch(t.Name)).ToArray()
        End Function

        ''' <summary>The task with this name or path, or Nothing.</summary>
        Public Function GetTask(taskPath As String) As Task
            Return _root.Load(taskPath)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>The root folder "\"; each task is the file &lt;escaped name&gt;.xml.</summary>
    Public Class TaskFolder
        Friend ReadOnly Dir As String

        Friend Sub New(dir As String)
            Me.Dir = dir
        End Sub

        ''' <summary>The registered tasks, read from the folder, ordered by name.</summary>
        Public ReadOnly Property Tasks As TaskCollection
            Get
                Dim list As New List(Of Task)
                For Each f In Directory.GetFiles(Dir, "*.xml")
                    list.Add(TaskFile.Read(Me, f))
                Next
                Return New TaskCollection(list.OrderBy(Function(t) t.Name, StringComparer.OrdinalIgnoreCase).ToList())
            End Get
        End Property

        ''' <summary>Saves the definition under the name, replacing a task of that name.</summary>
        Public Function RegisterTaskDefinition(path As String, definition As TaskDefinition) As Task
            Dim t As New Task(Me, TrimName(path), definition)
            t.Save()
            Return Load(t.Name)
        End Function

        Public Sub DeleteTask(name As String, Optional exceptionOnNotExists As Boolean = True)
            Dim f As String = FileOf(TrimName(name))
            If File.Exists(f) Then
                File.Delete(f)
            ElseIf exceptionOnNotExists Then
                Throw New FileNotFoundException("The task """ & name & """ does not exist.", f)
            End If
        End Sub

        Friend Function Load(name As String) As Task
            Dim f As String = FileOf(TrimName(name))
            If Not File.Exists(f) Then Return Nothing
            Return TaskFile.Read(Me, f)
        End Function

        Friend Function FileOf(name As String) As String
            Return IO.Path.Combine(Dir, Uri.EscapeDataString(name) & ".xml")
        End Function

        Private Shared Function TrimName(name As String) As String
            Return name.TrimStart("\"c)
        End Function
    End Class

    Public Class TaskCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of Task)

        Friend Sub New(list As IList(Of Task))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>A registered task.</summary>
    Public Class Task
        Private ReadOnly _folder As TaskFolder
        Private ReadOnly _name As String
        Private _enabled As Boolean = True

        Friend Sub New(folder As TaskFolder, name As String, definition As TaskDefinition, Optional enabled As Boolean = True)
            _folder = folder
            _name = name
            Me.Definition = definition
            _enabled = enabled
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Definition As TaskDefinition

        ''' <summary>Setting it saves the registered task at once.</summary>
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Save()
            End Set
        End Property

        ''' <summary>
        ''' Starts each ExecAction now. Under Mono a .exe is started through "mono".
        ''' </summary>
        Public Sub Run()
            For Each a In Definition.Actions
                Dim ea As ExecAction = TryCast(a, ExecAction)
                If ea Is Nothing OrElse String.IsNullOrEmpty(ea.Path) Then Continue For
                Dim psi As New ProcessStartInfo(ea.Path, If(ea.Arguments, ""))
                psi.UseShellExecute = False
                If ea.Path.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
                    psi.FileName = "mono"
                    psi.Arguments = """" & ea.Path & """ " & psi.Arguments
                End If
                If Not String.IsNullOrEmpty(ea.WorkingDirectory) Then psi.WorkingDirectory = ea.WorkingDirectory
                Process.Start(psi)
            Next
        End Sub

        Friend Sub Save()
            TaskFile.Write(_folder.FileOf(_name), Me)
        End Sub

        Public Overrides Function ToString() As String
            Return _name
        End Function
    End Class

End Namespace
