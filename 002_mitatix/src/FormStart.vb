Imports System.IO

''' <summary>
''' The main window: lists the links and queries of the configuration database and starts every
''' job from its buttons and menus. Its Load runs the program start: language, disclaimer, command
''' line, database, licence check, then either the command-line run or the overview.
''' </summary>
Public Class FormStart

    ''' <summary>
    ''' Chooses which grids RefreshData refills: Links skips the query grid, Queries skips the link
    ''' grid, Both does both.
    ''' </summary>
    Public Enum RefreshDataType
        Links
        Queries
        Both
    End Enum

    ''' <summary>
    ''' Single wizard instance; StartWizzard replaces it only once it has been disposed.
    ''' </summary>
    Public DefaultWizard As New FormWizard
    Public isUnregistered As Boolean = False
    ''' <summary>
    ''' Row of DataGridViewQueries that is selected, -1 when none.
    ''' </summary>
    Public queryRow As Integer = -1
    ''' <summary>
    ''' Filled by ReadCommandLine; an empty string means the option was not given.
    ''' </summary>
    Public Commandlinelinkname As String = ""
    Public Commandlinequery As String = ""
    Public CommandlineCHAINname As String = ""
    Public CommandlineODBC As String = ""
    Public Commandlinedisplay As Boolean = False
    Public helpUrl As String = "http://www.telmedor.de/mitatix/help.html"
    Private started As Boolean = False

    Private Sub FormStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Mono raises Load again while a dialog shown during Load is open: the start runs once.
        If started Then Return
        started = True
        ' Language is set up before anything can show a message, and set up again once the
        ' database has been opened.
        Language.InitiateLanguage()

        ReadCommandLine(My.Application.CommandLineArgs)
        ' A link, query or chain name makes the start a command-line run; -display alone does not.
        Dim commandLineRun As Boolean = Commandlinelinkname <> "" Or Commandlinequery <> "" Or CommandlineCHAINname <> ""
        Background = commandLineRun

        ' A command-line run needs no user, so only a user's start asks for the terms.
        If My.Settings.terms <> "accept" And Not commandLineRun Then
            FormDisclaimer.ShowDialog()
        End If

        Try
            ' Any failure inside this block, including one after Open succeeded, leaves
            ' dbConnected False.
            DataBase.Open(LocalSettings.ConnectionString)
            dbConnected = True
            LogEntry("Connected to Database successfully, Settings File Path: """ & LocalSettings.getSettingsFilePath() & """", LogTypes.LogTypInformation, True, "", "")
            DbVersionCheck()
            Funktionen.initialize()
            ' Full logging is on only when the parameter is exactly "X".
            FullLog = mitatix_parameter("FULLLOG", "") = "X"
            LogDateFormat = mitatix_parameter("LOGDATEFORMAT", "")
            Language.InitiateLanguage()
        Catch ex As Exception
            ReportException(ex, True)
            dbConnected = False
            ' In a command-line run the process ends after the message. An interactive start
            ' continues unconnected so the connection string can be changed.
            If commandLineRun Then
                LMsgBox(translate("Could not connect to database with Connection String '") & LocalSettings.ConnectionString & translate("', the process will be cancelled"), LogTypes.LogTypeError)
                End
            End If
            LMsgBox("Error when connecting to database. Please change the Connection String.", LogTypes.LogTypeError)
        End Try

        If Not commandLineRun Then InformOnMissingNco()

        ' The licence check runs whether or not the database connected.
        Lizenz.CheckOffline()
        ' Either a full licence or a test licence lets the start continue.
        If Not (Lizenz.Licensed Or Lizenz.TestLicense) Then
            If commandLineRun Then
                LMsgBox("Please register mitatix to enable background processing!", LogTypes.LogTypeError)
                End
            End If
            ' Unregistered until an activation, and out of sight until FormNoActivation starts the
            ' program or activates it: Shown hides it, where the window system ignores Opacity.
            isUnregistered = True
            Me.Opacity = 0
            ' The overview is still filled although the window is invisible.
            StartOverview()
            FormNoActivation.Show()
            Return
        End If

        If commandLineRun Then
            ' FormCommandLine runs the job inside its Load; the program ends when it closes.
            Me.BeginInvoke(New MethodInvoker(AddressOf Hide))
            Dim run As FormCommandLine = FormCommandLine
            ' Closing is also queued, so this window closes only after FormCommandLine has
            ' finished closing.
            AddHandler run.FormClosed, Sub() Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            run.Show()
            Return
        End If

        StartOverview()
    End Sub

    Private Sub FormStart_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown fires once, on the first display.
        If isUnregistered Then Hide()
    End Sub

    Private Sub StartOverview()
        LoadLanguage(Me)
        ' Setting the index raises SelectedIndexChanged. The handler returns at once because the
        ' index already equals CurrentLanguagePack, so nothing is saved.
        ComboLanguage.SelectedIndex = CurrentLanguagePack
        RefreshData(RefreshDataType.Both)
        ' Automatic logon needs both the setting and a database connection. UseNco chooses between
        ' the connector path and the server path.
        If LocalSettings.AutoLogin And dbConnected Then
            If LocalSettings.UseNco Then
                CreateNCoDest(1, True)
            Else
                server.Connect(True, True, 1)
            End If
        End If
        ShowConnection()
        ' The timer keeps the logon button and label current when the connection changes
        ' elsewhere.
        TimerConnected.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads -L/-link, -Q/-query and -C/-chain with the name that follows, and -display true|false.
    ''' </summary>
    Public Sub ReadCommandLine(args As IList(Of String))
        ' The loop stops at the second-to-last argument so args(i + 1) always exists, and a switch
        ' given last is ignored. Switches are matched ignoring case; if one is repeated, the last
        ' one wins. For example, {"-Q","Q1","-display","TRUE"} sets the query to "Q1" and display
        ' to True.
        For i As Integer = 0 To args.Count - 2
            Select Case args(i).ToLower()
                Case "-l", "-link"
                    Commandlinelinkname = args(i + 1)
                Case "-q", "-query"
                    Commandlinequery = args(i + 1)
                Case "-c", "-chain"
                    CommandlineCHAINname = args(i + 1)
                Case "-display"
                    ' Any value other than "true" gives False.
                    Commandlinedisplay = String.Equals(args(i + 1), "true", StringComparison.OrdinalIgnoreCase)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Fills the link grid (link name, destination table, destination ODBC) and the query grid
    ''' (query name, SAP query, destination table, ODBC) from the configuration database.
    ''' </summary>
    Public Sub RefreshData(type As RefreshDataType)
        If Not dbConnected Then Return
        Try
            If type <> RefreshDataType.Queries Then
                ' Each grid is cleared just before its own read. A failing read leaves it partly
                ' filled and is reported by the Catch.
                DataGridViewDarstellung.Rows.Clear()
                Dim rs As ADODB.Recordset = DataBase.Execute("SELECT linkname, destinationtable, destinationodbc FROM links ORDER BY linkname")
                Do Until rs.EOF
                    DataGridViewDarstellung.Rows.Add(rs("linkname").Value.ToString, rs("destinationtable").Value.ToString, rs("destinationodbc").Value.ToString)
                    rs.MoveNext()
                Loop
            End If
            If type <> RefreshDataType.Links Then
                DataGridViewQueries.Rows.Clear()
                Dim rs As ADODB.Recordset = DataBase.Execute("SELECT queryname, query, destinationtable, odbc FROM query ORDER BY queryname")
                Do Until rs.EOF
                    DataGridViewQueries.Rows.Add(rs("queryname").Value.ToString, rs("query").Value.ToString, rs("destinationtable").Value.ToString, rs("odbc").Value.ToString)
                    rs.MoveNext()
                Loop
                ' Called directly so queryRow matches the refilled grid even when no event fired.
                ' With an empty grid, CurrentRow is Nothing and queryRow becomes -1.
                DataGridViewQueries_SelectionChanged(Nothing, Nothing)
            End If
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' True only after a successful logon, whose data is then saved. On the connector path the save
    ''' flag is read from CheckBoxSave of the default FormSAPNcoLogin instance.
    ''' </summary>
    Public Function SAPlogin() As Boolean
        If LocalSettings.UseNco Then
            If CreateNCoDest(1, False) Then
                SaveSapLoginData(NCoDestParameter, FormSAPNcoLogin.CheckBoxSave.Checked)
                ShowConnection()
                Return True
            End If
        ElseIf server.Connect(False) Then
            server.SaveData()
            ShowConnection()
            Return True
        End If
        ' Both failed paths end here. ShowConnection runs on every path so the button always
        ' matches the state.
        LMsgBox("FormWizardLogonFailed", LogTypes.LogTypWarning)
        ShowConnection()
        Return False
    End Function

    Public Sub StartWizzard()
        ' A closed form cannot be shown again, so a disposed wizard is replaced by a new one.
        If DefaultWizard.IsDisposed Then DefaultWizard = New FormWizard
        DefaultWizard.Show()
        DefaultWizard.Focus()
    End Sub

    Private Sub ShowConnection()
        If SAPConnected() Then
            LabelConnection.Text = server.sapconnIDtext
            ' Green marks a live connection, and the label shows its text.
            ButtonR3Logon.BackColor = Color.LightGreen
        Else
            LabelConnection.Text = "-"
            ButtonR3Logon.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub TimerConnected_Tick(sender As Object, e As EventArgs) Handles TimerConnected.Tick
        ShowConnection()
    End Sub

    Private Sub DataGridViewQueries_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridViewQueries.SelectionChanged
        If DataGridViewQueries.CurrentRow Is Nothing Then
            queryRow = -1
        Else
            queryRow = DataGridViewQueries.CurrentRow.Index
        End If
    End Sub

    Private Function LinkSelected() As Boolean
        If DataGridViewDarstellung.CurrentRow Is Nothing Then
            BMsgBox(LanguageMsgBox(CurrentLanguagePack).Item("FormStartSelectLink"))
            Return False
        End If
        Return True
    End Function

    Private Function QuerySelected() As Boolean
        If queryRow < 0 Then
            LMsgBox("No Query selected!")
            Return False
        End If
        Return True
    End Function

    Private Sub ButtonRun_Click(sender As Object, e As EventArgs) Handles ButtonRun.Click, RunToolStripMenuItem1.Click
        Try
            ' TabPage1 holds the links; any other tab is treated as the query tab.
            If TabControl1.SelectedTab Is TabPage1 Then
                If Not LinkSelected() Then Return
                Dim row As DataGridViewRow = DataGridViewDarstellung.CurrentRow
                ' The link name in the first column is used as both tableName and iName, and the
                ' ODBC comes from the third column.
                Dim frmData As New FormData With {
                    .Tag = New FormData.CallSpecification With {.callType = FormData.CallType.ReadTable, .tableName = CStr(row.Cells(0).Value), .ODBC = CStr(row.Cells(2).Value)},
                    .iName = CStr(row.Cells(0).Value)
                }
                frmData.Show()
            Else
                If Not QuerySelected() Then Return
                Dim name As String = DataGridViewQueries.Rows(queryRow).Cells(0).Value.ToString
                ' The full row is read again by name because the grid lacks group, variant, dbacc
                ' and active. If the name is gone, reading fields of the empty recordset throws,
                ' and the Catch reports it.
                Dim rs As ADODB.Recordset = DBexecute("SELECT * FROM query WHERE queryname = ?", name)
                Dim frmData As New FormData With {
                    .Tag = New FormData.CallSpecification With {.callType = FormData.CallType.Query, .QueryName = name, .Query = rs("query").Value.ToString,
                        .UserGroup = rs("groupname").Value.ToString, .QueryVariant = rs("variant").Value.ToString, .DbAcc = rs("dbacc").Value.ToString,
                        .ODBC = rs("odbc").Value.ToString, .Active = CBool(rs("active").Value)},
                    .iName = name
                }
                frmData.Show()
            End If
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ButtonGetTableStructure_Click(sender As Object, e As EventArgs) Handles ButtonGetTableStructure.Click, GetToolStripMenuItem.Click
        FormGetStructure.Show()
    End Sub

    Private Sub ButtonEditTableStructure_Click(sender As Object, e As EventArgs) Handles ButtonEditTableStructure.Click, EditTableStructureToolStripMenuItem.Click
        If LinkSelected() Then FormStructure.Show(Nothing, False)
    End Sub

    Private Sub ButtonCreateDestinationTable_Click(sender As Object, e As EventArgs) Handles ButtonCreateDestinationTable.Click, CreateDestinationTableToolStripMenuItem.Click
        If Not LinkSelected() Then Return
        With DataGridViewDarstellung.CurrentRow
            ' Passes the link name, destination table and ODBC in grid column order.
            CreateTable(CStr(.Cells(0).Value), CStr(.Cells(1).Value), CStr(.Cells(2).Value))
        End With
    End Sub

    Private Sub ButtonGetQueryStructure_Click(sender As Object, e As EventArgs) Handles ButtonGetQueryStructure.Click, GetToolStripMenuItemQuery.Click
        FormGetQuery.Show()
    End Sub

    Private Sub ButtonEditStructure_Click(sender As Object, e As EventArgs) Handles ButtonEditStructure.Click, EditTableStructureToolStripMenuItemQuery.Click
        If QuerySelected() Then FormQueryStructure.Show()
    End Sub

    Private Sub ButtonCreateDestinationTable2_Click(sender As Object, e As EventArgs) Handles ButtonCreateDestinationTable2.Click, CreateDestinationTableToolStripMenuItemQuery.Click
        If Not QuerySelected() Then Return
        Try
            With DataGridViewQueries.Rows(queryRow)
                Dim conn As ADODB.Connection = New ADODB.ConnectionClass
                ' A new connection is opened from the ODBC string in the query's fourth column.
                conn.Open(CStr(.Cells(3).Value))
                CreateQueryTable(CStr(.Cells(0).Value), CStr(.Cells(2).Value), conn)
            End With
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub DeleteStructureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteStructureToolStripMenuItem.Click
        If TabControl1.SelectedTab Is TabPage1 Then
            If LinkSelected() Then deleteLink(CStr(DataGridViewDarstellung.CurrentRow.Cells(0).Value), True)
        ElseIf QuerySelected() Then
            deleteQuery(CStr(DataGridViewQueries.Rows(queryRow).Cells(0).Value), True)
        End If
        ' Both grids are refreshed after the action, whichever tab was active.
        RefreshData(RefreshDataType.Both)
    End Sub

    Private Sub ButtonR3Logon_Click(sender As Object, e As EventArgs) Handles ButtonR3Logon.Click, LogonToolStripMenuItem.Click
        ' The same button opens the connection dialog when connected and logs on when not.
        If SAPConnected() Then
            FormChangeSAPCon.Show()
        Else
            SAPlogin()
        End If
    End Sub

    Private Sub ClearPasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearPasswordToolStripMenuItem.Click
        formConnections.Show()
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OptionsToolStripMenuItem.Click
        FormOption.Show()
    End Sub

    Private Sub InfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InfoToolStripMenuItem.Click
        BMsgBox(server.sapconnIDtext)
    End Sub

    Private Sub JobChainToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JobChainToolStripMenuItem.Click
        FormJobChain.Show()
    End Sub

    Private Sub SchedulerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SchedulerToolStripMenuItem.Click
        FormSchedulerOverview.Show()
    End Sub

    Private Sub WizardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WizardToolStripMenuItem.Click
        StartWizzard()
    End Sub

    Private Sub LogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogToolStripMenuItem.Click
        Try
            ' Reuses the table viewer on the configuration database's logtab with an immediate
            ' read. Show throws when the connection fails, and that is caught here.
            FormSQLTable.Show(LocalSettings.ConnectionString, "logtab", True)
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        FormAbout.Show()
    End Sub

    Private Sub RegistrationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistrationToolStripMenuItem.Click
        FormActivation.Show()
    End Sub

    Private Sub NoActivationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoActivationToolStripMenuItem.Click
        FormNoActivation.Show()
    End Sub

    Private Sub OpenFolder(folder As String)
        Try
            ' Process.Start with a folder path opens it with the shell's default handler.
            Process.Start(folder)
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ProgrammordnerÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProgrammordnerÖffnenToolStripMenuItem.Click
        OpenFolder(Application.StartupPath)
    End Sub

    Private Sub VerknüpfungZumProgrammorderErstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerknüpfungZumProgrammorderErstellenToolStripMenuItem.Click
        appShortcutToDesktop(Application.StartupPath, "mitatix")
    End Sub

    Private Sub DatenordnerÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatenordnerÖffnenToolStripMenuItem.Click
        OpenFolder(Path.GetDirectoryName(LocalSettings.getSettingsFilePath()))
    End Sub

    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        RefreshData(RefreshDataType.Both)
    End Sub

    Private Sub ButtonQuit_Click(sender As Object, e As EventArgs) Handles ButtonQuit.Click, QuitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub FormStart_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then OpenHelp(Me.Name)
    End Sub

    Private Sub ComboLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboLanguage.SelectedIndexChanged
        ' Returns when the index is unchanged, as when StartOverview sets it. Otherwise the choice
        ' is saved and the language is reapplied to every open form.
        If LocalSettings.CurrentLanguagePack = ComboLanguage.SelectedIndex Then Return
        LocalSettings.CurrentLanguagePack = ComboLanguage.SelectedIndex
        LocalSettings.Save()
        For Each frm As Form In My.Application.OpenForms
            Language.LoadLanguage(frm)
        Next
    End Sub
End Class
