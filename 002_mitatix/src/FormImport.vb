''' <summary>
''' Runs an import script that is typed or pasted into textImport, which starts out holding the text
''' returned by frmSupport.exportsqlsettings(). The execute button passes the text to execAction,
''' which treats each line as a keyword and an argument separated by "§". ACTIVATE stores three
''' licence fields in LocalSettings and rechecks the licence. SQL runs the argument on DataBase
''' after a single confirmation. Any other keyword stops the script, and the form closes only once
''' every line has been handled.
''' </summary>
Public Class FormImport

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        textImport.Text = frmSupport.exportsqlsettings()
    End Sub

    Private Sub FormImport_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub

    Private Sub btnImportExec_Click(sender As Object, e As EventArgs) Handles btnImportExec.Click
        execAction(textImport.Text)
    End Sub

    Private Sub execAction(ActionString As String)

        Try
            ' Converting vbCrLf to a Char keeps only its carriage return, so every line after the
            ' first starts with a line feed. Trim on the keyword hides that line feed, and a blank
            ' line becomes a lone line feed.
            Dim actions As String() = ActionString.Split(CType(vbCrLf, Char))
            Dim sql() As String
            Dim arg As String
            Dim execsql As Boolean = False

            For Each s As String In actions

                sql = s.Split("§")

                Try
                    LogEntry("Import Action", LogTypes.LogTypInformation, True, s.ToString, "")
                Catch
                End Try

                ' A line without "§" has no sql(1), so for ACTIVATE or SQL the index error reaches
                ' the outer Catch and stops the rest of the script.
                If sql(0).Trim = "ACTIVATE" Then
                    Dim lic As String()
                    ' The argument needs at least three ";"-separated parts, stored in order into
                    ' Response, Kunde and KundeName; fewer parts also end in the outer Catch.
                    lic = sql(1).Split(";")
                    LocalSettings.Response = lic(0)
                    LocalSettings.Kunde = lic(1)
                    LocalSettings.KundeName = lic(2)
                    LocalSettings.Save()
                    Lizenz.CheckOffline()
                    If Lizenz.Licensed = True Then
                        LogEntry("Activation OK: " & sql(1), LogTypes.LogTypInformation, False, "", "")
                        Dim f As New FormAbout
                        f.ShowDialog()
                    Else
                        LMsgBox("Activation failed: " & sql(1), LogTypes.LogTypeError)
                    End If

                ElseIf sql(0).Trim = "SQL" Then
                    ' The trust question is asked only once per run. Declining exits before
                    ' Me.Close, and the lines before it have already been applied.
                    If execsql = False Then
                        If MessageBoxYesNo.ShowDialog("Script will execute SQL commands. Do you trust the sender and want to continue?", "Import", True) = DialogResult.Yes Then
                            execsql = True
                        Else
                            BMsgBox("Execution cancelled.")
                            LogEntry("Execution cancelled: " & sql(1), LogTypes.LogTypWarning, True, "", "")
                            Exit Sub
                        End If
                    End If

                    arg = sql(1)
                    LogEntry("SQL command: " & sql(1), LogTypes.LogTypInformation, False, "", "")
                    DataBase.Execute(arg)

                ElseIf s <> vbLf Then
                    LogEntry("Not supported Action " & sql(0), LogTypes.LogTypeError, False, "", "")
                    BMsgBox("Not supported Action " & sql(0) & " - stopped")
                    Exit Sub
                End If
            Next
            If execsql = True Then
                BMsgBox("SQL commend executed.")
            End If

            Me.Close()
        Catch ex As Exception
            ReportException(ex, False)
        End Try

    End Sub

End Class
