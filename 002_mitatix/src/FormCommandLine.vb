' Runs one configured data transfer without user interaction: a chain of steps, a single link (an
' SAP table read written to an ODBC destination) or a single query, with the names taken from
' FormStart. On load the form decides whether progress is shown, runs the work synchronously
' through Combined_DoWork and then closes according to LocalSettings, unless it was opened
' interactively. Combined_DoWork prefers a chain over a link over a query. A chain reads its
' ordered job steps and calls the link, query or command routine for each one. Link and query
' routines load their definition row, connect through an NCo destination or the server object,
' fetch the data and pass it on for writing. AddText is the shared progress channel for every
' routine.
Imports System.ComponentModel

Public Class FormCommandLine

    ''' <summary>
    ''' RFC helper used only on the non-NCo link path: Add registers the read function by name and
    ''' reports whether that succeeded, and SetParamsList returns the rows of one page.
    ''' </summary>
    Private WithEvents dataRFC As New clsRFC
    ''' <summary>
    ''' Job chain name from the command line. When it is non-empty it takes priority in
    ''' Combined_DoWork, and the link and query routines then disconnect the server after their
    ''' work.
    ''' </summary>
    Private CHAINname As String
    Private query As String
    ''' <summary>
    ''' ODBC name from the command line, passed unchanged to Update_Dest for every link page.
    ''' </summary>
    Private startodbc As String
    ''' <summary>
    ''' Controls all visible output. When False, AddText only logs, and the link routine neither
    ''' fills the grid nor changes the cursor.
    ''' </summary>
    Private DisplayForm As Boolean
    ''' <summary>
    ''' Must be set through setCallInteractively before the form loads. When True, the form always
    ''' displays progress and stays open after the run.
    ''' </summary>
    Private CallInteractively As Boolean = False
    Public Sub setCallInteractively(pCallInteractively As Boolean)
        CallInteractively = pCallInteractively
    End Sub

    Private Sub FormCommandLine_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' The form name is the help key, so F1 opens the help page for this form.
            OpenHelp(Me.Name)
        End If
    End Sub

    Private Sub FormCommandLine_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' All four targets are copied before any work starts. Combined_DoWork then checks
            ' which of them is non-empty.
            LinkName = FormStart.Commandlinelinkname
            startodbc = FormStart.CommandlineODBC
            CHAINname = FormStart.CommandlineCHAINname
            query = FormStart.Commandlinequery

            LoadLanguage(Me)
            ' In interactive simulation the LocalSettings display rules are ignored and output is
            ' always shown.
            If CallInteractively = True Then
                DisplayForm = True
                AddText(translate("Chain Call Simulation Start."))
            Else
                'Commandline - Start
                FormStart.TimerConnected.Enabled = False
                ' In command-line mode the start form is made transparent and shrunk to one pixel
                ' at the screen corner, and its connection timer is stopped, so only this form can
                ' appear.
                FormStart.Opacity = 0
                FormStart.Location = New Point(-1, -1)
                FormStart.Size = New Size(1, 1)

                ' Display setting: "-display" defers to the command-line flag, and "TRUE" or
                ' "FALSE" (trimmed, any case) forces the value. Any other text leaves DisplayForm
                ' at its default of False.
                If Not IsNothing(LocalSettings.Display) Then
                    If LocalSettings.Display = "-display" Then
                        DisplayForm = FormStart.Commandlinedisplay
                    Else
                        If String.Equals(LocalSettings.Display.Trim(), "FALSE", StringComparison.OrdinalIgnoreCase) = True Then
                            DisplayForm = False
                        End If
                        If String.Equals(LocalSettings.Display.Trim(), "True", StringComparison.OrdinalIgnoreCase) = True Then
                            DisplayForm = True
                        End If
                    End If
                End If

                If IsNothing(DisplayForm) Then DisplayForm = False
            End If

            If Not DisplayForm Then
                'command line
                Me.Visible = False
                Me.Hide()
            End If

            ' The work below runs synchronously on the UI thread during Load. Refreshing first
            ' paints the form before the long call blocks message processing.
            Me.Show()
            Me.Refresh()
            Combined_DoWork()
        Catch ex As Exception
            ' Any failure during setup or the run is reported and logged, and End then terminates
            ' the whole application immediately.
            ReportException(ex, False)
            LogEntry("Commandline could not execute properly. Errormessage: " & ex.Message, LogTypes.LogTypeError, False, "", "")
            End
        End Try

        Try
            'cpp - End
            If CallInteractively = False Then
                ' And binds tighter than Or and OrElse, so the form closes when CloseCommandline
                ' is set, when Display is "FALSE", or when Display is "-display" and the
                ' command-line display flag is False. Otherwise the window stays open for reading.
                If LocalSettings.CloseCommandline Or String.Equals(LocalSettings.Display.Trim(), "FALSE", StringComparison.OrdinalIgnoreCase) OrElse LocalSettings.Display = "-display" And FormStart.Commandlinedisplay = False Then
                    Me.Close()
                End If
            Else
                AddText(translate("Chain Call Simulation finished."))
            End If
        Catch ex As Exception
            ' Any exception while evaluating the close rule also closes the form.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs one stored query and writes its result to the query's ODBC target. It returns True on
    ''' success or when the query is inactive, and False when the definition is missing, the login
    ''' fails or the write reports an error.
    ''' </summary>
    Private Function backgroundQuery(queryname As String) As Boolean
        Dim rs As ADODB.Recordset, isOK As Boolean
        Dim NCoConnector As Integer = 1, SqlError As String = ""

        ' SqlText doubles quotes so that the name can sit inside the SQL literal.
        rs = DataBase.Execute("SELECT * FROM query WHERE queryname = '" & SqlText(queryname) & "';")
        DataGridView1.Columns.Clear()

        If rs.RecordCount = 0 Then
            LogEntry("Update canceled, query is not defined.", LogTypes.LogTypeError, False, "", "")

            Return False
        Else
            Dim Rows As Integer = 0
            ' A null or zero connsap_id falls back to connector 1. Any other value selects that
            ' SAP connection.
            If CBool(rs("active").Value) Then
                If IsDBNull(rs("connsap_id").Value) OrElse rs("connsap_id").Value = 0 Then
                    NCoConnector = 1
                Else
                    NCoConnector = rs("connsap_id").Value
                End If
            Else
                AddText(translate("Parameter active is false for query ") & queryname & translate(", update was canceled").Trim(), True)
                ' An inactive query counts as success, so a chain moves on to its next step
                ' instead of cancelling.
                Return True
            End If
            Try
                Dim rsQuery As ADODB.Recordset
                If LocalSettings.UseNco = True Then
                    If CreateNCoDest(NCoConnector, True) = False Then
                        AddText(translate("Error when establishing connection. Please check the server connection and try again."))
                        LogEntry("Commandline execution failed, query name: '" & queryname & "' due to failed login. [" & NCoConnector & "]", LogTypes.LogTypeError, False, "", "")
                        Return False
                    Else
                        AddText(translate("Connected."))
                    End If
                ElseIf server.IsConnected = False Or Not server.sapconnID = NCoConnector Then
                    If DisplayForm = True Then RichTextBox1.Text &= vbCrLf & translate("Connecting to SAP Server...")
                    Try
                        If Not server.Connect(True, True, NCoConnector) Then
                            AddText(translate("Error when establishing connection. Please check the server connection and try again."))
                            LogEntry("Commandline execution failed, query name: '" & queryname & "' due to failed login. [" & NCoConnector & "]", LogTypes.LogTypeError, False, "", "")
                            Return False
                        End If
                    Catch ex As Exception
                        ' Only the missing-login message produces an early False. Other exceptions
                        ' from Connect are not rethrown here, and execution continues to the
                        ' connected message.
                        If ex.Message = "Login Information Missing" Then
                            AddText(translate("Login data missing..."))
                            AddText(translate("Application will be closed."))
                            LogEntry("Commandline execution failed, query name: '" & queryname & "', errormessage: '" & ex.Message & "'", LogTypes.LogTypeError, False, "", "")
                            Return False
                        End If
                    End Try
                    AddText(translate("Connected."))
                End If


                AddText(translate("Updating ") & queryname & "...")
                ' The row is read again to supply groupname, variant, dbacc and odbc to the two
                ' FormData calls. CallQuery fills DataGridView1, and RedeemQuery then writes that
                ' grid to the target.
                rsQuery = DataBase.Execute("SELECT * FROM query WHERE queryname = '" & SqlText(queryname) & "';")
                With FormData
                    .CallQuery(rsQuery("queryname").Value, rsQuery("groupname").Value, rsQuery("variant").Value, rsQuery("dbacc").Value, DataGridView1, False)
                End With
                AddText(DataGridView1.RowCount & translate(" records received. Updating Database."), True)
                ' RedeemQuery returns an empty string on success. Any other text is an error
                ' message and is shown as is.
                SqlError = FormData.RedeemQuery(rsQuery("queryname").Value, rsQuery("odbc").Value, DataGridView1)
            Catch ex As Exception
                ReportException(ex, False)
                Return False
            End Try

            Try
                If SqlError = "" Then
                    AddText(translate("query ") & "'" & queryname & "'" & translate(" finished successfully"), True)
                Else
                    AddText(SqlError)
                End If
                LogEntry("Commandline finished, query name: '" & queryname & "'", LogTypes.LogTypInformation, False, "", "")

                ' Inside a chain without NCo, each step drops its server connection, so the next
                ' step connects again with its own connector.
                If Not LocalSettings.UseNco And Not CHAINname = "" Then
                    server.Disconnect()
                End If
                Return SqlError.Equals(String.Empty)
            Catch ex As Exception
                ReportException(ex, False)
                ' An exception at this point comes after the data was already written, so the step
                ' is still reported as successful.
                Return True
            End Try
        End If

        Return False
    End Function

    ''' <summary>
    ''' Copies an SAP table into its configured destination, optionally in pages of maxrecords rows.
    ''' It returns True when every page is written, True for an inactive link, and False on lookup,
    ''' login, function or write errors.
    ''' </summary>
    Private Function backgroundLink(linkname As String) As Boolean
        Dim linkfilter As String = ""
        Dim maxrecords As Integer = 0
        Dim NoOfPages As Integer = 1
        Dim NoOfStep As Integer = 0

        Dim NCoConnector As Integer = 1

        Dim rs As ADODB.Recordset
        Dim rsFields As ADODB.Recordset
        Dim sqlFields As String
        Dim returnValue As String = ""

        'initialize rfc parameter
        Dim isOK As Boolean
        Dim tableRows As List(Of Dictionary(Of String, String))
        Dim filter As String
        Dim rfc_read As String = "rfc_read_table"

        rs = DataBase.Execute("SELECT * FROM links WHERE linkname = '" & SqlText(linkname) & "';")

        DataGridView1.Visible = False
        ' The grid is hidden for links, and the text box is widened to fill the form.
        RichTextBox1.Width = Me.Width - 40

        If rs.RecordCount = 0 Then
            LogEntry("Update canceled, query is not defined.", LogTypes.LogTypeError, False, "", "")

            Return False
        Else
            If CBool(rs("active").Value) Then
                If IsDBNull(rs("connsap_id").Value) OrElse rs("connsap_id").Value = 0 Then
                    NCoConnector = 1
                Else
                    NCoConnector = rs("connsap_id").Value
                End If
            Else
                AddText(translate("Parameter active is false for table ") & linkname & translate(", update was canceled"), True)
                Return True
            End If

            If LocalSettings.UseNco = True Then
                If CreateNCoDest(NCoConnector, True) = False Then
                    AddText(translate("Error when establishing connection. Please check the server connection and try again."))
                    LogEntry("Commandline execution failed, link name: '" & linkname & "' due to failed login. [" & NCoConnector & "]", LogTypes.LogTypeError, False, "", "")
                    Return False
                End If
            ElseIf server.IsConnected = False Or Not server.sapconnID = NCoConnector Then
                AddText(translate("Connecting to SAP Server..."))
                Try
                    If Not server.Connect(True, True, NCoConnector) Then
                        AddText(translate("Error when establishing connection. Please check the server connection and try again."))
                        LogEntry("Commandline execution failed, link name: '" & linkname & "' due to failed login. [" & NCoConnector & "]", LogTypes.LogTypeError, False, "", "")
                        Return False
                    End If
                Catch ex As Exception
                    If ex.Message = "Login Information Missing" Then
                        AddText(translate("Login data missing..."))
                        AddText(translate("Application will be closed."))
                        LogEntry("Commandline execution failed, linkname: '" & linkname & "', errormessage: '" & ex.Message & "'", LogTypes.LogTypeError, False, "", "")
                        Return False
                    End If
                End Try
                AddText(translate("Connected."))
            End If

            AddText(translate("Updating ") & linkname & "...")
            filter = ""
            rfc_read = "rfc_read_table"
            Dim GetNumberOfEntries As New clsGetNumberOfEntries
            Try
                ' Post-test loop: the body runs at least once even when the page count is zero.
                ' Each pass writes one page, and NoOfStep is its zero-based index.
                Do
                    ' Settings are read only on the first pass. Later pages reuse rs, filter,
                    ' rfc_read and maxrecords from that pass.
                    If NoOfStep = 0 Then
                        rs = DataBase.Execute("select * from links where linkname = '" & SqlText(linkname) & "'")
                        Dim LinkSourceTable As String = rs("sourcetable").Value
                        Dim LinkDestinationODBC As String = rs("destinationodbc").Value

                        ' The maxrecords column may be absent from older databases. Without it, or
                        ' with a null value, paging is off.
                        If DatabaseColumnExists("links", "maxrecords") = True Then
                            If Not IsDBNull(rs("maxrecords").Value) AndAlso Not IsNothing(rs("maxrecords").Value) Then
                                maxrecords = rs("maxrecords").Value
                            Else
                                maxrecords = 0
                            End If
                        Else
                            maxrecords = 0
                        End If

                        If maxrecords > 0 Then
                            Dim NoOfEntries = 0
                            If LocalSettings.UseNco = True Then
                                NoOfEntries = NcoGetNumberOfEntries(NCoDest, rs("sourcetable").Value)
                            Else
                                NoOfEntries = GetNumberOfEntries.GetNumberOfEntries(rs("sourcetable").Value)
                            End If

                            If IsNothing(NoOfEntries) Then NoOfEntries = 0
                            ' Worked example: 2,500 entries with maxrecords 1,000 gives
                            ' Ceiling(2.5) = 3 pages, read at offsets 0, 1,000 and 2,000.
                            NoOfPages = Math.Ceiling(NoOfEntries / maxrecords)
                        Else
                            NoOfPages = 1
                        End If


                        ' With NCo, only the function name is stored here and isOK is assumed.
                        ' Without NCo, the function must be registered with dataRFC.
                        If LocalSettings.UseNco = True Then
                            If IsDBNull(rs("rfc_read_table").Value) Then
                                rfc_read = "rfc_read_table"
                            Else
                                rfc_read = rs("rfc_read_table").Value
                            End If
                            isOK = True
                        Else
                            If IsDBNull(rs("rfc_read_table").Value) Then
                                isOK = dataRFC.Add("rfc_read_table")
                            Else
                                isOK = dataRFC.Add(rs("rfc_read_table").Value)
                            End If
                        End If

                        If isOK Then
                            If IsDBNull(rs("filter").Value) Then
                                filter = ""
                            Else
                                ' ReplaceDateParameter processes the stored filter before it is
                                ' sent to the read call.
                                filter = ReplaceDateParameter(rs("filter").Value)
                            End If
                        End If
                    End If


                    ' Only fields with a non-empty destination are requested, in id1 order. That
                    ' order defines the columns of the returned rows.
                    sqlFields = "select sourcefield from fields where fieldname = '" & SqlText(linkname) & "' and not destinationfield = '' order by id1"
                    rsFields = DataBase.Execute(sqlFields)

                    If rsFields.RecordCount > 0 Then
                        If LocalSettings.UseNco = True Then
                            ' NcoRFCList fills tableRows for this page, skipping maxrecords ×
                            ' NoOfStep rows (step 2 with 1,000 per page skips 2,000). On success
                            ' it jumps past the dataRFC path to NextStep.
                            If NcoRFCList(NCoDest, rfc_read, rs("sourcetable").Value, " ", rsFields, filter, tableRows, maxrecords, maxrecords * NoOfStep) Then
                                GoTo NextStep
                            Else
                                AddText(translate("Error while trying to execute SAP function '") & rs("rfc_read_table").Value & "'. " & translate("Link ") & linkname & translate(" was cancelled."))
                                LogEntry("Error while trying to execute SAP function '" & rs("rfc_read_table").Value & "'. " & "Link " & linkname & " was cancelled", LogTypes.LogTypeError, False, "", "")
                                Return False
                            End If
                        End If

                        ' The non-NCo path registers the read function again on every pass, then
                        ' repeats the filter preparation before reading the page.
                        isOK = dataRFC.Add(If(IsDBNull(rs("rfc_read_table").Value), "rfc_read_table", rs("rfc_read_table").Value))

                        If isOK Then
                            If IsDBNull(rs("filter").Value) Then
                                filter = ""
                            Else
                                filter = ReplaceDateParameter(rs("filter").Value)
                            End If


                            tableRows = dataRFC.SetParamsList(rs("sourcetable").Value, " ", rsFields, filter, maxrecords, maxrecords * NoOfStep)

                            If DisplayForm = True Then
                                FillDataGridViewWithDictionarylist(DataGridView1, tableRows, True, False)
                            End If
                        Else
                            AddText("isOK: False")
                            LogEntry("Could not find SAP function '" & rs("rfc_read_table").Value & "', link " & linkname & " was cancelled", LogTypes.LogTypeError, False, "", "")

                            Return False
                        End If
