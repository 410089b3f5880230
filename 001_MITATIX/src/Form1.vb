Imports System.Drawing.Bitmap
Imports System.Text
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Class Form1

    ''' <summary>
    ''' Local list of installed files and versions, read from the install folder's dependencies
    ''' file; entries are compared with the server list by List.Contains, so matching depends on how
    ''' DependencyInfo defines Equals.
    ''' </summary>
    Dim currentFilesStatus As List(Of DependencyInfo)
    ''' <summary>
    ''' Server list read from the downloaded temporary file; it is the source for both the update
    ''' check and the install loop.
    ''' </summary>
    Dim serverFilesStatus As List(Of DependencyInfo)
    Dim currentDirectory As String
    Dim currentDependenciesPath As String
    Dim tempDependenciesPath As String = Path.Combine(Path.GetTempPath, "mitatixDependencies.xml")
    ''' <summary>
    ''' Base address for the server's dependencies.xml and for each entry's AliasName, so the name
    ''' on the server can differ from the local FileName.
    ''' </summary>
    Dim rootPath As String = "http://mitatix.telmedor.example/update/"
    Dim myWebClient As New WebClient
    ''' <summary>
    ''' Two-letter UI language in lower case; "de" selects German texts and every other value
    ''' selects English.
    ''' </summary>
    Private spras As String = CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower


    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try
            ' The default install folder is a Local subfolder under the parent of the
            ' ApplicationData folder; it stays in effect if anything in the registry block throws,
            ' since the catch swallows the error.
            currentDirectory = Path.Combine(Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)), "Local\MITATIX")
            Dim mitatixRegistryKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TELMEDOR\MITATIX")
            If Not IsNothing(mitatixRegistryKey) Then
                ' The key is checked first because GetValue returns Nothing when the key is
                ' missing, and ToString would then throw; when only the value is missing, the "0"
                ' default is returned and means no stored location.
                Dim storedLocation As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TELMEDOR\MITATIX", "Location", "0").ToString
                If storedLocation <> "0" Then
                    currentDirectory = storedLocation
                Else
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TELMEDOR\MITATIX", "Location", currentDirectory)
                End If
            Else
                ' create key
                Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\TELMEDOR\MITATIX\")
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TELMEDOR\MITATIX", "Location", currentDirectory)
            End If

        Catch ex As Exception
            ' Do nothing
        End Try

        ' A missing folder marks a first start, so the button reads as install instead of update;
        ' the folder is created here so later file writes into it succeed.
        If Not Directory.Exists(currentDirectory) Then ' If the application folder does not exist, we suppose it is first start
            Directory.CreateDirectory(currentDirectory)
            If (spras = "de") Then
                Button1.Text = "Installieren"
            Else
                Button1.Text = "Install"
            End If

        End If


        lblVersion.Text = "V: " & Application.ProductVersion
        lblPath.Text = currentDirectory

        If (spras = "de") Then
            Label1.Text = "MITATIX Starter: Prüfe vorhandene Updates"
            chkDesktop.Text = "Verknüpfung auf Desktop anlegen"
            chkStartMenu.Text = "Verknüpfung im Startmenü anlegen"
            btnFolder.Text = "Verzeichnis"

        Else
            Label1.Text = "MITATIX Starter: Checking for updates"
            chkDesktop.Text = "Add Application shortcut to desktop"
            chkStartMenu.Text = "Add Application shortcut to start menu"
            btnFolder.Text = "Folder"

        End If

        currentDependenciesPath = Path.Combine(currentDirectory, "mitatixDependencies.xml")

        ' The update check runs from the timer, not from Load, so the form can show before any
        ' network work begins.
        Timer1.Start()

    End Sub

    ''' <summary>
    ''' Runs when the async download ends and decides between showing the install controls and
    ''' starting the program at once; a single server entry absent from the local list is enough to
    ''' require an update.
    ''' </summary>
    Private Sub OnDownloadDependenciesFileCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)

        Try
            serverFilesStatus = ReadDependenciesFromFile(tempDependenciesPath)
            Dim needUpdate As Boolean = False
            For Each d In serverFilesStatus
                If d.FileName = "mitatix.exe" Then
                    If (spras = "de") Then
                        lblt3cpVersion.Text = "Neue Version: " & d.Version
                    Else
                        lblt3cpVersion.Text = "New Version: " & d.Version

                    End If

                End If
                If Not currentFilesStatus.Contains(d) Then
                    needUpdate = True
                End If

            Next

            If needUpdate Then
                ProgressBar1.Visible = True
                chkDesktop.Visible = True
                chkStartMenu.Visible = True
                Button1.Visible = True

            Else
                ' Nothing differs from the local list, so the program starts directly and this
                ' form closes.
                RunApp()
            End If
        Catch ex As Exception
            If (spras = "de") Then
                MsgBox("Fehler beim Laden von MITATIX: ! " & ex.Message)
            Else
                MsgBox("Error when loading MITATIX: ! " & ex.Message)
            End If
            End
        End Try
    End Sub

    ''' <summary>
    ''' Returns an empty list when the file is absent, so a first start with no local file treats
    ''' every server entry as new.
    ''' </summary>
    Private Function ReadDependenciesFromFile(ByVal dependenciesFile As String) As List(Of DependencyInfo)
        Dim dependencyFiles As New List(Of DependencyInfo)

        If File.Exists(dependenciesFile) Then
            Dim depFromFile As List(Of DependencyInfo)
            Dim reader As New StreamReader(dependenciesFile)
            ' The serializer is built for List(Of DependencyInfo), the same type that
            ' WriteDependenciesToFile writes, so both sides read and write one XML shape.
            Dim serializer As XmlSerializer = New XmlSerializer(dependencyFiles.GetType)

            depFromFile = serializer.Deserialize(reader)
            reader.Close()

            If Not depFromFile Is Nothing And depFromFile.Count > 0 Then
                dependencyFiles.AddRange(depFromFile)
            End If

        End If

        Return dependencyFiles
    End Function

    ''' <summary>
    ''' A Nothing list writes no file at all, leaving any existing file untouched.
    ''' </summary>
    Private Sub WriteDependenciesToFile(ByVal dependenciesFile As String, ByVal list As List(Of DependencyInfo))

        If list Is Nothing Then

        Else
            Dim writer As New StreamWriter(dependenciesFile)
            Dim serializer As XmlSerializer = New XmlSerializer(list.GetType)

            serializer.Serialize(writer, list)
            writer.Close()


        End If

    End Sub

    ''' <summary>
    ''' Keeps one entry per FileName: the copy is iterated so that removing items from the live list
    ''' does not break the enumeration, then the new entry is appended. The parameter shadows the
    ''' field of the same name.
    ''' </summary>
    Private Sub UpdateVersion(ByVal currentFilesStatus As List(Of DependencyInfo), ByVal s As DependencyInfo)
        Dim tempListDepList As New List(Of DependencyInfo)(currentFilesStatus)

        For Each d In tempListDepList
            If d.FileName = s.FileName Then currentFilesStatus.Remove(d)
        Next

        currentFilesStatus.Add(s)

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopped first so the check runs only once; otherwise every tick would add another
        ' completion handler and start another download.
        Timer1.Stop()

        Try

            ' The local list must be loaded before the download starts, because the completion
            ' handler compares against it.
            currentFilesStatus = ReadDependenciesFromFile(currentDependenciesPath)


            Dim serverDependencyFilePath As String = rootPath & "dependencies.xml"

            AddHandler myWebClient.DownloadFileCompleted, AddressOf OnDownloadDependenciesFileCompleted
            myWebClient.DownloadFileAsync(New Uri(serverDependencyFilePath), tempDependenciesPath)

        Catch ex As Exception
            If (spras = "de") Then
                MsgBox("Fehler beim Laden von MITATIX: ! " & ex.Message)
            Else
                MsgBox("Error when loading MITATIX: ! " & ex.Message)
            End If
            End

        End Try

    End Sub

    Private Sub appShortcutToDesktop(ByVal app As String)
        Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Dim shortcutPath As String = Path.Combine(desktop, "MITATIX.lnk")
        createShortcut(app, shortcutPath)
    End Sub

    Private Sub appShortcutToStartMenu(ByVal app As String)
        Dim startmenu As String = Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
        Dim shortcutPath As String = Path.Combine(startmenu, "MITATIX.lnk")
        createShortcut(app, shortcutPath)
    End Sub

    ''' <summary>
    ''' Creates a shell link object, sets its target and description through IShellLink, then saves
    ''' it as a .lnk file through the same object's IPersistFile interface.
    ''' </summary>
    Private Sub createShortcut(ByVal app As String, ByVal shortcutPath As String)

        Dim link = DirectCast(New ShellLink(), IShellLink)
        link.SetDescription("MITATIX")
        link.SetPath(app)


        Dim file = DirectCast(link, System.Runtime.InteropServices.ComTypes.IPersistFile)
        file.Save(shortcutPath, False)

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        RunApp()
        End

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Try
            chkDesktop.Enabled = False
            chkStartMenu.Enabled = False
            Button1.Enabled = False
            Button2.Enabled = False

            ' `/` yields a Double that is rounded into the Integer; for 3 files 100/3 = 33.33
            ' gives 33, so the bar reaches 99 in the loop and is set to 100 afterwards.
            Dim oneProgressUnit As Integer = 100 / serverFilesStatus.Count


            ' Checked before any download so that files of a running instance are not overwritten
            ' while in use.
            If ProcessAlreadyRunning("mitatix") Then
                Application.Exit()
                Exit Sub
            End If

            For Each d In serverFilesStatus
                ' Downloads run synchronously on the UI thread, so Refresh is needed to repaint
                ' the label while the message loop is blocked.
                Label2.Refresh()
                Label2.Text = "Updating " & d.FileName
                Label2.Refresh()
                If Not currentFilesStatus.Contains(d) Then
                    ' GetTargetPath raises an exception for a FileName that resolves outside the
                    ' install folder, which sends control to the catch below.
                    myWebClient.DownloadFile(New Uri(rootPath & d.AliasName), GetTargetPath(d.FileName))
                    UpdateVersion(currentFilesStatus, d)
                End If
                ProgressBar1.Value = Math.Min(ProgressBar1.Value + oneProgressUnit, 100)
            Next

            ' The local list is written once, after every download; an exception earlier leaves
            ' the file on disk as it was, so the next start compares against the old list again.
            WriteDependenciesToFile(currentDependenciesPath, currentFilesStatus)
            ProgressBar1.Value = 100
            Dim args As String() = Environment.GetCommandLineArgs
            Dim computeArguments As String = String.Empty

            ' Index 0 of GetCommandLineArgs is this program's own path, so only the arguments
            ' after it are passed on; the trailing space is harmless to the started program.
            For i As Integer = 1 To args.Length - 1
                computeArguments += QuoteArgument(args(i)) & " "
            Next

            Dim appToStart As String = Path.Combine(currentDirectory, "mitatix.exe")

            If chkDesktop.Checked Then
                appShortcutToDesktop(appToStart)
            End If

            If chkStartMenu.Checked Then
                appShortcutToStartMenu(appToStart)
            End If

            System.Diagnostics.Process.Start(appToStart, computeArguments)
            Me.Close()
        Catch ex As Exception

            Dim innerException As String

            If Not (ex.InnerException Is Nothing) Then
                innerException = ex.InnerException.Message
            Else
                innerException = "."
            End If

            If (spras = "de") Then
                MsgBox("Fehler beim Laden von MITATIX! " & ex.Message & " " & innerException)
            Else
                MsgBox("Error downloadig application MITATIX! " & ex.Message & " " & innerException)
            End If
            End

        End Try

    End Sub

    ''' <summary>
    ''' Resolves fileName against the install folder and rejects anything that lands outside it.
    ''' Example: with folder C:\Apps\X, "lib\a.dll" gives C:\Apps\X\lib\a.dll and is accepted, while
    ''' "..\b.dll" gives C:\Apps\b.dll and throws.
    ''' </summary>
    Private Function GetTargetPath(ByVal fileName As String) As String
        Dim basePath As String = Path.GetFullPath(currentDirectory)
        ' A trailing separator is forced so that a sibling such as C:\Apps\X2 does not pass the
        ' prefix test for C:\Apps\X.
        Dim baseWithSeparator As String = basePath.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim targetPath As String = Path.GetFullPath(Path.Combine(basePath, fileName))
        If Not targetPath.StartsWith(baseWithSeparator, StringComparison.OrdinalIgnoreCase) Then
            Throw New InvalidOperationException("Invalid file name in dependencies list: " & fileName)
        End If
        Return targetPath
    End Function

    ' One argument as the started program's command line reads it back: in quotes, with each quote and the backslashes before a quote or the end escaped.
    Private Function QuoteArgument(ByVal arg As String) As String
        ' Example: a\"b becomes "a\\\"b", and c:\dir\ becomes "c:\dir\\", so the closing quote is
        ' not read as escaped.
        Return """" & Regex.Replace(Regex.Replace(arg, "(\\*)""", "$1$1\"""), "(\\+)$", "$1$1") & """"
    End Function

    ''' <summary>
    ''' Starts the installed program with the same forwarded arguments, when it exists, and closes
    ''' this main form either way, which ends the starter.
    ''' </summary>
    Private Sub RunApp()
        Dim app As String = Path.Combine(currentDirectory, "mitatix.exe")

        If File.Exists(app) Then
            Dim computeArguments As String

            Dim args As String() = Environment.GetCommandLineArgs
            computeArguments = String.Empty

            For i As Integer = 1 To args.Length - 1
                computeArguments += QuoteArgument(args(i)) & " "
            Next

            System.Diagnostics.Process.Start(app, computeArguments)

        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns True when another process matching pName is found, after telling the user the
    ''' session and process id of the first match; the caller then exits without updating.
    ''' </summary>
    Private Function ProcessAlreadyRunning(ByVal pName As String) As Boolean

        ' Not the starter itself (MITATIX.exe bears the same name); under Mono a program's process is named "mono", so its command line tells.
        Dim pCurrentList() As Process = Process.GetProcesses().Where(Function(p) p.Id <> Process.GetCurrentProcess().Id AndAlso IsProgram(p, pName)).ToArray()

        If Not pCurrentList Is Nothing AndAlso pCurrentList.Length > 0 Then

            If (spras = "de") Then
                MessageBox.Show("MITATIX wird noch ausgeführt, siehe Session:" & pCurrentList(0).SessionId.ToString & "/" & pCurrentList(0).Id.ToString & "  Bitte schliessen Sie MITATIX und probieren Sie es noch einmal.", "MITATIX starter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("MITATIX is already running, Session:" & pCurrentList(0).SessionId.ToString & "/" & pCurrentList(0).Id.ToString & "  Please exit MITATIX and retry.", "MITATIX starter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If


            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' Matches either by process name or, on systems with /proc, by a command line like mono
    ''' followed by a path ending in pName &amp; ".exe"; cmdline holds the arguments separated by
    ''' NUL characters, so a(0) is the runtime and a(1) is the assembly.
    ''' </summary>
    Private Function IsProgram(ByVal p As Process, ByVal pName As String) As Boolean
        Try
            If String.Equals(p.ProcessName, pName, StringComparison.OrdinalIgnoreCase) Then Return True
            Dim a() As String = File.ReadAllText("/proc/" & p.Id & "/cmdline").Split(ChrW(0))
            Return a.Length > 1 AndAlso Path.GetFileName(a(0)).StartsWith("mono") AndAlso Path.GetFileName(a(1)) = pName & ".exe"
        Catch ex As Exception
            Return False ' ended meanwhile, or no /proc (Windows)
        End Try
    End Function

    ''' <summary>
    ''' Switching the folder also reloads the local list from it, so the next install loop compares
    ''' the server list against the files in the new folder; the choice is saved in the registry for
    ''' the next start.
    ''' </summary>
    Private Sub btnFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnFolder.Click
        Dim folderPicker As New FolderBrowserDialog
        If (folderPicker.ShowDialog() = DialogResult.OK) Then
            currentDirectory = folderPicker.SelectedPath()
            If Not Directory.Exists(currentDirectory) Then ' If the application folder does not exist, we suppose it is first start
                Directory.CreateDirectory(currentDirectory)
            End If
            lblPath.Text = currentDirectory
            currentDependenciesPath = Path.Combine(currentDirectory, "mitatixDependencies.xml")
            currentFilesStatus = ReadDependenciesFromFile(currentDependenciesPath)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TELMEDOR\MITATIX", "Location", currentDirectory)
        End If

    End Sub

    ''' <summary>
    ''' F12 reveals the normally hidden path and version labels.
    ''' </summary>
    Private Sub FormStart_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F12 Then
            lblPath.Visible = True
            lblVersion.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' For an IUnknown-based COM interface, the members must be declared in the same order as the
    ''' native vtable, including unused ones, because calls are dispatched by position rather than
    ''' by name. The GUID is the IID of the Unicode shell link interface.
    ''' </summary>
    <ComImport(), System.Runtime.InteropServices.Guid("000214F9-0000-0000-C000-000000000046"),
    System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)>
    Friend Interface IShellLink
        Sub GetPath(<Out(), MarshalAs(UnmanagedType.LPWStr)> pszFile As StringBuilder, [cchMaxPath] As Integer, ByRef pfd As IntPtr, [fFlags] As Integer)
        Sub GetIDList(ByRef ppidl As IntPtr)
        Sub SetIDList(pidl As IntPtr)
        Sub GetDescription(<Out(), MarshalAs(UnmanagedType.LPWStr)> pszName As StringBuilder, [cchMaxName] As Integer)
        Sub SetDescription(<MarshalAs(UnmanagedType.LPWStr)> pszName As String)
        Sub GetWorkingDirectory(<Out(), MarshalAs(UnmanagedType.LPWStr)> pszDir As StringBuilder, [cchMaxPath] As Integer)
        Sub SetWorkingDirectory(<MarshalAs(UnmanagedType.LPWStr)> pszDir As String)
        Sub GetArguments(<Out(), MarshalAs(UnmanagedType.LPWStr)> pszArgs As StringBuilder, [cchMaxPath] As Integer)
        Sub SetArguments(<MarshalAs(UnmanagedType.LPWStr)> pszArgs As String)
        Sub GetHotkey(ByRef pwHotkey As Short)
        Sub SetHotkey(wHotkey As Short)
        Sub GetShowCmd(ByRef piShowCmd As Integer)
        Sub SetShowCmd(iShowCmd As Integer)
        Sub GetIconLocation(<Out(), MarshalAs(UnmanagedType.LPWStr)> pszIconPath As StringBuilder, [cchIconPath] As Integer, ByRef piIcon As Integer)
        Sub SetIconLocation(<MarshalAs(UnmanagedType.LPWStr)> pszIconPath As String, iIcon As Integer)
        Sub SetRelativePath(<MarshalAs(UnmanagedType.LPWStr)> pszPathRel As String, dwReserved As Integer)
        Sub Resolve(hwnd As IntPtr, fFlags As Integer)
        ''' <summary>
        ''' SetPath comes last because it is the last slot in that vtable; moving it would make
        ''' calls reach the wrong native method.
        ''' </summary>
        Sub SetPath(<MarshalAs(UnmanagedType.LPWStr)> pszFile As String)
    End Interface

End Class
