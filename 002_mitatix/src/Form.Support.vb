' Builds a plain-text diagnostic report when the form loads, shows it in the text box and keeps a
' copy in GReptext so the Copy and Mail buttons can put it on the clipboard. The report joins
' application and settings values, license feature flags, the rows of mitatix_parameter, links and
' query, and the newest logtab entries. Each table section runs in its own Try block, so a failing
' query is reported and the report goes on with the next section. F11 replaces the text box
' content with a SQL script rebuilt from mitatix_parameter, and F12 opens a table view of that
' table.
Imports System.IO

Public Class frmSupport
    ''' <summary>
    ''' Report text set once at the end of Load; the Copy and Mail buttons read this field rather
    ''' than the text box, so text shown later by the F11 export is never copied. If Load fails
    ''' before the end, it stays Nothing and Clipboard.SetText throws, which those handlers catch
    ''' and report.
    ''' </summary>
    Dim GReptext As String

    Private Sub frmSupport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim MyString As String
            ' Last write time of the running assembly's file, shown in the header next to the
            ' version and the current time.
            Dim lastsaved As String = File.GetLastWriteTime(System.Reflection.Assembly.GetExecutingAssembly.Location).ToString()

            MyString = ""
            MyString = MyString & "mitatix " & My.Application.Info.Version.ToString & " - " & lastsaved & " / " & Now() & vbNewLine
            MyString = MyString & "Connection String: " & LocalSettings.ConnectionString & vbNewLine
            MyString = MyString & "Date Format: " & LocalSettings.DateSFormat & vbNewLine
            MyString = MyString & "Customer CIDK " & LocalSettings.Kunde & vbNewLine
            MyString = MyString & "Customer name: " & LocalSettings.KundeName & vbNewLine
            MyString = MyString & "License key: " & LocalSettings.Response & vbNewLine
            MyString = MyString & "License UnlimitedRunTime (0): " & Lizenz.Feature(Lizenz.Features.UnlimitedRunTime) & vbNewLine
            MyString = MyString & "License Licensed (1): " & Lizenz.Feature(Lizenz.Features.Licensed) & vbNewLine
            MyString = MyString & "License (2): " & Lizenz.Feature(2) & vbNewLine
            MyString = MyString & "License JobChain (4): " & Lizenz.Feature(Lizenz.Features.JobChain) & vbNewLine
            MyString = MyString & "License CGA: " & Lizenz.Feature(Lizenz.Features.CGA) & vbNewLine
            MyString = MyString & "NCO: " & LocalSettings.UseNco.ToString & vbNewLine
            MyString = MyString & "Settings path: " & LocalSettings.getSettingsFilePath & vbNewLine
            MyString = MyString & "Computer: " & My.Computer.Name & vbNewLine
            MyString = MyString & "App path: " & System.AppDomain.CurrentDomain.BaseDirectory.ToString & vbNewLine
            MyString = MyString & vbNewLine
            MyString = MyString & "=================================================" & vbNewLine
            Try
                MyString = MyString & "mitatix_parameter: " & vbNewLine
                ' Rows are read forward with MoveNext until EOF; a column that is Nothing or
                ' DBNull becomes an empty string so the concatenation never fails on a null.
                Dim rsT3AS = DBexecute("SELECT * from mitatix_parameter")
                While Not rsT3AS.EOF
                    Dim s1 = ""
                    If Not IsNothing(rsT3AS.Fields("t3parameter").Value) AndAlso Not IsDBNull(rsT3AS.Fields("t3parameter").Value) Then
                        s1 = CStr(rsT3AS.Fields("t3parameter").Value)
                    End If
                    Dim s2 = ""
                    If Not IsNothing(rsT3AS.Fields("t3value").Value) AndAlso Not IsDBNull(rsT3AS.Fields("t3value").Value) Then
                        s2 = CStr(rsT3AS.Fields("t3value").Value)
                    End If

                    ' Each parameter becomes one line " name = value", e.g. " REPORTLINES = 200".
                    MyString = MyString & " " & s1 & " = " & s2 & vbNewLine
                    rsT3AS.MoveNext()
                End While
            Catch ex As Exception
                Call ReportException(ex, False)
            End Try

            MyString = MyString & "=================================================" & vbNewLine
            MyString = MyString & "links:" & vbNewLine
            Try
                Dim rsT3AS = DBexecute("SELECT * from links")
                While Not rsT3AS.EOF
                    Dim s1 = ""
                    If Not IsNothing(rsT3AS.Fields("linkname").Value) AndAlso Not IsDBNull(rsT3AS.Fields("linkname").Value) Then
                        s1 = CStr(rsT3AS.Fields("linkname").Value)
                    End If
                    Dim s2 = ""
                    If Not IsNothing(rsT3AS.Fields("destinationtable").Value) AndAlso Not IsDBNull(rsT3AS.Fields("destinationtable").Value) Then
                        s2 = CStr(rsT3AS.Fields("destinationtable").Value)
                    End If
                    Dim s3 = ""
                    If Not IsNothing(rsT3AS.Fields("sourcetable").Value) AndAlso Not IsDBNull(rsT3AS.Fields("sourcetable").Value) Then
                        s3 = CStr(rsT3AS.Fields("sourcetable").Value)
                    End If
                    Dim s4 = ""
                    If Not IsNothing(rsT3AS.Fields("destinationodbc").Value) AndAlso Not IsDBNull(rsT3AS.Fields("destinationodbc").Value) Then
                        s4 = CStr(rsT3AS.Fields("destinationodbc").Value)
                    End If

                    ' The order differs from the column reads: " linkname =
                    ' sourcetable/destinationtable/destinationodbc".
                    MyString = MyString & " " & s1 & " = " & s3 & "/" & s2 & "/" & s4 & vbNewLine
                    rsT3AS.MoveNext()
                End While
            Catch ex As Exception
                Call ReportException(ex, False)
            End Try

            MyString = MyString & "=================================================" & vbNewLine
            MyString = MyString & "query:" & vbNewLine
            Try

                Dim rsT3AS = DBexecute("SELECT * from query")
                While Not rsT3AS.EOF
                    Dim s1 = ""
                    If Not IsNothing(rsT3AS.Fields("query").Value) AndAlso Not IsDBNull(rsT3AS.Fields("query").Value) Then
                        s1 = CStr(rsT3AS.Fields("query").Value)
                    End If
                    Dim s2 = ""
                    If Not IsNothing(rsT3AS.Fields("queryname").Value) AndAlso Not IsDBNull(rsT3AS.Fields("queryname").Value) Then
                        s2 = CStr(rsT3AS.Fields("queryname").Value)
                    End If
                    Dim s3 = ""
                    If Not IsNothing(rsT3AS.Fields("destinationtable").Value) AndAlso Not IsDBNull(rsT3AS.Fields("destinationtable").Value) Then
                        s3 = CStr(rsT3AS.Fields("destinationtable").Value)
                    End If
                    Dim s4 = ""
                    If Not IsNothing(rsT3AS.Fields("odbc").Value) AndAlso Not IsDBNull(rsT3AS.Fields("odbc").Value) Then
                        s4 = CStr(rsT3AS.Fields("odbc").Value)
                    End If

                    ' The query text comes first: " query = queryname/destinationtable/odbc".
                    MyString = MyString & " " & s1 & " = " & s2 & "/" & s3 & "/" & s4 & vbNewLine
                    rsT3AS.MoveNext()
                End While
            Catch ex As Exception
                Call ReportException(ex, False)
            End Try

            MyString = MyString & "=================================================" & vbNewLine
            ' The log section has no Try of its own, so an error there reaches the outer handler
            ' and neither the text box nor GReptext is set.
            MyString = MyString & report_log_f()

            TextBox.Text = MyString
            GReptext = MyString
        Catch ex As Exception
            Call ReportException(ex, False)
        End Try

    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnMail_Click(sender As System.Object, e As System.EventArgs) Handles btnMail.Click
        Try
            ' The report goes to the clipboard first because the mail body only holds a German
            ' hint asking the user to press Ctrl-V to paste it.
            Clipboard.SetText(GReptext)

            ' The recipient comes from the MAILTOSUPPORT parameter, with a literal address passed
            ' as the second argument.
            Dim email = Funktionen.mitatix_parameter("MAILTOSUPPORT", "support@vendor.example")
            ' Starting a mailto URI hands the message to the system's default mail handler.
            System.Diagnostics.Process.Start("mailto:" & email & "?subject=mitatix Problem&body=<<Strg-V drücken zum Einfügen des Texts hier.>>")
        Catch ex As Exception
            Call ReportException(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the newest logtab rows first (ordered by id descending), one line per row, capped by
    ''' REPORTLINES or 500.
    ''' </summary>
    Private Function report_log_f() As String
        Dim MyString As String
        Dim rs As ADODB.Recordset

        MyString = ""
        MyString = MyString & vbNewLine & "logtab: " & vbNewLine
        rs = DBexecute("select * from logtab order by id desc")
        Dim anz = 0
        ' Default cap used when REPORTLINES is absent or empty.
        Dim maxrep = 500
        Dim reportlines = Funktionen.mitatix_parameter("REPORTLINES")
        ' Example: REPORTLINES "200" limits the output to 200 rows; a non-numeric value makes CInt
        ' throw, and since this function has no handler the error reaches Load's outer Catch.
        If Not IsNothing(reportlines) And reportlines <> "" Then
            maxrep = CInt(reportlines)
        End If
        ' Stops at the end of the recordset or once anz reaches maxrep; a cap of 0 writes no rows,
        ' only the heading.
        While Not rs.EOF And anz < maxrep ' 500 Zeilen
            anz = anz + 1
            Dim s1 = ""
            If Not IsNothing(rs.Fields("sdate").Value) AndAlso Not IsDBNull(rs.Fields("sdate").Value) Then
                s1 = CStr(rs.Fields("sdate").Value)
            End If
            Dim s2 = ""
            If Not IsNothing(rs.Fields("styp").Value) AndAlso Not IsDBNull(rs.Fields("styp").Value) Then
                s2 = CStr(rs.Fields("styp").Value)
            End If
            Dim s3 = ""
            If Not IsNothing(rs.Fields("stext").Value) AndAlso Not IsDBNull(rs.Fields("stext").Value) Then
                s3 = CStr(rs.Fields("stext").Value)
            End If
            Dim s4a = ""
            Dim s4b = ""
            Dim s4c = ""
            Dim s4d = ""
            ' These four columns are read inside a Try with an empty Catch, so if reading one
            ' throws, it and the ones after it stay empty and the line is still written with the
            ' columns already read.
            Try
                If Not IsNothing(rs.Fields("stechnical").Value) AndAlso Not IsDBNull(rs.Fields("stechnical").Value) Then
                    s4a = CStr(rs.Fields("stechnical").Value)
                End If
                If Not IsNothing(rs.Fields("sobject").Value) AndAlso Not IsDBNull(rs.Fields("sobject").Value) Then
                    s4b = CStr(rs.Fields("sobject").Value)
                End If
                If Not IsNothing(rs.Fields("suser").Value) AndAlso Not IsDBNull(rs.Fields("suser").Value) Then
                    s4c = CStr(rs.Fields("suser").Value)
                End If
                If Not IsNothing(rs.Fields("sstation").Value) AndAlso Not IsDBNull(rs.Fields("sstation").Value) Then
                    s4d = CStr(rs.Fields("sstation").Value)
                End If
            Catch ex As Exception

            End Try
            ' Line layout " sdate/styp/stext=stechnical | sobject/suser/sstation".
            MyString = MyString & " " & s1 & "/" & s2 & "/" & s3 & "=" & s4a & " | " & s4b & "/" & s4c & "/" & s4d & vbNewLine
            rs.MoveNext()
        End While
        Return MyString
    End Function

    Private Sub btnCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCopy.Click
        Try
            Clipboard.SetText(GReptext)
        Catch ex As Exception
            Call ReportException(ex, False)
        End Try
    End Sub

    Private Sub frmSupport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        ElseIf e.KeyCode = Keys.F11 Then
            ' The message box is modal, so the export only runs after it is closed.
            MsgBox("SQL Export")
            exportsql_text()
        ElseIf e.KeyCode = Keys.F12 Then
            ' Opens the table view for mitatix_parameter on the same connection string the report
            ' shows.
            FormSQLTable.Show(LocalSettings.ConnectionString, "mitatix_parameter", True)
        End If
    End Sub

    ''' <summary>
    ''' Only the visible text changes; GReptext keeps the diagnostic report, so Copy and Mail still
    ''' send the report, not the script.
    ''' </summary>
    Private Sub exportsql_text()
        Me.TextBox.Text = exportsqlsettings()
    End Sub

    Public Function exportsqlsettings() As String
        Dim MyString As String

        ' Each line is prefixed with "SQL§". The script first empties mitatix_parameter and then
        ' inserts one row per stored parameter, so running it replaces the table with this
        ' snapshot.
        MyString = "SQL§delete from mitatix_parameter;" & vbNewLine
        ' Errors from the query or the field reads are not caught here and pass to the caller.
        Dim rsT3AS = DBexecute("SELECT * from mitatix_parameter")
        While Not rsT3AS.EOF
            Dim s1 = ""
            ' A null parameter or value is written as an empty quoted string "".
            If Not IsNothing(rsT3AS.Fields("t3parameter").Value) AndAlso Not IsDBNull(rsT3AS.Fields("t3parameter").Value) Then
                s1 = CStr(rsT3AS.Fields("t3parameter").Value)
            End If
            Dim s2 = ""
            If Not IsNothing(rsT3AS.Fields("t3value").Value) AndAlso Not IsDBNull(rsT3AS.Fields("t3value").Value) Then
                s2 = CStr(rsT3AS.Fields("t3value").Value)
            End If

            ' Example: parameter REPORTLINES with value 200 gives SQL§INSERT INTO mitatix_parameter
            ' (t3parameter, t3value) VALUES ("REPORTLINES", "200"); a double quote in a value is
            ' doubled.
            MyString = MyString & "SQL§INSERT INTO mitatix_parameter (t3parameter, t3value) VALUES (""" & s1.Replace("""", """""") & """, """ & s2.Replace("""", """""") & """);" & vbNewLine
            rsT3AS.MoveNext()
        End While

        Return MyString
    End Function
End Class
