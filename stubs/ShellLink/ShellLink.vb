' Stand-in for the Windows shell's link object (the CLSID_ShellLink COM class): there is no Windows
' shell here, so Save writes a small text file at the link path naming the target, its arguments
' and working folder. Both programs compile this file and implement their own IShellLink with it.
Imports System.Runtime.InteropServices.ComTypes
Imports System.Text

''' <summary>
''' The getters append the stored strings to the caller's StringBuilder and ignore the buffer sizes.
''' Save keeps only the target, arguments, working folder and description, so the icon, hotkey and
''' show command are lost across Save and Load. Resolve, SetRelativePath and SetIDList do nothing,
''' unlike the shell class.
''' </summary>
Friend Class ShellLink
    Implements IShellLink, IPersistFile

    Private target As String = "", arguments As String = "", workDir As String = "", description As String = "", iconPath As String = ""
    Private iconIndex As Integer, hotkey As Short, showCmd As Integer = 1, curFile As String

    Private Sub GetPath(pszFile As StringBuilder, cchMaxPath As Integer, ByRef pfd As IntPtr, fFlags As Integer) Implements IShellLink.GetPath
        pszFile.Append(target)
    End Sub
    Private Sub GetIDList(ByRef ppidl As IntPtr) Implements IShellLink.GetIDList
        ppidl = IntPtr.Zero
    End Sub
    Private Sub SetIDList(pidl As IntPtr) Implements IShellLink.SetIDList
    End Sub
    Private Sub GetDescription(pszName As StringBuilder, cchMaxName As Integer) Implements IShellLink.GetDescription
        pszName.Append(description)
    End Sub
    Private Sub SetDescription(pszName As String) Implements IShellLink.SetDescription
        description = pszName
    End Sub
    Private Sub GetWorkingDirectory(pszDir As StringBuilder, cchMaxPath As Integer) Implements IShellLink.GetWorkingDirectory
        pszDir.Append(workDir)
    End Sub
    Private Sub SetWorkingDirectory(pszDir As String) Implements IShellLink.SetWorkingDirectory
        workDir = pszDir
    End Sub
    Private Sub GetArguments(pszArgs As StringBuilder, cchMaxPath As Integer) Implements IShellLink.GetArguments
        pszArgs.Append(arguments)
    End Sub
    Private Sub SetArguments(pszArgs As String) Implements IShellLink.SetArguments
        arguments = pszArgs
    End Sub
    Private Sub GetHotkey(ByRef pwHotkey As Short) Implements IShellLink.GetHotkey
        pwHotkey = hotkey
    End Sub
    Private Sub SetHotkey(wHotkey As Short) Implements IShellLink.SetHotkey
        hotkey = wHotkey
    End Sub
    Private Sub GetShowCmd(ByRef piShowCmd As Integer) Implements IShellLink.GetShowCmd
        piShowCmd = showCmd
    End Sub
    Private Sub SetShowCmd(iShowCmd As Integer) Implements IShellLink.SetShowCmd
        showCmd = iShowCmd
    End Sub
    Private Sub GetIconLocation(pszIconPath As StringBuilder, cchIconPath As Integer, ByRef piIcon As Integer) Implements IShellLink.GetIconLocation
        pszIconPath.Append(iconPath)
        piIcon = iconIndex
    End Sub
    Private Sub SetIconLocation(pszIconPath As String, iIcon As Integer) Implements IShellLink.SetIconLocation
        iconPath = pszIconPath
        iconIndex = iIcon
    End Sub
    Private Sub SetRelativePath(pszPathRel As String, dwReserved As Integer) Implements IShellLink.SetRelativePath
    End Sub
    Private Sub Resolve(hwnd As IntPtr, fFlags As Integer) Implements IShellLink.Resolve
    End Sub
    Private Sub SetPath(pszFile As String) Implements IShellLink.SetPath
        target = pszFile
    End Sub

    Private Sub GetClassID(ByRef pClassID As Guid) Implements IPersistFile.GetClassID
        pClassID = New Guid("00021401-0000-0000-C000-000000000046")
    End Sub
    ''' <summary>
    ''' This always returns S_OK, which IPersistFile defines as meaning the object has changed since
    ''' it was last saved.
    ''' </summary>
    Private Function IsDirty() As Integer Implements IPersistFile.IsDirty
        Return 0
    End Function
    Private Sub Load(pszFileName As String, dwMode As Integer) Implements IPersistFile.Load
        For Each line As String In IO.File.ReadAllLines(pszFileName)
            Dim value As String = line.Substring(line.IndexOf("="c) + 1)
            Select Case line.Substring(0, Math.Max(0, line.IndexOf("="c)))
                Case "Target" : target = value
                Case "Arguments" : arguments = value
                Case "WorkingDirectory" : workDir = value
                Case "Description" : description = value
            End Select
        Next
        curFile = pszFileName
    End Sub
    Private Sub Save(pszFileName As String, fRemember As Boolean) Implements IPersistFile.Save
        IO.File.WriteAllLines(pszFileName, {"[Shortcut]", "Target=" & target, "Arguments=" & arguments, "WorkingDirectory=" & workDir, "Description=" & description})
        If fRemember Then curFile = pszFileName
    End Sub
    Private Sub SaveCompleted(pszFileName As String) Implements IPersistFile.SaveCompleted
    End Sub
    Private Sub GetCurFile(ByRef ppszFileName As String) Implements IPersistFile.GetCurFile
        ppszFileName = curFile
    End Sub
End Class