' Both read paths meet here with tableRows holding the current page.
NextStep:
                        AddText("ODBC: " & rs("destinationodbc").Value.ToString())
                    Else
                        LogEntry("No destination field defined at all!", LogTypes.LogTypAlarm, False, "", "")
                        AddText(translate("Table structure not available. Application will be closed."))
                        Return False
                    End If


                    If DisplayForm Then Cursor.Current = Cursors.WaitCursor

                    AddText(translate("Data transmission ..."))
                    Dim flag As FormData.LinkStepTypeEnum = FormData.LinkStepTypeEnum.Only
                    ' Page position passed to Update_Dest. With 3 pages the steps send First,
                    ' Middle, Last.
                    If NoOfPages = 1 Then
                        flag = FormData.LinkStepTypeEnum.Only
                    ElseIf NoOfStep = 0 Then
                        flag = FormData.LinkStepTypeEnum.First
                    ElseIf NoOfStep + 1 = NoOfPages Then
                        flag = FormData.LinkStepTypeEnum.Last
                    Else
                        flag = FormData.LinkStepTypeEnum.Middle
                    End If

                    ' An empty result from Update_Dest means the page was written. Any other text
                    ' is a message for the user.
                    Dim updateResult As String = Update_Dest(linkname, tableRows, startodbc, flag)

                    If NoOfPages < 2 Then
                        LogEntry("Commandline finished, link name: '" & linkname & "' " & updateResult, LogTypes.LogTypInformation, False, "", "")
                    Else
                        LogEntry("Commandline finished step " & NoOfStep & " of total: " & NoOfPages & ", link name: '" & linkname & "' " & updateResult, LogTypes.LogTypInformation, False, "", "")
                    End If

                    'check if maxrecords > 0 then add with steps.

                    NoOfStep += 1
                    If DisplayForm Then Cursor.Current = Cursors.Default
                    ' Disconnects only when running inside a chain without NCo, after the last page.
                    If Not LocalSettings.UseNco And Not CHAINname = "" And NoOfStep >= NoOfPages Then
                        server.Disconnect()
                    End If


                    ' For multi-page links a successful page only reports progress. The loop
                    ' condition then decides whether another page follows, and the final page
                    ' reaches the Return True after the loop.
                    If updateResult.Equals(String.Empty) Then
                        If NoOfPages < 2 Then
                            AddText(translate("Link ") & "'" & linkname & "'" & translate(" finished successfully."), True)
                            Return True
                        ElseIf (NoOfStep > NoOfPages) Then
                            Return True
                        Else
                            AddText(translate("Link ") & "'" & linkname & "'" & translate(" finished successfully Step ") & NoOfStep & translate(" of total:") & NoOfPages, True)
                        End If
                    Else
                        AddText(updateResult)

                        ' A single page ends the link after this first pass.
                        If NoOfPages < 2 Or NoOfStep > NoOfPages Then Return False

                        ' After an error on a multi-page link, a result starting with "ErrorCode"
                        ' stops the link. Other error texts let the remaining pages run.
                        If updateResult.Substring(0, 9) = "ErrorCode" Then Return False
                    End If
                Loop While NoOfStep < NoOfPages

                Return True
            Catch ex As Exception
                LogEntry(ex.Message, LogTypes.LogTypeError, False, "", "")
                ' Any exception during paging or writing ends the link with False after logging
                ' it.
                AddText(translate("Exception: ") & ex.Message & vbCrLf & "Application will be closed.")
                Return False
            End Try
        End If
        Return False

    End Function

    ''' <summary>
    ''' Starts an external program after Parsen processes the stored command text. It returns True
    ''' as soon as the process has been started, without waiting for it to finish.
    ''' </summary>
    Private Function backgroundCommand(commandName As String) As Boolean
        Try
            Dim tcommand = Parsen(commandName)

            AddText(translate("Execute command: " & tcommand), True)
            ' The first space separates program from arguments: "prog a b" starts "prog" with the
            ' argument string "a b". Text without a space is started as a whole.
            Dim commandParts As String() = tcommand.Split(" ")

            If commandParts.Count > 1 Then
                System.Diagnostics.Process.Start(commandParts(0), tcommand.Substring(commandParts(0).Length + 1))
            Else
                System.Diagnostics.Process.Start(tcommand)
            End If

            Return True
        Catch ex As Exception
            ' Start failures are shown and logged as errors, and the chain then applies its
            ' continueOnError rule.
            AddText(translate("Exception: " & ex.Message), True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the steps of a job chain in step order, dispatching on stype. It returns False as soon
    ''' as a failing step does not allow continuing, or when the chain has no steps or the license
    ''' lacks the chain feature.
    ''' </summary>
    Private Function backgroundChain(chainName As String) As Boolean
        Try
            Dim rsStep As ADODB.Recordset
            rsStep = DataBase.Execute("SELECT * FROM jobsteps WHERE jobname = '" & SqlText(chainName) & "' ORDER BY step")
            Dim jobStep As Integer = 0
            Dim jobStepSuccess As Integer = 0
            Dim totalNoOfSteps = rsStep.RecordCount

            ' The license is checked after the step query but before any step runs, so an
            ' unlicensed chain does no work.
            If Not Lizenz.Feature(Lizenz.Features.JobChain) Then
                AddText(translate("Feature -c not supported for this license"), True, True)
                Return False
            End If

            AddText(translate("Chain ") & chainName & translate(" with ") & totalNoOfSteps.ToString() & translate(" steps was started"), True)

            Dim stepResult As Boolean
            ' A record count of zero or less is treated as an empty chain.
            If Not rsStep.RecordCount <= 0 Then
                rsStep.MoveFirst()

                Do While Not rsStep.EOF
                    Dim sName = rsStep("stepname").Value
                    Dim continueOnError As Boolean
                    Try
                        ' And evaluates both sides, so a missing column makes the field access
                        ' throw. The catch then turns that into False. Only the value "1" allows
                        ' continuing after an error.
                        continueOnError = DatabaseColumnExists("jobsteps", "continueonerror") And rsStep("continueonerror").Value.Equals("1")
                    Catch ex As Exception
                        continueOnError = False
                    End Try

                    Select Case rsStep("stype").Value
                        Case Is = "T"
                            AddText(translate("Chain ") & chainName & translate(" started step ") & (jobStep + 1).ToString() & translate(" out of ") & totalNoOfSteps.ToString() & translate(": Link ") & sName)
                            stepResult = backgroundLink(sName)
                        Case Is = "Q"
                            AddText(translate("Chain ") & chainName & translate(" started step ") & (jobStep + 1).ToString() & translate(" out of ") & totalNoOfSteps.ToString() & translate(": Query ") & sName)
                            stepResult = backgroundQuery(sName)
                        Case Is = "C"
                            AddText(translate("Chain ") & chainName & translate(" started step ") & (jobStep + 1).ToString() & translate(" out of ") & totalNoOfSteps.ToString() & translate(": Command ") & sName)
                            stepResult = backgroundCommand(sName)
                        ' An unknown step type counts as a failed step, so it cancels the chain
                        ' unless continueOnError is set.
                        Case Else
                            stepResult = False
                            LogEntry("Unknown step Type in step " & (jobStep + 1).ToString() & " out of " & totalNoOfSteps & " in chain " & chainName & ":" & rsStep("stype").Value, LogTypes.LogTypeError)
                            AddText(translate("Unknown step Type in step ") & (jobStep + 1).ToString() & translate(" out of ") & totalNoOfSteps & translate(" in chain ") & chainName & ":" & rsStep("stype").Value)
                    End Select

                    'only if first job step success was successfull --> counter += 1
                    jobStepSuccess += Convert.ToInt32(stepResult)
                    ' Convert.ToInt32(True) is 1, so jobStepSuccess counts successful steps. With
                    ' three steps where the second fails but may continue, the final message
                    ' reports 2 out of 3.
                    jobStep += 1

                    'if error occured: check for continueOnError parameter, if parameter was set, continue with next row. if parameter was not set --> break (return false)
                    If stepResult = False And continueOnError = False Then
                        AddText(translate("Error on step ") & jobStep.ToString() & translate(" out of ") & totalNoOfSteps & translate(" in chain ") & chainName & translate(", step parameter continueOnError is false, chain was canceled."), True, True)
                        LogEntry("Chain " & chainName & " was cancelled, " & jobStepSuccess.ToString() & " out of " & totalNoOfSteps.ToString() & " steps finished successfully.", LogTypes.LogTypeError)
                        Return False
                    End If

                    rsStep.MoveNext()
                Loop

                ' Reaching this point means every step either succeeded or was allowed to fail, so
                ' the chain returns True even when some steps failed.
                AddText(translate("Chain ") & chainName & translate(" finished, ") & jobStepSuccess.ToString() & translate(" out of ") & totalNoOfSteps.ToString() & " steps completed successfully.", True)

                Return True
            End If

            AddText(translate("No active job step defined, chain ") & chainName & translate(" was cancelled."))
            LogEntry("No active job step defined, chain " & chainName & " was cancelled.", LogTypes.LogTypeError)
            Return False
        Catch ex As Exception
            ReportException(ex, False)
            Return False
        End Try
        Return False
    End Function

    Private Sub BackgroundWorkerCombined_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerCombined.DoWork
        ' Sends the background worker's DoWork event to the same dispatch used during Load.
        Combined_DoWork()
    End Sub

    ''' <summary>
    ''' Runs exactly one target with priority chain, then link, then query. If all three are empty,
    ''' result stays False and the run is reported as cancelled.
    ''' </summary>
    Private Sub Combined_DoWork()
        Dim result As Boolean

        Try
            If Not IsNothing(CHAINname) AndAlso Not CHAINname.Equals(String.Empty) Then
                result = backgroundChain(CHAINname)
            ElseIf Not IsNothing(LinkName) AndAlso Not LinkName.Equals(String.Empty) Then
                result = backgroundLink(LinkName)
            ElseIf Not IsNothing(query) AndAlso Not query.Equals(String.Empty) Then
                result = backgroundQuery(query)
            End If

            If result Then
                AddText(translate("Data transmission completed"))
            Else
                AddText(translate("Data transmission cancelled"))
            End If
        Catch ex As Exception
            ReportException(ex, False)
            AddText(translate("Data transmission cancelled"))
        End Try

    End Sub

    Private Sub FormCommandLine_FormClosed() Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' Appends a line to the progress box and scrolls to the end only when the form is displayed.
    ''' When log is True, the text is also written as an error or information entry, depending on
    ''' IsError.
    ''' </summary>
    Public Sub AddText(ByVal text As String, Optional ByVal log As Boolean = False, Optional ByVal IsError As Boolean = False)
        If DisplayForm = True Then
            RichTextBox1.Text &= vbCrLf & text
            RichTextBox1.SelectionStart = RichTextBox1.Text.Length
            RichTextBox1.ScrollToCaret()
            ' Refresh repaints the box immediately, because the work runs on the UI thread and
            ' would otherwise block painting.
            Me.Refresh()
        End If
        If log = True Then
            If IsError = True Then
                LogEntry(text, LogTypes.LogTypeError, True, "", "")
            Else
                LogEntry(text, LogTypes.LogTypInformation, True, "", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes a value safe to place inside a single-quoted SQL literal by doubling each quote, so
    ''' A'B becomes A''B. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
End Class
