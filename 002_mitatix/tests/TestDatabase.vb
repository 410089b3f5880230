<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test a fresh configuration database made from mitatix.sql, opened the way the
''' program's start opens it, with messages silenced as in a command-line run.
''' </summary>
Public Module TestDatabase

    Public Function ConnectionFor(file As String) As String
        Return "Driver=SQLite3;Database=" & file & ";"
    End Function

    Public Function NewDatabaseFile() As String
        Return Path.Combine(Path.GetTempPath(), "mitatix-test-" & Guid.NewGuid().ToString("N") & ".db")
    End Function

    ''' <summary>
    ''' Creates and opens a new configuration database; returns its file.
    ''' </summary>
    Public Function OpenNew() As String
        Dim file As String = NewDatabaseFile()
        LocalSettings.ConnectionString = ConnectionFor(file)
        Try
            DataBase.Close()
        Catch ex As Exception
        End Try
        DataBase.Open(LocalSettings.ConnectionString)
        For Each statement As String In IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "mitatix.sql")).Split(";"c)
            If statement.Trim() <> "" Then DataBase.Execute(statement)
        Next
        dbConnected = True
        Background = True
        Language.InitiateLanguage()
        Return file
    End Function

    ''' <summary>The message boxes (MsgBox, MessageBox.Show) open on screen now.</summary>
    Public Function VisibleMessageBoxes() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.GetType.Name = "MessageBoxForm").ToList
    End Function
End Module
