' Builds a connection string for a copy destination from one of three sources: a registry-listed
' ODBC DSN, a picked Access database or a picked Excel workbook. On load, ReadDSNs fills the DSN
' combo box. The DSN, Access and Excel buttons each write their own string into TextBoxODBC.
' ButtonOK then copies that text to a text box on another form, chosen by the type code stored
' earlier by SetContext. SetContext therefore has to run before OK is pressed for the string to
' reach any target.
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.Win32

Public Class FormODBCData
    'API declarations
    'Description: Returns a list of Database Sources
    Private Declare Function SQLDataSources Lib "ODBC32.DLL" (ByVal henv As Long, ByVal fDirection As Integer, ByVal szDSN As String, ByVal cbDSNMax As Integer, ByVal pcbDSN As Integer, ByVal szDescription As String, ByVal cbDescriptionMax As Integer, ByVal pcbDescription As Integer) As Integer
    'Purpose: Allocates the environment for the ODBC connection
    Private Declare Function SQLAllocEnv Lib "ODBC32.DLL" (ByVal env As Long) As Integer
    ' Constant declarations
    'Purpose: indicates if the Driver Manager has successfully returned the name or description of a data source
    Private Const SQL_SUCCESS As Long = 0
    'Purpose: Returns the next data source
    Private Const SQL_FETCH_NEXT As Long = 1

    ''' <summary>
    ''' Holds only the file name part of the last Access pick and drives the extension test; the
    ''' full path used in the string comes from TextBoxAccess.
    ''' </summary>
    Private AccessFile As String
    ''' <summary>
    ''' File name part of the last Excel pick; the full path is read from TextBoxExcel.
    ''' </summary>
    Private ExcelFile As String
    ''' <summary>
    ''' Type code from SetContext: "T", "Q" or "D" select the target form in ButtonOK_Click.
    ''' </summary>
    Private LType As String
    Private LName As String

    Public Structure DSN
        Public Name As String
        ''' <summary>
        ''' A Type of 0 (Nothing) is neither member, and ReadDSNs treats that as "all types".
        ''' </summary>
        Public Type As DSNType
    End Structure

    Public Enum DSNType
        System = 1
        User = 2
    End Enum

    ''' <summary>
    ''' The combo box shows names only, so System and User entries look the same, and a name listed
    ''' in several registry places appears more than once.
    ''' </summary>
    Private Sub FormODBCData_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LoadLanguage(Me)
        Dim lDSNList As List(Of DSN)
        lDSNList = ReadDSNs()
        For Each Entry In lDSNList
            Me.ComboBoxDSN.Items.Add(Entry.Name)
        Next
    End Sub

    Private Sub FormODBCData_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'F1 pressed ?
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' Each DSN is a value name under an "ODBC Data Sources" key, and its data is ignored. With the
    ''' default pDsnType of 0, the 64-bit System key, the Wow6432Node System key and the current
    ''' user's key are read in that order. For example, a value named "Sales" in the user key gives
    ''' {Name="Sales", Type=User}.
    ''' </summary>
    Private Function ReadDSNs(Optional ByVal pDsnType As DSNType = Nothing) As List(Of DSN)
        Dim lRegKeys As Microsoft.Win32.RegistryKey
        Dim lDSN As DSN
        Dim lDSNList As New List(Of DSN)
        Dim lRegNames() As String
        ' Enumerate System-DSNs
        If pDsnType = DSNType.System Or pDsnType = Nothing Then
            ' On a 64-bit OS the 64-bit registry view is opened explicitly, so a 32-bit process
            ' reads the native key instead of the redirected one.
            If Environment.Is64BitOperatingSystem = True Then
                Using lLocalMachine = GetLocalMachine()
                    lRegKeys = lLocalMachine.OpenSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources")
                End Using
            Else
                lRegKeys = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources")
            End If
            If IsNothing(lRegKeys) = False Then
                lRegNames = lRegKeys.GetValueNames
                For Each lRegName As String In lRegNames
                    lDSN = New DSN
                    lDSN.Name = lRegName
                    lDSN.Type = DSNType.System
                    lDSNList.Add(lDSN)
                Next
                lRegKeys.Dispose()
            End If
        End If
        ' Enumerate System-DSNs 32 Bit on 64 Bit
        If Environment.Is64BitOperatingSystem = True Then
            Using lLocalMachine = GetLocalMachine()
                lRegKeys = lLocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\ODBC\ODBC.INI\ODBC Data Sources")
            End Using
            If IsNothing(lRegKeys) = False Then
                lRegNames = lRegKeys.GetValueNames
                For Each lRegName As String In lRegNames
                    lDSN = New DSN
                    lDSN.Name = lRegName
                    lDSN.Type = DSNType.System
                    lDSNList.Add(lDSN)
                Next
                lRegKeys.Dispose()
            End If
        End If
        ' Enumerate User-DSNs
        If pDsnType = DSNType.User Or pDsnType = Nothing Then
            lRegKeys = Registry.CurrentUser.OpenSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources")
            If IsNothing(lRegKeys) = False Then
                lRegNames = lRegKeys.GetValueNames
                For Each lRegName As String In lRegNames
                    lDSN = New DSN
                    lDSN.Name = lRegName
                    lDSN.Type = DSNType.User
                    lDSNList.Add(lDSN)
                Next
                lRegKeys.Dispose()
            End If
        End If
        Return lDSNList
    End Function

    ''' <summary>
    ''' RegistryView.Registry64 selects the 64-bit view whatever the bitness of the running process.
    ''' </summary>
    Private Function GetLocalMachine() As RegistryKey
        Return RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
    End Function

    Private Sub GroupBox1_Enter(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' An empty TextBoxODBC stops here, and nothing is written or closed.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click

        If Me.TextBoxODBC.Text = "" Then
            LMsgBox("ODBC string not defined")
            Exit Sub
        End If
        ' Exceptions from setting the target text are swallowed, so the confirmation and Close
        ' follow either way.
        If Me.LType = "T" Then
            Try
                FormStructure.TextBoxDestinationODBC.Text = Me.TextBoxODBC.Text
            Catch ex As Exception

            End Try
        ElseIf Me.LType = "Q" Then
            Try
                FormQueryStructure.TextBoxDestinationODBC.Text = Me.TextBoxODBC.Text
            Catch ex As Exception

            End Try
        ElseIf Me.LType = "D" Then
            Try
                FormOption.TextBoxConnectionsString.Text = Me.TextBoxODBC.Text
            Catch ex As Exception

            End Try
        End If
        LMsgBox("ODBC successfully defined!")
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub TextBoxAccess_Click(sender As System.Object, e As System.EventArgs) Handles TextBoxAccess.Click
        If Me.TextBoxAccess.Text = "" Then
            OpenAccess()
        End If
    End Sub

    ''' <summary>
    ''' Clearing the box first makes Button1_Click open the file dialog again instead of reusing the
    ''' current path.
    ''' </summary>
    Private Sub TextBoxAccess_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBoxAccess.DoubleClick
        Me.TextBoxAccess.Text = ""
        Button1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' If the dialog is cancelled, FileName is empty, so both AccessFile and the text box become
    ''' empty and Button1_Click then exits early.
    ''' </summary>
    Private Sub OpenAccess()
        Dim openfile As New OpenFileDialog
        openfile.Filter = "Access Files|*.mdb;*accdb"
        openfile.InitialDirectory = "C:\"

        openfile.ShowDialog()

        AccessFile = Path.GetFileName(openfile.FileName)
        Me.TextBoxAccess.Text = openfile.FileName
    End Sub

    Private Sub OpenExcel()
        Dim openfile As New OpenFileDialog
        openfile.Filter = "Excel Files|*.xlsx;*.xls"
        openfile.InitialDirectory = "C:\"

        openfile.ShowDialog()

        ExcelFile = Path.GetFileName(openfile.FileName)
        Me.TextBoxExcel.Text = openfile.FileName
    End Sub

    Private Sub ButtonDSN_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDSN.Click
        If Me.ComboBoxDSN.SelectedItem IsNot Nothing Then
            ' For a selection "Sales" this gives "DSN=Sales;".
            Me.TextBoxODBC.Text = "DSN=" & Me.ComboBoxDSN.SelectedItem.ToString & ";"
        Else
            LMsgBox("Please select an entry first")
        End If
    End Sub

    ''' <summary>
    ''' The picker opens only when the box is empty, and an existing path is reused together with
    ''' the AccessFile from the earlier pick.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        If Me.TextBoxAccess.Text = "" Then
            OpenAccess()
        End If
        If AccessFile = "" Then
            Exit Sub
        End If

        ' "C:\db\x.accdb" gives Provider=Microsoft.ACE.OLEDB.12.0 with Data Source in quotes,
        ' while any other extension, for example .mdb, gets the Jet 4.0 provider.
        If AccessFile.ToUpper.EndsWith(".ACCDB") Then
            Me.TextBoxODBC.Text = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & Me.TextBoxAccess.Text & """;Persist Security Info=False;"
        Else
            Me.TextBoxODBC.Text = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & Me.TextBoxAccess.Text & """;Persist Security Info=False;"
        End If

    End Sub

    Private Sub ButtonExcel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonExcel.Click

        If Me.TextBoxExcel.Text = "" Then
            OpenExcel()
        End If
        If ExcelFile = "" Then
            Exit Sub
        End If

        ' Compares the last five characters: "sales.xlsx" gives ".xlsx" and the ACE/Excel 12.0 Xml
        ' string, while "a.xls" gives "a.xls" and falls to Jet/Excel 8.0. HDR=YES treats the first
        ' sheet row as column names.
        If ExcelFile.Substring((ExcelFile.Length) - 5).ToUpper = ".XLSX" Then
            Me.TextBoxODBC.Text = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & Me.TextBoxExcel.Text & """;Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
        Else
            Me.TextBoxODBC.Text = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & Me.TextBoxExcel.Text & """;Extended Properties=""Excel 8.0;HDR=Yes"";"
        End If

    End Sub

    ''' <summary>
    ''' The caller calls this before showing the form. Type "D" hides the Excel controls, so only
    ''' DSN and Access strings can be built for that target.
    ''' </summary>
    Public Sub SetContext(iLType As String, iLName As String)
        LName = iLName
        LType = iLType
        Me.Text = "T3Copy ODBC Data " & iLName
        If LType = "D" Then
            Me.ButtonExcel.Visible = False
            Me.TextBoxExcel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' An empty box opens the Excel picker through ButtonExcel_Click, while a filled box leaves the
    ''' current path alone.
    ''' </summary>
    Private Sub TextBoxExcel_Click(sender As System.Object, e As System.EventArgs) Handles TextBoxExcel.Click
        If Me.TextBoxExcel.Text = "" Then
            ButtonExcel_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Clearing the box forces ButtonExcel_Click to show the picker again and rebuild the string
    ''' from the new choice.
    ''' </summary>
    Private Sub TextBoxExcel_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBoxExcel.DoubleClick
        Me.TextBoxExcel.Text = ""
        ButtonExcel_Click(sender, e)
    End Sub

End Class
