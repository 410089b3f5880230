Imports System.IO
Imports System.Reflection

''' <summary>
''' The settings of this PC: database connection, connector, language, licence data and the
''' options of FormOption. They load themselves from the settings file on first use and are
''' written back by Save. The file holds one "Name=Value" line per setting.
''' </summary>
Public NotInheritable Class LocalSettings

    Public Shared ConnectionString As String = "DSN=mitatix;"
    Public Shared UseNco As Boolean = False
    ' 0 = EN, 1 = DE, the index into every Language table.
    Public Shared CurrentLanguagePack As Integer = LanguagePack.EN
    Public Shared Kunde As String = ""
    Public Shared KundeName As String = ""
    Public Shared Response As String = ""
    Public Shared DebugLevel As Integer = 4
    Public Shared Log As Boolean = True
    Public Shared DateFormat As String = "dd.MM.yyyy"
    Public Shared DateSFormat As String = "yyyyMMdd"
    ' 0 opens the help in FormHelp, 1 in the browser.
    Public Shared helpoption_open As Integer = 1
    ' "TRUE", "FALSE" or "-display" (the command line's -display switch decides).
    Public Shared Display As String = "-display"
    Public Shared ShowHelp As Boolean = False
    Public Shared CloseCommandline As Boolean = True
    Public Shared AutoLogin As Boolean = False

    Shared Sub New()
        If Not File.Exists(getSettingsFilePath()) Then Return
        Try
            For Each line As String In File.ReadAllLines(getSettingsFilePath())
                Dim pos As Integer = line.IndexOf("="c)
                If pos < 1 Then Continue For
                Dim fi As FieldInfo = GetType(LocalSettings).GetField(line.Substring(0, pos))
                If fi IsNot Nothing Then fi.SetValue(Nothing, Convert.ChangeType(line.Substring(pos + 1).Replace("\n", vbCrLf), fi.FieldType))
            Next
        Catch ex As Exception
            MsgBox("Error when reading settings file. Application will be closed. If the error persists, please delete the file '" & getSettingsFilePath() & "'" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "MITATIX Error")
            End
        End Try
    End Sub

    Public Shared Function getSettingsFilePath() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "mitatix", "mitatix.settings")
    End Function

    Public Shared Sub Save()
        Dim lines As New List(Of String)
        For Each fi As FieldInfo In GetType(LocalSettings).GetFields(BindingFlags.Public Or BindingFlags.Static)
            lines.Add(fi.Name & "=" & Convert.ToString(fi.GetValue(Nothing)).Replace(vbCrLf, "\n"))
        Next
        Directory.CreateDirectory(Path.GetDirectoryName(getSettingsFilePath()))
        File.WriteAllLines(getSettingsFilePath(), lines)
    End Sub

    Public Shared Sub SaveSettings()
        Save()
    End Sub
End Class
