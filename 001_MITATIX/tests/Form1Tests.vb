Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports Xunit

' The starter's update logic, run through Form1's own (private) members.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own empty folder under the temp path; xUnit builds a new instance of the
    ''' class per test, and Dispose deletes the folder with everything the test wrote.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "mitatix-starter-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly form As New Form1()

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' Points the form's install folder at the temp folder, so paths the form builds for files
        ' land there, and sets the language to "en".
        SetField("currentDirectory", dir)
        SetField("spras", "en")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Runs a private instance method of Form1 by reflection and rethrows the exception the method
    ''' threw unwrapped, so Assert.Throws sees its real type rather than TargetInvocationException.
    ''' </summary>
    Private Function CallPrivate(name As String, ParamArray args() As Object) As Object
        Try
            Return GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Private Sub SetField(name As String, value As Object)
        GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, value)
    End Sub

    Private Shared Function Dep(fileName As String, version As String) As DependencyInfo
        Return New DependencyInfo With {.FileName = fileName, .Version = version, .AliasName = "files/" & fileName}
    End Function

    <Fact>
    Public Sub DependencyListIsWrittenInItsXmlShapeAndReadBack()
        Dim file As String = Path.Combine(dir, "mitatixDependencies.xml")
        Dim list As New List(Of DependencyInfo) From {Dep("mitatix.exe", "1.2.0.0"), Dep("ADODB.dll", "1.0.0.0")}

        CallPrivate("WriteDependenciesToFile", file, list)

        ' Checks the serialized shape directly: the root is ArrayOfDependencyInfo and the first
        ' entry carries the three properties as child elements; reading the file back must give a
        ' list that is equal by DependencyInfo.Equals.
        Dim first As XElement = XDocument.Load(file).Root.Element("DependencyInfo")
        Assert.Equal("ArrayOfDependencyInfo", first.Parent.Name.LocalName)
        Assert.Equal({"mitatix.exe", "1.2.0.0", "files/mitatix.exe"}, {first.Element("FileName").Value, first.Element("Version").Value, first.Element("AliasName").Value})
        Assert.Equal(list, CallPrivate("ReadDependenciesFromFile", file))
    End Sub

    <Theory>
    <InlineData("1.2.0.0", False)>
    <InlineData("1.3.0.0", True)>
    Public Sub ServerListDecidesWhetherToUpdate(serverVersion As String, expectUpdate As Boolean)
        Dim localFile As String = Path.Combine(dir, "local.xml"), serverFile As String = Path.Combine(dir, "server.xml")
        CallPrivate("WriteDependenciesToFile", localFile, New List(Of DependencyInfo) From {Dep("mitatix.exe", "1.2.0.0"), Dep("ADODB.dll", "1.0.0.0")})
        CallPrivate("WriteDependenciesToFile", serverFile, New List(Of DependencyInfo) From {Dep("mitatix.exe", serverVersion), Dep("ADODB.dll", "1.0.0.0")})
        ' Stands in for a finished download: the local list becomes the current state, the server
        ' list sits where the handler expects the downloaded file, and the handler is then called
        ' directly with no sender or arguments.
        SetField("currentFilesStatus", CallPrivate("ReadDependenciesFromFile", localFile))
        SetField("tempDependenciesPath", serverFile)

        CallPrivate("OnDownloadDependenciesFileCompleted", Nothing, Nothing)

        ' Nothing to update: the starter runs the installed mitatix (none here) and closes at once.
        Assert.Equal(Not expectUpdate, form.IsDisposed)
        If expectUpdate Then Assert.Equal("New Version: " & serverVersion, form.Controls("lblt3cpVersion").Text)
    End Sub

    <Theory>
    <InlineData("../evil.exe")>
    <InlineData("sub/../../evil.exe")>
    <InlineData("/tmp/evil.exe")>
    Public Sub FileNameLeadingOutsideTheInstallFolderIsRefused(fileName As String)
        ' A plain name resolves inside the install folder; a name that climbs out with .. or is
        ' rooted must be refused.
        Assert.Equal(Path.Combine(dir, "mitatix.exe"), CallPrivate("GetTargetPath", "mitatix.exe"))
        Assert.Throws(Of InvalidOperationException)(Sub() CallPrivate("GetTargetPath", fileName))
    End Sub
End Class
