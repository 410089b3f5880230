Imports ADODB
Imports System.ComponentModel
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Management
Imports Microsoft.Win32

Partial Module MainModule

    'Variablen Laufzeitinformation.
    Public FieldOptionsEnabled As Boolean = False, FieldContinueOnError As Boolean = False
    ''' <summary>
    ''' LogEntry writes to logtab only while this is True, so log calls made before the
    ''' configuration database is connected are dropped without any message.
    ''' </summary>
    Public dbConnected As Boolean = False
    ''' <summary>
    ''' When True, BMsgBox returns Ok without showing anything and ReportExTable stays silent;
    ''' callers that ask Yes/No, such as deleteQuery and deleteLink with verify, therefore see Ok
    ''' and take their decline branch.
    ''' </summary>
    Public Background As Boolean = False

    Public Const CreateIndex = False
    ''' <summary>
    ''' Row cap for the two FillDataGridView methods; values of zero or below are raised to 1 there.
    ''' Example: 1500 source rows with the value 1000 put 1000 rows in the grid.
    ''' </summary>
    Public MaxDisplayedRecords As Integer = 1000

    ''' <summary>
    ''' Filled by Format_SAP2SQL on its first call from the SQL_CHAR parameter plus "(", e.g.
    ''' "CHAR(" with the default, and reused afterwards, so a later change of that parameter is not
    ''' seen by Format_SAP2SQL in the same process.
    ''' </summary>
    Private CHAR_string As String = ""

    Public LinkName As String
    Public server As Sap = New Sap
    ''' <summary>
    ''' Shared ADODB connection to the configuration database holding links, fields, the query
    ''' tables and logtab; deleteQuery, deleteLink, Update_Dest, DBexec and the schema helpers work
    ''' through it, and the schema helpers fall back to it when no connection is passed.
    ''' </summary>
    Public WithEvents DataBase As Connection = New ConnectionClass
    ''' <summary>
    ''' Initialised once from LocalSettings when the module is first used.
    ''' </summary>
    Public ConnectionString As String = LocalSettings.ConnectionString
    ''' <summary>
    ''' FullLog selects the seven-column logtab insert in LogEntry and is switched off there after
    ''' the first failing insert; a non-empty LogDateFormat makes LogEntry store the date as
    ''' formatted text and cut the text to 255 characters.
    ''' </summary>
    Public FullLog As Boolean = False, LogDateFormat As String
    ''' <summary>
    ''' When set, Update_DestOld shows how many seconds building the row statements took.
    ''' </summary>
    Public CDebugging As Boolean
    ''' <summary>
    ''' When set, the exception handler of Update_DestOld skips its message box and only reports
    ''' through ReportException.
    ''' </summary>
    Public Direct_Copy As Boolean

    ''' <summary>
    ''' Codes written to logtab.styp, looked up with the LogTypes value as index, so the array order
    ''' must follow the enum order: LogTypeError gives "E", LogTypDebug gives "D".
    ''' </summary>
    Private sLogTypes() As String = New String() {"E", "A", "W", "I", "D"}
    ''' <summary>
    ''' The numeric order matters twice: it indexes sLogTypes and it is what LogEntry filters
    ''' against LocalSettings.DebugLevel.
    ''' </summary>
    Public Enum LogTypes
        LogTypeError
        LogTypAlarm
        LogTypWarning
        LogTypInformation
        LogTypDebug
        LogTypQuestion
    End Enum


    ''' <summary>
    ''' Liefert eine Liste aller installierten Anwendungen auf dem Rechner.
    ''' </summary>
    Public Function GetInstalledApps() As List(Of String)
        ' Reads the machine-wide uninstall key and returns one display name per subkey. In a
        ' 32-bit process the platform's registry redirection applies, so the entries seen are
        ' those of the process's own bitness view.
        Dim installedApps As New List(Of String)
        Dim registryKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(registryKey)
            ' A missing key gives an empty list, which the NCo checks below treat as not
            ' installed.
            If key Is Nothing Then Return installedApps
            For Each subKeyName As String In key.GetSubKeyNames()
                Using subKey As RegistryKey = key.OpenSubKey(subKeyName)
                    If subKey Is Nothing Then Continue For
                    Dim displayName As String = subKey.GetValue("DisplayName")?.ToString()
                    ' Subkeys without DisplayName are still added as "Unknown", so the list length
                    ' is the number of readable subkeys, not the number of named products.
                    If displayName Is Nothing Then displayName = "Unknown"
                    installedApps.Add(displayName)
                End Using
            Next
            Return installedApps
        End Using
    End Function

    Public Function IsAnyNCo31Installed() As Boolean
        ' Both sides are lowered with the invariant culture, making this a case-insensitive prefix
        ' test; this shorter 3.1 prefix also matches the x64 and x86 display names.
        Return GetInstalledApps().Any(Function(app) app.ToLowerInvariant().StartsWith("SAP .Net Connector 3.1".ToLowerInvariant()))
    End Function

    Public Function IsNCo31x64Installed() As Boolean
        ' Same prefix test restricted to the x64 display name; the registry is scanned again on
        ' every call.
        Return GetInstalledApps().Any(Function(app) app.ToLowerInvariant().StartsWith("SAP .NET Connector 3.1 for x64".ToLowerInvariant()))
    End Function

    Public Function IsNCo31x86Installed() As Boolean
        Return GetInstalledApps().Any(Function(app) app.ToLowerInvariant().StartsWith("SAP .NET Connector 3.1 for x86".ToLowerInvariant()))
    End Function

    ''' <summary>
    ''' Only the variant matching the running process is checked, so a machine with just the other
    ''' bitness installed is still reported as missing.
    ''' </summary>
    Public Function IsNco31Missing() As Boolean
        ' Check if NCo 3.1 is installed in either x86 or x64 version based on the current process architecture
        Dim isMissing As Boolean = True ' Default to True, assumes NCo 3.1 is missing unless proven otherwise

        If Environment.Is64BitProcess Then
            isMissing = Not IsNCo31x64Installed()
        Else
            isMissing = Not IsNCo31x86Installed()
        End If

        Return isMissing
    End Function

    Public Sub InformOnMissingNco(Optional ByVal WithoutLocalSettings As Object = False)
        ' WithoutLocalSettings is combined with Or, so passing True forces the check even when
        ' LocalSettings.UseNco is off; AndAlso keeps the registry scan from running when neither
        ' asks for it.
        If (LocalSettings.UseNco Or WithoutLocalSettings) AndAlso IsNco31Missing() Then
            ' NCo 3.1 is not installed on this system. Show warning message
            MessageBox.Show("SAP .Net Connector 3.1 seems to be missing. Older versions of the SAP .Net Connector are no longer fully supported. To avoid errors while using the .Net Connector please install the latest version of the SAP .Net Connector 3.1.")
        End If
    End Sub

    ''' <summary>
    ''' Maps the one-letter type from fields.typ to a column type: "N" and "P" give NUMBER, "D"
    ''' gives DATE, any other letter and DBNull (treated as "C") give the cached character prefix
    ''' with the length. Example: type "C" with length 10 and the default parameter gives
    ''' "CHAR(10)".
    ''' </summary>
    Public Function Format_SAP2SQL(ByVal SAP_format As Object, ByVal leng As Short) As Object
        If IsDBNull(SAP_format) = True Then SAP_format = "C"

        If CHAR_string = "" Then CHAR_string = mitatix_parameter("SQL_CHAR", "CHAR") & "("


        If SAP_format = "N" Then
            Format_SAP2SQL = "NUMBER"
        ElseIf SAP_format = "P" Then
            Format_SAP2SQL = "NUMBER"
        ElseIf SAP_format = "D" Then
            Format_SAP2SQL = "DATE"
        Else
            Format_SAP2SQL = CHAR_string & Trim(leng) & ")"
        End If
    End Function

    ''' <summary>
    ''' Builds a CREATE TABLE statement for the link iName from its fields rows, in id1 order and
    ''' skipping rows without destinationfield, then hands it to FormCreate instead of executing it.
    ''' Example: rows (COL1, C, 18) and (COL2, P, 13) for table T give "create table T ( COL1
    ''' CHAR(18), COL2 NUMBER)".
    ''' </summary>
    Public Sub CreateTable(ByVal iName As String, ByVal iTabName As String, ByRef Conn As Connection)
        Try
            Dim rs As New Recordset
            rs.ActiveConnection = DataBase
            rs.Open("select destinationfield, typ, length " &
                "from fields where fieldname = '" & Replace(iName, "'", "''") & "' " &
                "and destinationfield <> '' order by id1")

            ' Counts emitted columns only to decide when a comma is needed before the next one.
            Dim First = 1
            Dim sql = $"create table {iTabName} ("

            'Spalten erzeugen
            rs.MoveFirst()
            While rs.EOF = False

                If First > 1 Then sql += ","
                sql += (" " & Trim(rs.Fields(0).Value) & " ") & Format_SAP2SQL(rs.Fields(1).Value, rs.Fields(2).Value)
                First = First + 1
                rs.MoveNext()
            End While
            sql = sql & ")"

            ' The statement goes to FormCreate together with the target connection and its
            ' connection string; nothing is run against Conn here.
            FormCreate.ShowDialog(sql, Conn.ConnectionString, Conn)

        Catch ex As Exception
            ReportException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Query counterpart of CreateTable: columns come from queryfields and every column gets the
    ''' character type with its fieldlength. The SELECT has no ORDER BY, so the column order is the
    ''' order in which the provider returns the rows.
    ''' </summary>
    Public Sub CreateQueryTable(ByVal iName As String, ByVal iTabName As String, ByRef Conn As Connection)
        Try
            ' Read from the parameter on each call, unlike the cached prefix of Format_SAP2SQL.
            Dim SQLChar = mitatix_parameter("SQL_CHAR", "CHAR") & "("
            Dim rs As Recordset = DataBase.Execute("SELECT destinationfield, fieldlength FROM queryfields WHERE queryname = '" + Replace(iName, "'", "''") + "' and destinationfield <> ''")
            Dim sSqlb = New System.Text.StringBuilder
            sSqlb.Append("CREATE TABLE " + iTabName + " (")
            rs.MoveFirst()
            ' Walks RecordCount rows, moving the cursor once per row; n only decides the comma.
            For n = 0 To rs.RecordCount - 1
                If n <> 0 Then
                    sSqlb.Append(",")
                End If
                sSqlb.Append(Trim(rs.Fields("destinationfield").Value.ToString) + " " + SQLChar + rs.Fields("fieldlength").Value.ToString + ")")
                rs.MoveNext()
            Next
            sSqlb.Append(")")
            FormCreate.ShowDialog(sSqlb.ToString, Conn.ConnectionString, Conn)
        Catch ex As Exception
            ReportException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same statement as the connection overload, but shows the form modeless and fills
    ''' it directly: the SQL text, the ODBC name in LabelODBC, and DestConn cleared so no connection
    ''' object is handed over.
    ''' </summary>
    Public Sub CreateTable(ByVal iName As String, ByVal iTabName As String, ByVal iODBC As String)
        Try
            Dim rs As New Recordset
            rs.ActiveConnection = DataBase
            rs.Open("select destinationfield, typ, length " &
                "from fields where fieldname = '" & Replace(iName, "'", "''") & "' " &
                "and destinationfield <> '' order by id1")
            Dim First = 1
            Dim sql = $"create table {iTabName} ("

            rs.MoveFirst()
            While Not rs.EOF
                If First > 1 Then sql += ","
                sql += (" " & Trim(rs.Fields(0).Value) & " ") & Format_SAP2SQL(rs.Fields(1).Value, rs.Fields(2).Value)
                First = First + 1
                rs.MoveNext()
            End While

            sql += ")"

            FormCreate.Show()
            FormCreate.RichTextBoxSQLString.Text = sql
            FormCreate.LabelODBC.Text = iODBC
            FormCreate.DestConn = Nothing
        Catch ex As Exception
            ReportException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing becomes an empty string; everything else goes through Parsen, so callers can pass
    ''' SQL text that may be unset.
    ''' </summary>
    Public Function ReplaceDateParameter(s As String) As String
        If IsNothing(s) Then
            Return String.Empty
        Else
            Return Parsen(s)
        End If
    End Function

    ''' <summary>
    ''' Replaces one date placeholder in a SQL text with a value computed from today. Tokens without
    ''' a parenthesis use today; tokens with "(" carry a signed offset up to ")" counted in days,
    ''' days, months or years. Only the first occurrence of the chosen token is replaced, and any
    ''' failure returns the input unchanged.
    ''' </summary>
    Public Function Parsen(Eingabe As String) As String
        Dim sYear As String, sDate As String
        Dim dNewDate As Date
        Dim idate, idatem, iyear, iyearm As Short
        Dim ipdate, ipdatem, ipyear, ipyearm As Short
        Dim parameter As String = String.Empty
        ' InStr is 1-based and returns 0 when the token is absent; these positions act as flags
        ' and pick the branch below.
        idate = InStr(Eingabe, "#DATE") ' Heutiges Datum, Format yyyyMMdd
        idatem = InStr(Eingabe, "#SDATE") ' Heutiges Datum, Format dd.MM.yyyy
        iyear = InStr(Eingabe, "#YEAR") ' Heutiges Jahr
        iyearm = InStr(Eingabe, "#SMYEAR") ' Heutiges Jahr und Monat
        ipdate = InStr(Eingabe, "#(DATE") '' Beliebiges Datum
        ipdatem = InStr(Eingabe, "#(SDATE") '' Beliebiges Datum
        ipyear = InStr(Eingabe, "#(YEAR") '' Beliebiges Jahr
        ipyearm = InStr(Eingabe, "#(SMYEAR") '' Beliebiges Jahr mit Monat

        ' Each later match overwrites the earlier one, so with several different tokens present
        ' the one checked last here becomes the split point.
        If idate > 0 Then
            parameter = "#DATE"
        End If
        If idatem > 0 Then
            parameter = "#SDATE"
        End If
        If iyear > 0 Then
            parameter = "#YEAR"
        End If
        If iyearm > 0 Then
            parameter = "#SMYEAR"
        End If
        If ipdate > 0 Then
            parameter = "#(DATE"
        End If
        If ipdatem > 0 Then
            parameter = "#(SDATE"
        End If
        If ipyear > 0 Then
            parameter = "#(YEAR"
        End If
        If ipyearm > 0 Then
            parameter = "#(SMYEAR"
        End If

        Try
            If Not String.IsNullOrEmpty(parameter) Then
                If InStr(Eingabe, parameter) Then
                    ' The text is split around the first occurrence of the token; the plain tokens
                    ' use textAfter as it is.
                    Dim textBefore As String = Left(Eingabe, InStr(Eingabe, parameter) - 1)
                    Dim textAfter As String = Mid(Eingabe, InStr(Eingabe, parameter) + Len(parameter))
                    If idate > 0 Then      '' neue Variante 27.07.2005
                        ' #DATE becomes today in LocalSettings.DateFormat, via GetDate.
                        sDate = textBefore + GetDate(Today) + textAfter
                    ElseIf idatem > 0 Then 'sDate Datum (dd.MM.yyyy)
                        sYear = GetSDate(Today)
                        sDate = textBefore + sYear + textAfter
                    ElseIf iyearm > 0 Then 'Jahr und Monat verwenden (201003)
                        ' The month is zero-padded, so the result is always six digits: the year
                        ' followed by "03" for March.
                        sYear = CStr(Year(Today)) & Format(Month(Today), "00")
                        sDate = textBefore + sYear + textAfter
                    ElseIf iyear > 0 Then  'Nur Jahr verwenden (2010)
                        sYear = CStr(Year(Today))
                        sDate = textBefore + sYear + textAfter
                    ElseIf ipdate > 0 Then
                        Dim soffset As String = ""
                        textBefore = Left(Eingabe, InStr(Eingabe, parameter) - 1)
                        Dim restAfterTag As String = Mid(Eingabe, InStr(Eingabe, parameter) + Len(parameter))
                        soffset = Left(textAfter, InStr(textAfter, ")") - 1)
                        textAfter = Right(restAfterTag, restAfterTag.Length - soffset.Length - 1)

                        ' The offset string is converted implicitly, so "+3" and "-3" both work; a
                        ' non-numeric offset throws into the Catch.
                        dNewDate = Today.AddDays(soffset)

                        sDate = textBefore + GetDate(dNewDate) + textAfter
                    ElseIf ipdatem > 0 Then
                        Dim soffset As String = ""
                        textBefore = Left(Eingabe, InStr(Eingabe, parameter) - 1)
                        Dim restAfterTag As String = Mid(Eingabe, InStr(Eingabe, parameter) + Len(parameter))
                        soffset = Left(textAfter, InStr(textAfter, ")") - 1)
                        textAfter = Right(restAfterTag, restAfterTag.Length - soffset.Length - 1)

                        dNewDate = Today.AddDays(soffset)

                        sYear = GetSDate(dNewDate)
                        sDate = textBefore + sYear + textAfter
                    ElseIf ipyearm > 0 Then
                        Dim soffset As String = ""
                        textBefore = Left(Eingabe, InStr(Eingabe, parameter) - 1)
                        Dim restAfterTag As String = Mid(Eingabe, InStr(Eingabe, parameter) + Len(parameter))
                        soffset = Left(textAfter, InStr(textAfter, ")") - 1)
                        textAfter = Right(restAfterTag, restAfterTag.Length - soffset.Length - 1)

                        dNewDate = Today.AddMonths(soffset)

                        sYear = CStr(dNewDate.Year) & Format(dNewDate.Month, "00")
                        sDate = textBefore + sYear + textAfter
                    ElseIf ipyear > 0 Then
                        Dim soffset As String = ""
                        textBefore = Left(Eingabe, InStr(Eingabe, parameter) - 1)
                        Dim restAfterTag As String = Mid(Eingabe, InStr(Eingabe, parameter) + Len(parameter))
                        soffset = Left(textAfter, InStr(textAfter, ")") - 1)
                        textAfter = Right(restAfterTag, restAfterTag.Length - soffset.Length - 1)

                        dNewDate = Today.AddYears(soffset)

                        sYear = CStr(dNewDate.Year)
                        sDate = textBefore + sYear + textAfter
                    Else
                        Return Eingabe
                    End If
                Else
                    Return Eingabe
                End If
                Return sDate
            End If
        Catch ex As Exception
            ' Conversion errors from a bad offset or an impossible date end here and leave the SQL
            ' text unchanged.
            Return Eingabe
        End Try
        Return Eingabe
    End Function

    ''' <summary>
    ''' Removes a query and its rows in queryfields, queryfilter (matched on its query column) and
    ''' queryselectionfields. Returns False when the user declines or a delete throws; the
    ''' statements run one by one outside a transaction, so deletes that already succeeded stay
    ''' done.
    ''' </summary>
    Public Function deleteQuery(queryName As String, Optional verify As Boolean = False) As Boolean
        deleteQuery = False
        If verify = True Then
            ' The prompt is assembled from two language-pack fragments around the query name; in
            ' Background mode BMsgBox returns Ok, which counts as a refusal here.
            If BMsgBox(Language.LanguageMsgBox(LocalSettings.CurrentLanguagePack)("DeleteQueryVerification1") & queryName & Language.LanguageMsgBox(LocalSettings.CurrentLanguagePack)("DeleteQueryVerification2"), vbYesNo, CStr(Language.LanguageMsgBox(LocalSettings.CurrentLanguagePack)("DeleteVerificationHeader"))) <> vbYes Then
                Return False
            End If
        End If
        Try
            DataBase.Execute("delete from query where queryname = '" & Replace(queryName, "'", "''") & "'")
            DataBase.Execute("delete from queryfields where queryname = '" & Replace(queryName, "'", "''") & "'")
            DataBase.Execute("delete from queryfilter where query = '" & Replace(queryName, "'", "''") & "'")
            DataBase.Execute("delete from queryselectionfields where queryname = '" & Replace(queryName, "'", "''") & "'")
            Return True
        Catch ex As Exception
            ReportException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Removes a link, the job steps whose stepname equals the link name, and its field mappings,
    ''' under the same confirmation and return rules as deleteQuery.
    ''' </summary>
    Public Function deleteLink(linkName As String, Optional verify As Boolean = False) As Boolean
        deleteLink = False
        If verify = True Then
            If BMsgBox(Language.LanguageMsgBox(LocalSettings.CurrentLanguagePack)("DeleteLinkVerification1") & linkName & Language.LanguageMsgBox(LocalSettings.CurrentLanguagePack)("DeleteLinkVerification2"), vbYesNo, CStr(Language.LanguageMsgBox(LocalSettings.CurrentLanguagePack)("DeleteVerificationHeader"))) <> vbYes Then
                Return False
            End If
        End If
        Try
            DataBase.Execute("delete from links where linkname = '" & Replace(linkName, "'", "''") & "'")
            DataBase.Execute("delete from jobsteps where stepname = '" & Replace(linkName, "'", "''") & "'")
            DataBase.Execute("delete from fields where fieldname = '" & Replace(linkName, "'", "''") & "'")
            Return True
        Catch ex As Exception
            ReportException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Entry point for writing the rows read for a link. Reads the links row, picks the write path
    ''' from its updatemode, and returns an empty string on success or a message or error text
    ''' otherwise. Each ChangesList item must carry the fixed-width record under the key "WA".
    ''' </summary>
    Public Function Update_Dest(ByVal LinkName As String,
                                ByRef ChangesList As List(Of Dictionary(Of String, String)),
                                Optional customodbc As String = "",
                                Optional StepValue As Integer = 0
                                ) As String

        Dim LinkInformationReco As ADODB.Recordset

        'Default ist OLD!
        Dim UpdateMode As String = "Default"
        Try
            'Prüfen welcher Modus verwendet werden soll.
            LinkInformationReco = DataBase.Execute("select * from links where linkname = '" & Replace(LinkName, "'", "''") & "'")

            ' An unknown link is logged as an error and returns a translated message without
            ' touching any destination.
            If LinkInformationReco.RecordCount = 0 Then
                LogEntry("Link not found '" & LinkName & "'", LogTypes.LogTypeError)
                Return translate("Link not found '") & LinkName & "'"
            End If

            ' DatabaseColumnExists only knows what DbVersionCheck recorded, so before that check
            ' the column is assumed to exist. DBNull or an empty value keeps "Default".
            If DatabaseColumnExists("links", "updatemode") Then
                If Not IsDBNull(LinkInformationReco.Fields("updatemode").Value) AndAlso Not LinkInformationReco.Fields("updatemode").Value.Equals("") Then
                    UpdateMode = LinkInformationReco.Fields("updatemode").Value
                End If
            End If
        Catch ex As Exception
            ' A failed lookup is logged without a dialog, and dispatch still proceeds with
            ' "Default".
            ReportException(ex, True)
        End Try

        ' Only these two values choose the bulk path; every other value, including
        ' "CreateIndexes", goes to Update_DestOld, which reads UpdateMode itself.
        If UpdateMode = "ADO.NET" Or UpdateMode = "ADO.NET.BULK" Then

            Return Update_DestNew(LinkName, ChangesList, LinkInformationReco, UpdateMode, customodbc, StepValue)
        Else
            Return Update_DestOld(LinkName, ChangesList, LinkInformationReco, UpdateMode, customodbc, StepValue)
        End If

    End Function

    ''' <summary>
    ''' Writes the ChangesList rows into the destination table over ADODB, cutting each "WA" string
    ''' into fields by the lengths of the link's fields rows in id1 order. With update mode off
    ''' every row is inserted. With update mode on, rows are merged by key through
    ''' UpdateTableFromDictionary, unless mode "CreateIndexes" finds or creates an index on exactly
    ''' the key columns; then each row is looked up and updated or inserted. Returns "", "ErrorCode
    ''' n" or "Exception: message".
    ''' </summary>
    Public Function Update_DestOld(ByVal LinkName As String,
                                ByRef ChangesList As List(Of Dictionary(Of String, String)),
                                ByVal LinkInformationReco As Recordset,
                                ByVal UpdateMode As String,
                                Optional customodbc As String = "",
                                Optional StepValue As Integer = 0
                                ) As String

        'Schnittstelle Quelle-Ziel
        ' - übernimmt Datensätze des Quellreferenzprogramms und aktualisiert
        '   die Zieldatenbank
        Dim tmp_fieldString As String
        Dim valuesString As String
        Dim fieldsReco As Recordset

        '---------------
        'Declaration of variables.
        '------------------
        Dim dest_fields As List(Of Dictionary(Of String, String)) = New List(Of Dictionary(Of String, String))

        '---------------

        Dim absatz = 0, WhereAnteil As Integer = 0
        ' Destination connection, opened below from the link or customodbc and closed before every
        ' return.
        Dim dba As New ConnectionClass
        ' Collects distinct exceptions with their counts; shown once by ReportExTable near the
        ' end.
        Dim exTable As Hashtable = New Hashtable
        Dim updateSql As String
        Dim transact As Boolean

        ' Trimmed destination names of the fields marked iskey; filled only when update mode is
        ' on.
        Dim updateKeyList As New HashSet(Of String)
        ' Fields flagged senddefault: their values are written even when they look like a zero
        ' date or zero time, while other fields with such values are left out of the statements.
        Dim ExpandList As New List(Of String)
        ' Row statements collected while executelist is on; they run after the row loop, so the
        ' existence checks of the keyed row path all see the table as it was before this call.
        Dim ExecuteList As New List(Of String)
        ' 0 means success; 1 no key fields, 2 index creation failed, 4 a row failed, 5 a collected
        ' statement failed. Any non-zero value skips sql2 and rolls back an open transaction.
        Dim Errorcode = 0
        ' With the default "X" statements are collected unless the parameter is set to something
        ' else; SquareBracket defaults to off.
        Dim ExpandExecuteList As Boolean = mitatix_parameter("executelist", "X") = "X"
        Dim SquareBracket = mitatix_parameter("SquareBracket", "") = "X"
        Try
            ' With a client-side cursor, recordsets returned by dba.Execute report RecordCount,
            ' which the keyed row path uses to choose between UPDATE and INSERT.
            If mitatix_parameter("DestConn.CursorLocation", "X") = "X" Then
                dba.CursorLocation = CursorLocationEnum.adUseClient
            End If

            Dim fieldsSql As String

            ' ---------------
            ' Ziel-Tabelle und Datenbank bestimmen.
            ' ---------------
            fieldsSql = "select destinationfield, length from fields where fieldname = '" & Replace(LinkName, "'", "''") & "' and not destinationfield = '' order by id1"
            ' These rows define the layout of the "WA" string: their id1 order and lengths fix the
            ' offset of every field.
            fieldsReco = DataBase.Execute(fieldsSql)

            fieldsReco.MoveFirst()

            'Feldinformationen aus der Tabelle fields in die Liste schreiben.
            While fieldsReco.EOF = False
                Dim fieldRow As New Dictionary(Of String, String)
                For Each fi In fieldsReco.Fields
                    ' Each row becomes a dictionary holding destinationfield and length as
                    ' strings; both are read by name later.
                    fieldRow.Add(fi.Name, fi.Value)
                Next
                dest_fields.Add(fieldRow)
                fieldsReco.MoveNext()
            End While

            ' ---------------
            'Prüfen ob Update oder transact gesetzt ist.
            ' ---------------
            If Not IsDBNull(LinkInformationReco.Fields("transact").Value) Then
                ' The transact column may hold a boolean or text; True, or "1" after trimming,
                ' enables a transaction, while DBNull disables it.
                If LinkInformationReco.Fields("transact").Value = True Then
                    transact = True
                Else
                    transact = Trim(LinkInformationReco.Fields("transact").Value) = "1"
                End If
            Else
                transact = False
            End If
            'SQL Steps ausführen. =-------------------
            Dim Sql1ToExecute As String

            ' StepValue selects the extra SQL: 0 runs sql1 and sql2, 1 only sql1, 3 only sql2, and
            ' any other value neither; the row transfer itself runs in every case.
            If StepValue = 0 OrElse StepValue = 1 Then
                If Not IsDBNull(LinkInformationReco.Fields("sql1").Value) Then
                    Sql1ToExecute = Trim(LinkInformationReco.Fields("sql1").Value)
                Else
                    Sql1ToExecute = ""
                End If
            Else
                Sql1ToExecute = ""
            End If

            Dim Sql2ToExecute As String

            If StepValue = 0 OrElse StepValue = 3 Then
                If Not IsDBNull(LinkInformationReco.Fields("sql2").Value) Then
                    Sql2ToExecute = Trim(LinkInformationReco.Fields("sql2").Value)
                Else
                    Sql2ToExecute = ""
                End If
            Else
                Sql2ToExecute = ""
            End If

            Dim Tablename As String = Trim(LinkInformationReco.Fields("destinationtable").Value)
            Dim destinationDB As String = Trim(LinkInformationReco.Fields("destinationodbc").Value)

            ' A non-empty customodbc replaces the link's destinationodbc, both for opening and for
            ' the value kept in destinationDB.
            If customodbc = "" Then
                dba.Open(destinationDB)
            Else
                dba.Open(customodbc)
                destinationDB = customodbc
            End If


            ' Begun before sql1, so sql1, all row statements and sql2 share one transaction.
            If transact = True Then dba.BeginTrans()

            ' endtime is taken before the collected statements run, so the CDebugging figure
            ' covers building those statements, not executing them.
            Dim starttime As DateTime = Now
            Dim updateModeAktive As Boolean = False

            ''-------------------------------------------------
            '--- Checking Update Mode.
            '------------------------------------------------

            If FieldOptionsEnabled Then

                'Check if MITATIX should updates. if Field missing disable update mode.
                If Not IsDBNull(LinkInformationReco.Fields("checkupdate").Value) AndAlso LinkInformationReco.Fields("checkupdate").Value = "1" Then
                    ' checkupdate "1" turns on update mode; without key fields the link then fails
                    ' below before sql1 runs.
                    updateModeAktive = True

                    'Getting Fields which are used as primary keys whilst updating.
                    Dim resk As ADODB.Recordset = DataBase.Execute("SELECT * FROM fields WHERE iskey = '1' AND fieldname = '" & Replace(LinkName, "'", "''") & "' AND NOT destinationfield = ''")

                    ' No key fields with update mode on is fatal: error code 1, rollback, close
                    ' and return, with the message also shown through LMsgBox.
                    If resk.RecordCount > 0 Then
                        resk.MoveFirst()
                        While resk.EOF = False
                            updateKeyList.Add(resk.Fields("destinationfield").Value.Trim)
                            resk.MoveNext()
                        End While
                    Else
                        Errorcode = 1
                        LMsgBox("Checking of key fields is enabled, but there are no fields marked as key. Could not update. Please edit query or table structure.")
                        If transact = True Then dba.RollbackTrans()
                        dba.Close()
                        Return translate("Checking of key fields is enabled, but there are no fields marked as key. Could not update. Please edit query or table structure.")
                    End If
                End If

                'Get fields where the default-value should not be overwritten.
                Dim ExpandFieldRes As ADODB.Recordset = DataBase.Execute("SELECT * FROM fields WHERE senddefault = '1' AND fieldname = '" & Replace(LinkName, "'", "''") & "' AND NOT destinationfield = ''")
                ' Fills ExpandList from the senddefault flag; an empty result means no field is
                ' exempt from skipping.
                If ExpandFieldRes.RecordCount > 0 Then
                    ExpandFieldRes.MoveFirst()

                    While ExpandFieldRes.EOF = False
                        ExpandList.Add(ExpandFieldRes.Fields("destinationfield").Value.trim)
                        ExpandFieldRes.MoveNext()
                    End While
                End If
                ExpandFieldRes.Close()
            Else
                ' Without the option columns, update mode stays off and every mapped field is
                ' added to ExpandList as if it were flagged send-default.
                LogEntry("Field senddefault as boolean missing in table fields. Please add or contact support@vendor.example.  (New Verion: 2.1.4.*)", LogTypes.LogTypeError)
                For i = 0 To dest_fields.Count - 1
                    ExpandList.Add(dest_fields(i)("destinationfield").Trim)
                Next
            End If

            ' indexList maps index name to (ordinal position as text to column info);
            ' destschemaTable maps column name to its schema values, read for DATA_TYPE and
            ' CHARACTER_MAXIMUM_LENGTH.
            Dim indexList = CreateIndexSchemaTable(Tablename, {}, dba)
            Dim destschemaTable = CreateSchemaTable(Tablename, {"DATA_TYPE", "CHARACTER_MAXIMUM_LENGTH"}, dba)

            'SQL-Command 1 ausführen
            If Sql1ToExecute.Length > 0 Then
                ' sql1 gets its date placeholders replaced by Parsen before it runs on the
                ' destination.
                dba.Execute(Parsen(Sql1ToExecute))
            End If
            ' The recordset received from Update_Dest is closed here and cannot be read by the
            ' caller afterwards.
            LinkInformationReco.Close()

            Dim indexexists As Boolean = False

            'Check if indexes exist which match the keys.
            If updateModeAktive AndAlso UpdateMode = "CreateIndexes" Then
                ' An index qualifies when its column count equals the key count, or its first
                ' column row says UNIQUE, and every one of its columns is a key. With keys {A, B}:
                ' index (A, B) qualifies, unique (A) qualifies, non-unique (A) and (A, C) do not.
                ' An error on one index only skips that index.
                For Each f In indexList.Keys
                    Try
                        Dim indexOK As Boolean = False
                        'Check if index contains the right amount of fields.
                        If indexList(f).count = updateKeyList.Count OrElse indexList(f)("1")("UNIQUE").tolower.Equals("true") Then
                            indexOK = True
                        End If

                        'Check if index contains fields which are not listed in updateKeyList.
                        If indexOK Then
                            For Each e In indexList(f).Keys
                                If Not updateKeyList.Contains(indexList(f)(e)("COLUMN_NAME")) Then
                                    indexOK = False
                                End If
                            Next
                        End If

                        'If in this run are key-only indexes found, this index is use to improve 
                        If indexOK Then
                            indexexists = True
                            Exit For
                        End If

                    Catch ex As Exception

                    End Try
                Next
                ' When no index qualifies, one is created on the key columns in set order and the
                ' index list is read and checked again, so indexexists becomes True only if the
                ' database now reports a matching index.
                If indexexists = False Then
                    Try
                        ' The name is "MITATIX" followed by year, month, day, hour, minute and
                        ' second without zero padding.
                        Dim indexName = "MITATIX" & DateTime.Now.Year.ToString & DateTime.Now.Month.ToString & DateTime.Now.Day.ToString & DateTime.Now.Hour.ToString & DateTime.Now.Minute.ToString & DateTime.Now.Second.ToString()
                        Dim indextext As String = "("
                        For ft = 0 To updateKeyList.Count - 1
                            indextext &= updateKeyList(ft) & ","
                        Next
                        ' Drops the trailing comma: keys A and B give "(A,B)".
                        indextext = indextext.Substring(0, indextext.Length - 1) & ")"

                        ' A failure here sets error code 2; the rows are still written, but sql2
                        ' is skipped and an open transaction is rolled back.
                        dba.Execute("CREATE INDEX " & indexName & " ON " & Tablename & " " & indextext)
                    Catch ex As Exception
                        Errorcode = 2
                        ReportException(ex, True)
                    End Try

                    indexList = CreateIndexSchemaTable(Tablename, {}, dba)

                    For Each f In indexList.Keys
                        Try
                            Dim indexOK As Boolean = False
                            'Check if index contains the right amount of fields.
                            If indexList(f).count = updateKeyList.Count OrElse indexList(f)("1")("UNIQUE").tolower.Equals("true") Then
                                indexOK = True
                            End If

                            'Check if index contains fields which are not listed in updateKeyList.
                            If indexOK Then
                                For Each e In indexList(f).Keys
                                    If Not updateKeyList.Contains(indexList(f)(e)("COLUMN_NAME")) Then
                                        indexOK = False
                                    End If
                                Next
                            End If

                            'If in this run are key-only indexes found, this index is use to improve 
                            If indexOK Then
                                indexexists = True
                                Exit For
                            End If

                        Catch ex As Exception

                        End Try
                    Next
                End If
            End If

            ''----------------------------------------------------------
            'Check if Index exists on Key fields. If not: do none-key mode
            ''----------------------------------------------------------

            If updateModeAktive AndAlso Not indexexists Then

                ' Pairs each key column with its character length from the destination schema;
                ' each key part is padded to that width so the concatenated key keeps the parts
                ' apart.
                Dim keyFieldLengths As New List(Of KeyValuePair(Of String, Integer))

                For i = 0 To updateKeyList.Count - 1
                    keyFieldLengths.Add(New KeyValuePair(Of String, Integer)(updateKeyList(i), destschemaTable(updateKeyList(i))("CHARACTER_MAXIMUM_LENGTH")))
                Next
                ' Composite key to row values; the first row per key is kept and later rows with
                ' the same key are dropped.
                Dim keyedChanges As New Dictionary(Of String, Dictionary(Of String, String))
                Dim tmp_dicindex As String = ""

                For At = 0 To ChangesList.Count - 1
                    Try
                        tmp_dicindex = ""
                        Dim rowEntry As New Dictionary(Of String, String)
                        'Create Dictionary row value
                        Dim totalString As Short = 0

                        'Add fields to Dictionary rowEntries
                        For Fld = 0 To dest_fields.Count - 1
                            Dim fieldo = Trim(dest_fields(Fld)("destinationfield"))
                            Dim feldtype As UShort = destschemaTable(fieldo)("DATA_TYPE")

                            ' Mid cuts the field at the running offset: lengths 4 and 3 give
                            ' Mid(WA, 1, 4) and Mid(WA, 5, 3). The value is trimmed and
                            ' apostrophes become backticks. The running offset is a Short, so it
                            ' cannot exceed 32767.
                            Dim resString As String = Replace(Trim(Mid(ChangesList(At)("WA"), totalString + 1, dest_fields(Fld)("length"))), "'", "`")
                            If IsNothing(resString) Then
                                resString = String.Empty
                            End If

                            Dim ignore As Boolean = False
                            ignore = Not ExpandList.Contains(fieldo)
                            ' Only the zero-time and zero-date forms are skipped; empty strings
                            ' and zero numbers are still written.
                            ignore = ignore AndAlso (SAPStringIsDefault(resString, "T") Or SAPStringIsDefault(resString, "D"))

                            If Not ignore Then
                                rowEntry.Add(fieldo, resString)
                            End If
                            totalString += dest_fields(Fld)("length")
                        Next
                        'Create Dictionary index
                        tmp_dicindex = ""
                        For f = 0 To keyFieldLengths.Count - 1
                            ' With keys A (length 4) and B (length 3) and values "12" and "X", the
                            ' key is "12  X  ". A key field skipped as default is missing from
                            ' rowEntry, so the lookup throws and that row is recorded in exTable
                            ' and not written.
                            tmp_dicindex &= ExpandString(rowEntry(keyFieldLengths(f).Key), keyFieldLengths(f).Value)
                        Next
                        If Not keyedChanges.ContainsKey(tmp_dicindex) Then keyedChanges.Add(tmp_dicindex, rowEntry)
                    Catch ex As Exception
                        'Handle Exception
                        ExceptionTableEntry(exTable, ex, True)
                    End Try
                Next
                ' Merges the keyed rows into the destination table using the same key layout.
                UpdateTableFromDictionary(Tablename, keyedChanges, dba, destschemaTable, keyFieldLengths)
            Else
                'Update record in Non-Update mode!
                Dim records_read_updt As Integer = 0

                ' Row path for update mode with a matching index, and for plain inserts when
                ' update mode is off.
                For Datensatz_entry = 0 To ChangesList.Count - 1
                    records_read_updt += 1
                    Try
                        'If update-mode is set to update, try to update, else try to insert. This may cause an abort.
                        If updateModeAktive Then

                            ' Seven characters long, which BuildConditionString treats as empty,
                            ' so the first key condition is appended without AND.
                            Dim WhereString = " WHERE "

                            'Iterate through table structure
                            If SquareBracket Then
                                tmp_fieldString = "insert into [" & Tablename & "] ("
                                valuesString = "values("
                                updateSql = "Update [" & Tablename & "] SET "
                            Else
                                tmp_fieldString = "insert into " & Tablename & " ("
                                valuesString = "values("
                                updateSql = "Update " & Tablename & " SET "
                            End If

                            Dim totalString As Short = 0
                            Absatz = 0
                            WhereAnteil = 0

                            For fldentry = 0 To dest_fields.Count - 1
                                'Get change from changesList
                                Dim fieldo = Trim(dest_fields(fldentry)("destinationfield"))
                                Dim feldtype As UShort = destschemaTable(fieldo)("DATA_TYPE")
                                Dim resString As String = Replace(Trim(Mid(ChangesList(Datensatz_entry)("WA"), totalString + 1, dest_fields(fldentry)("length"))), "'", "`")

                                If IsNothing(resString) Then resString = String.Empty

                                'Apply Changes to insert/update string.
                                Dim ignore As Boolean = False

                                ' Same skip rule as the keyed merge: only zero-time and zero-date
                                ' values of fields not in ExpandList are left out.
                                If ExpandList.Contains(fieldo) = False AndAlso (SAPStringIsDefault(resString, "T") Or SAPStringIsDefault(resString, "D")) Then
                                    ignore = True
                                End If
                                If Not ignore Then
                                    ' Absatz records whether a column was already emitted, to
                                    ' place commas in the three statements built side by side.
                                    If Absatz > 0 Then
                                        tmp_fieldString = (tmp_fieldString & ", ")
                                        valuesString = (valuesString & ", ")
                                        updateSql &= ", "
                                    Else
                                        Absatz = 1
                                    End If
                                    If SquareBracket Then
                                        tmp_fieldString = (tmp_fieldString & "[" & fieldo & "]")
                                        valuesString = (valuesString & "'" & resString & "'")
                                        updateSql &= "[" & fieldo + "] = '" & resString & "'"
                                    Else
                                        tmp_fieldString = (tmp_fieldString & fieldo)
                                        valuesString = valuesString & "'" & resString & "'"
                                        updateSql &= fieldo & " = '" & resString & "'"
                                    End If
                                End If
                                ' Key fields enter the WHERE clause even when skipped; a skipped
                                ' key compares as IS NULL, e.g. a zero date in key D gives "D IS
                                ' NULL".
                                If updateKeyList.Contains(fieldo) Then
                                    If ignore Then
                                        resString = Nothing
                                    End If
                                    ' The destination column type from the schema decides quoting
                                    ' and date formatting through convertDTE.
                                    BuildConditionString(WhereString, fieldo, resString, feldtype, SquareBracket)
                                    WhereAnteil = 1
                                End If
                                totalString = totalString + dest_fields(fldentry)("length")
                            Next

                            ' With columns and a key condition, a SELECT on the key decides
                            ' between UPDATE with the same WHERE and INSERT.
                            If Absatz > 0 And WhereAnteil > 0 Then
                                Dim reco_Check As Recordset
                                If SquareBracket Then
                                    reco_Check = dba.Execute("SELECT * FROM [" & Tablename & "]" & WhereString)
                                Else
                                    reco_Check = dba.Execute("SELECT * FROM " & Tablename & " " & WhereString)
                                End If

                                If reco_Check.RecordCount > 0 Then
                                    If ExpandExecuteList Then
                                        ExecuteList.Add(updateSql + WhereString)
                                    Else
                                        dba.Execute(updateSql + WhereString)
                                    End If
                                Else
                                    If ExpandExecuteList Then
                                        ExecuteList.Add(tmp_fieldString & ") " & valuesString & ")")
                                    Else
                                        dba.Execute(tmp_fieldString & ") " & valuesString & ")")
                                    End If
                                End If

                            ElseIf Absatz > 0 Then
                                ' Without a key condition the row is only inserted.
                                If ExpandExecuteList Then
                                    ExecuteList.Add(tmp_fieldString & ") " & valuesString & ")")
                                Else
                                    dba.Execute(tmp_fieldString & ") " & valuesString & ")")
                                End If
                            End If

                        Else
                            'Insert data
                            If SquareBracket Then
                                tmp_fieldString = "insert into [" & Tablename & "] ("
                            Else
                                tmp_fieldString = "insert into " & Tablename & " ("
                            End If
                            valuesString = "values("
                            Dim offset As Short
                            Dim fieldIndex As Integer
                            'Field list
                            offset = 0
                            Absatz = 0
                            fieldIndex = 0
                            Do While dest_fields.Count > fieldIndex
                                Dim ignore As Boolean = False
                                Dim fieldo = dest_fields(fieldIndex)("destinationfield")
                                Dim resString As String = Replace(Trim(Mid(ChangesList(Datensatz_entry)("WA"), offset + 1, dest_fields(fieldIndex)("length"))), "'", "`")
                                If IsNothing(resString) Then
                                    resString = String.Empty
                                End If
                                ' On this path an empty ExpandList disables skipping altogether.
                                If ExpandList.Count <> 0 AndAlso ExpandList.Contains(fieldo) = False AndAlso (SAPStringIsDefault(resString, "T") Or SAPStringIsDefault(resString, "D")) Then
                                    ignore = True
                                End If

                                If Not ignore Then
                                    If Absatz > 0 Then
                                        tmp_fieldString = (tmp_fieldString & ", ")
                                        valuesString = (valuesString & ", ")
                                    Else
                                        Absatz = 1
                                    End If

                                    ' Column names on this path are always bracketed, whatever
                                    ' SquareBracket says; only the table name follows the setting.
                                    tmp_fieldString = (tmp_fieldString & "[" & Trim(dest_fields(fieldIndex)("destinationfield")) & "]")
                                    valuesString = (valuesString & "'" & resString & "'")
                                End If
                                offset = offset + dest_fields(fieldIndex)("length")
                                fieldIndex = fieldIndex + 1
                            Loop
                            tmp_fieldString = (tmp_fieldString & ") " & valuesString & ")")
                            Dim emptyInsertSql As String
                            If SquareBracket Then
                                emptyInsertSql = "insert into [" & Tablename & "] ()values()"
                            Else
                                emptyInsertSql = "insert into " & Tablename & " ()values()"
                            End If
                            If Not tmp_fieldString.Equals(emptyInsertSql) Then
                                If ExpandExecuteList Then
                                    ExecuteList.Add(tmp_fieldString)
                                Else
                                    dba.Execute(tmp_fieldString)
                                End If
                            End If
                        End If

                    Catch ex As Exception
                        ' The first failing row stops the loop; statements already collected still
                        ' run below, and the non-zero code then rolls back an open transaction.
                        ' Without a transaction, rows already written remain.
                        Errorcode = 4
                        ExceptionTableEntry(exTable, ex)
                        Exit For
                    End Try
                    Funktionen.debug_print("data record " & records_read_updt & " @ " & DateTime.Now, "C")

                Next
            End If

            fieldsReco.Close()

            Dim endtime As DateTime = Now

            ' The first failing collected statement sets code 5 and stops the rest.
            If ExpandExecuteList Then
                For i = 0 To ExecuteList.Count - 1
                    Try
                        dba.Execute(ExecuteList(i))
                    Catch ex As Exception
                        Errorcode = 5
                        ExceptionTableEntry(exTable, ex, True)
                        Exit For
                    End Try
                Next
            End If

            If CDebugging Then BMsgBox(DateDiff(DateInterval.Second, starttime, endtime) & " seconds", MsgBoxStyle.OkOnly, "mitatix")

            '-------------------
            ' SQL-Command 2 ausführen
            '-------------------

            If Sql2ToExecute.Length > 0 And Errorcode = 0 Then
                ' sql2 runs only after an error-free transfer, again with date placeholders
                ' replaced.
                dba.Execute(Parsen(Sql2ToExecute))
            End If
            ' Commit and rollback are decided by the same Errorcode that controls sql2.
            If transact = True And Errorcode = 0 Then dba.CommitTrans()
            If transact = True And Errorcode <> 0 Then dba.RollbackTrans()

            LogEntry("Link '" & LinkName & "'finished successfully", LogTypes.LogTypInformation)
            ReportExTable(exTable)
            dba.Close()
            ' The message box for a non-zero code is still suppressed in Background mode through
            ' BMsgBox.
            If Errorcode = 0 Then
                Return ""
            Else
                BMsgBox(translate("Link ") & "'" & LinkName & "'" & translate(" finished with error.") & Errorcode)
                Return "ErrorCode " & Errorcode

            End If

        Catch ex As Exception
            ' Unexpected exceptions roll back only while the connection is still open, then close
            ' it; the text returned starts with "Exception: ".
            If transact = True Then
                If Direct_Copy = False Then
                    BMsgBox(ex.Message & " Transaction Rollback!", MsgBoxStyle.Critical)
                End If
                If dba.State = ObjectStateEnum.adStateOpen Then dba.RollbackTrans()
                ReportException(ex)
            Else
                If Direct_Copy = False Then
                    BMsgBox(ex.Message, MsgBoxStyle.Critical)
                End If
                ReportException(ex)
            End If
            If dba.State = ObjectStateEnum.adStateOpen Then dba.Close()
            Return "Exception: " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Bulk path: builds a DataTable with one text column per mapped field, fills one row per
    ''' ChangesList item by cutting "WA" exactly like Update_DestOld, and writes all rows with one
    ''' SqlBulkCopy. No sql1 or sql2, transaction, key merge or default skipping takes place here.
    ''' Returns "" or the exception message.
    ''' </summary>
    Public Function Update_DestNew(ByVal LinkName As String,
                                ByRef ChangesList As List(Of Dictionary(Of String, String)),
                                ByVal LinkInformationReco As Recordset,
                                ByVal UpdateMode As String,
                                Optional customodbc As String = "",
                                Optional StepValue As Integer = 0
                                ) As String

        Try
            Dim dt As New DataTable
            Dim DestColumnList As New List(Of Dictionary(Of String, String))

            ' ---------------
            ' Ziel-Tabelle und Datenbank bestimmen.
            ' ---------------
            Dim Tablename As String = Trim(LinkInformationReco.Fields("destinationtable").Value)
            Dim destinationDB As String = Trim(LinkInformationReco.Fields("destinationodbc").Value)
            ' The value is used as a SqlClient connection string below, so for these modes
            ' destinationodbc or customodbc must be in that form.
            If customodbc <> "" Then destinationDB = customodbc

            ' Columns and field list are filled in the same loop, so column index fi matches
            ' DestColumnList(fi).
            BuildFieldListStruct(LinkName, dt, DestColumnList)

            For Ai = 0 To ChangesList.Count - 1
                Dim totalstring As Short = 0
                Dim dr As DataRow = dt.NewRow

                For fi = 0 To DestColumnList.Count - 1
                    'Create List: SAP fields to T3 fields
                    Dim fieldo = DestColumnList(fi)("destinationfield")

                    Dim resString As String = Replace(Trim(Mid(ChangesList(Ai)("WA"), totalstring + 1, DestColumnList(fi)("length"))), "'", "`")
                    If IsNothing(resString) Then resString = String.Empty

                    ' Empty fields are written as empty strings, not DBNull.
                    dr(fi) = resString
                    totalstring += DestColumnList(fi)("length")
                Next
                dt.Rows.Add(dr)
            Next

            Using dbconn As New SqlClient.SqlConnection(destinationDB)

                dbconn.Open()
                ' Without column mappings SqlBulkCopy matches columns by position, so the id1
                ' order of the fields rows must follow the column order of the destination table.
                Using bulk As New SqlClient.SqlBulkCopy(dbconn)
                    bulk.DestinationTableName = Tablename
                    bulk.WriteToServer(dt)
                End Using

            End Using

            Return ""

        Catch ex As Exception
            ReportException(ex)
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Shares the fields query with Update_DestOld. Each destinationfield is added as a
    ''' string-typed DataTable column; a destination name listed twice makes the DataTable throw a
    ''' duplicate-name exception.
    ''' </summary>
    Private Sub BuildFieldListStruct(LinkName As String, ByRef dt As DataTable, ByRef DbFieldInformationList As List(Of Dictionary(Of String, String)))
        Dim fieldsSql = "select destinationfield, length from fields where fieldname = '" & Replace(LinkName, "'", "''") & "' and not destinationfield = '' order by id1"
        Dim fieldsReco As ADODB.Recordset = DataBase.Execute(fieldsSql)

        fieldsReco.MoveFirst()

        'Feldinformationen aus der Tabelle fields in die Liste schreiben.
        While fieldsReco.EOF = False
            Dim tempDic As New Dictionary(Of String, String)
            For Each fi In fieldsReco.Fields
                tempDic.Add(fi.Name, fi.Value)
            Next

            dt.Columns.Add(fieldsReco.Fields("destinationfield").Value)
            DbFieldInformationList.Add(tempDic)
            fieldsReco.MoveNext()
        End While
    End Sub

    ''' <summary>
    ''' Merges keyed rows into DestTableName over one recordset of the whole table. Each existing
    ''' row's key is built like the dictionary keys, with values padded or cut to the KeyList
    ''' lengths; matching rows get their fields overwritten, and keys never found in the table are
    ''' appended as new rows. Per-field errors are collected and logged once per distinct message.
    ''' </summary>
    Public Sub UpdateTableFromDictionary(ByVal DestTableName As String, ByVal ChangesTable As Dictionary(Of String, Dictionary(Of String, String)), ByVal DestConn As Connection, ByVal DestSchemaTable As Hashtable, Optional KeyList As List(Of KeyValuePair(Of String, Integer)) = Nothing)

        Dim exTable As Hashtable = New Hashtable
        Try
            Dim rs As New Recordset()

            ' The whole table is opened as a client-side keyset, so the time grows with the table
            ' size rather than with the number of changes.
            rs.CursorLocation = CursorLocationEnum.adUseClient

            Dim ListOfAdds As New LinkedList(Of Dictionary(Of String, Object))

            Dim starttime As DateTime = DateTime.Now

            Dim totalReadTime As Integer = 0
            ' Keys still in this set after the scan have no row in the table and are inserted.
            Dim tmpChangesSet As New HashSet(Of String)(ChangesTable.Keys)
            '--------
            'Reading changes items.
            '--------
            rs.Open("SELECT * FROM " & DestTableName & "", DestConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            'gehe an den ersten Datensatz.
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
            End If
            ' With no changes it returns right after opening the recordset, touching no rows.
            If ChangesTable.Count = 0 Then Exit Sub

            Dim DBKey As String = ""

            While rs.EOF = False

                DBKey = ""
                For i = 0 To KeyList.Count - 1
                    ' Stored values are turned into text and padded the same way as in
                    ' Update_DestOld: a stored "12" in a key of length 4 becomes "12  ".
                    DBKey &= ExpandString(rs.Fields(KeyList(i).Key).Value.ToString, KeyList(i).Value)
                Next

                If ChangesTable.ContainsKey(DBKey) Then
                    Dim Changesrow = ChangesTable(DBKey)

                    Try
                        ' Only columns present in the change row are assigned; columns the row
                        ' left out keep their stored values.
                        For Each F In rs.Fields

                            Try
                                Dim keystring = F.name
                                If Changesrow.ContainsKey(keystring) Then
                                    F.Value = Changesrow(keystring)
                                End If
                            Catch ex As Exception
                                ExceptionTableEntry(exTable, ex, True)
                            End Try
                        Next
                    Catch ex As Exception
                        ExceptionTableEntry(exTable, ex, True)
                    End Try
                    If tmpChangesSet.Contains(DBKey) Then tmpChangesSet.Remove(DBKey)
                End If


                rs.MoveNext()
            End While

            For Each F In tmpChangesSet
                Dim ChangesRow As Dictionary(Of String, String) = ChangesTable(F)
                Try
                    rs.AddNew()
                    For Each FI In rs.Fields
                        If ChangesRow.ContainsKey(FI.name) Then


                            Dim datatype As DataTypeEnum = FI.Type

                            ' Integer columns get CInt of the trimmed text; an empty value throws,
                            ' is recorded, and the remaining fields of that new row are not
                            ' assigned.
                            If datatype = DataTypeEnum.adBigInt OrElse datatype = DataTypeEnum.adInteger Then
                                FI.Value = CInt(ChangesRow(FI.Name).Trim)
                            Else
                                FI.Value = ChangesRow(FI.Name)
                            End If
                        End If
                    Next
                Catch ex As Exception
                    ExceptionTableEntry(exTable, ex, True)
                End Try
            Next


            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                rs.Update()
            End If
            rs.Close()
        Catch ex As Exception
            ExceptionTableEntry(exTable, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows up to MaxDisplayedRecords dictionaries in the grid. Column headers come from the first
    ''' dictionary's keys and cells are read by position, so every dictionary must have the same key
    ''' order. With noColumnClear the existing columns are kept and must cover the key count.
    ''' </summary>
    Public Sub FillDataGridViewWithDictionarylist(ByRef gridview As DataGridView, SourceList As List(Of Dictionary(Of String, String)), Optional dotrim As Boolean = True, Optional noColumnClear As Boolean = False)
        Dim totcol As Integer = If(SourceList.Count > 0, SourceList(0).Count, 0)

        Dim maxLines As Integer = Math.Max(MaxDisplayedRecords, 1)
        Dim totrows As Integer = Math.Min(SourceList.Count, maxLines)

        gridview.Rows.Clear()

        If Not noColumnClear Then
            gridview.Columns.Clear()
            For i = 0 To totcol - 1
                Dim column As New DataGridViewTextBoxColumn With {
                    .HeaderText = Trim(SourceList(0).Keys(i)),
                    .Name = Trim(SourceList(0).Keys(i))
                }
                gridview.Columns.Add(column)
            Next
        End If

        ' RowCount creates all rows in one step before the cells are filled.
        gridview.RowCount = totrows

        If totrows > 0 Then
            If dotrim Then

                For ti = 0 To totrows - 1
                    For tf = 0 To totcol - 1
                        ' VB's Trim turns Nothing into an empty string, so missing values show as
                        ' blank.
                        gridview(tf, ti).Value = Trim(SourceList(ti).Values(tf))
                    Next
                Next
            Else
                For ti = 0 To totrows - 1
                    For tf = 0 To totcol - 1
                        gridview(tf, ti).Value = SourceList(ti).Values(tf)
                    Next
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recordset counterpart: columns come from the field names and rows are read from the first
    ''' record on. The cursor is left after the last row shown, so callers that read the recordset
    ''' again must reposition it.
    ''' </summary>
    Public Sub FillDataGridViewWithRecordset(ByRef gridview As DataGridView, Record As Recordset, Optional dotrim As Boolean = True, Optional noColumnClear As Boolean = False)
        Dim totcol = Record.Fields.Count
        ' RecordCount must be known before filling; a count of zero gives an empty grid.
        Dim rows = Record.RecordCount

        Dim maxLines As Integer = Math.Max(MaxDisplayedRecords, 1)
        Dim totrows As Integer = Math.Min(rows, maxLines)

        gridview.Rows.Clear()

        If Not noColumnClear Then
            gridview.Columns.Clear()
            For i = 0 To totcol - 1
                Dim column As New DataGridViewTextBoxColumn With {
                    .HeaderText = Trim(Record.Fields(i).Name),
                    .Name = Trim(Record.Fields(i).Name)
                }
                gridview.Columns.Add(column)
            Next
        End If

        gridview.RowCount = totrows

        If totrows > 0 Then
            Record.MoveFirst()
            If dotrim Then
                For ti = 0 To totrows - 1
                    For tf = 0 To totcol - 1
                        ' DBNull.ToString yields an empty string, so null fields show as blank.
                        gridview(tf, ti).Value = Trim(Record.Fields(tf).Value.ToString)
                    Next
                    Record.MoveNext()
                Next
            Else
                For ti = 0 To totrows - 1
                    For tf = 0 To totcol - 1
                        gridview(tf, ti).Value = Record.Fields(tf).Value.ToString
                    Next
                    Record.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs a WMI query on each read and returns the first operating system instance's Name,
    ''' keeping only the text before the first "|".
    ''' </summary>
    Public ReadOnly Property OperatingSystem As String
        Get
            Dim hold As New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")
            Return Trim(CType(hold.Get()(0), ManagementObject)("name").ToString.Split("|")(0))
        End Get
    End Property

    ''' <summary>
    ''' Shortcut without logging; the LogTypes value passed on has no effect because DoLog is False.
    ''' </summary>
    Public Function BMsgBox(text As String, Optional Buttons As MsgBoxStyle = vbOKOnly, Optional Title As String = Nothing) As MsgBoxResult
        Return BMsgBox(text, Buttons, Title, False, LogTypes.LogTypeError)
    End Function

    ''' <summary>
    ''' Logs the text first when DoLog is set, then shows MsgBox unless Background is on. Errors
    ''' from logging or the dialog are swallowed and reported as Ok, so callers waiting for Yes read
    ''' it as a refusal.
    ''' </summary>
    Public Function BMsgBox(text As String, Buttons As MsgBoxStyle, Title As String, DoLog As Boolean, LgType As LogTypes) As MsgBoxResult

        Try
            If DoLog AndAlso Not IsNothing(LgType) Then
                LogEntry(text, LgType, True)
            End If

            If Not Background Then
                Return MsgBox(text, Buttons, Title)
            Else
                Return MsgBoxResult.Ok
            End If

        Catch ex As Exception

        End Try
        Return MsgBoxResult.Ok
    End Function

    Public Sub ReportException(ex As Exception, Optional silent As Boolean = False)
        ReportException(ex, "", silent)
    End Sub

    ''' <summary>
    ''' Shows the message unless silent, then logs it as an alarm: outstr loses its apostrophes and
    ''' is cut to 255 characters, and addInfo, defaulting to the stack trace, goes to sobject. Both
    ''' extra values reach logtab only when FullLog is on.
    ''' </summary>
    Public Sub ReportException(ex As Exception, addInfo As String, Optional silent As Boolean = False)
        Try
            Dim outstr = "ReportException(Exception): " & ex.Message
            If Not silent Then
                BMsgBox(outstr)
            End If

            outstr = outstr.Replace("'", "")
            outstr = Left(outstr, 255) 'Max 255 characters

            Try
                Dim st As StackTrace = New StackTrace(ex, True)
                If addInfo = "" Then
                    addInfo = st.ToString
                End If

                addInfo = addInfo.Replace("'", "")
            Catch exN As Exception
                ' Problems inside the reporter use MsgBox directly and therefore appear even in
                ' Background mode.
                MsgBox(exN.Message)
            End Try

            LogEntry(outstr, LogTypes.LogTypAlarm, False, addInfo, outstr)
        Catch exN As Exception
            MsgBox(exN.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Overload resolution picks this one when the argument is typed ArgumentException, as in the
    ''' ArgumentException overload of ExceptionTableEntry; a catch variable typed Exception still
    ''' goes to the general overload. It writes straight to logtab with no dialog and no dbConnected
    ''' or DebugLevel check, and swallows its own errors.
    ''' </summary>
    Public Sub ReportException(ex As ArgumentException, Optional silent As Boolean = False)
        Try
            Dim strSQL As String = "INSERT INTO logtab (sdate,styp,stext) VALUES ('" & Now.ToString & "','" & sLogTypes(LogTypes.LogTypeError) & "', '" & Replace(ex.Message, "'", "''") & "')"
            DataBase.Execute(strSQL)
        Catch ex2 As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Groups exceptions by message: the key is "Exception report: " plus the message and the value
    ''' is {exception, count}. The first occurrence is logged silently when log is True; repeats
    ''' only raise the count. Three identical messages give one entry with count 3 and one log row.
    ''' </summary>
    Public Sub ExceptionTableEntry(ByRef exTable As Hashtable, ex As Exception, Optional log As Boolean = True)

        Dim outt As String = "Exception report: " & ex.Message
        If exTable.ContainsKey(outt) Then
            exTable(outt)(1) += 1
        Else
            exTable.Add(outt, New Object() {ex, 1})
            If log Then ReportException(ex, True)
        End If
    End Sub

    ''' <summary>
    ''' Builds a longer key from the message, the top stack frame's method, file, line and column,
    ''' and ParamName, so the same message raised at different places is counted separately.
    ''' </summary>
    Public Sub ExceptionTableEntry(ByRef exTable As Hashtable, ex As ArgumentException, Optional log As Boolean = True)

        Dim st As StackTrace = New StackTrace(ex, True)

        Dim outstr = "ArgumentException report: "

        outstr &= ex.Message
        outstr &= vbCrLf & "ArgumentException aufgetreten in der Methode: " & st.GetFrame(0).GetMethod.Name
        outstr &= vbCrLf & "Datei: " & st.GetFrame(0).GetFileName.ToString
        outstr &= vbCrLf & "Linie: " & st.GetFrame(0).GetFileLineNumber
        outstr &= vbCrLf & "Reihe: " & st.GetFrame(0).GetFileColumnNumber
        outstr &= vbCrLf & "Parameter: " & ex.ParamName

        If exTable.ContainsKey(outstr) Then
            exTable(outstr)(1) += 1
        Else
            exTable.Add(outstr, New Object() {ex, 1})
            If log Then ReportException(ex, True)
        End If
    End Sub

    ''' <summary>
    ''' Nothing is shown in Background mode or for an empty table. A single entry gets one message,
    ''' with the occurrence count added when it exceeds 1; several entries get one Yes/No dialog
    ''' each, and Cancel stops the rest. Hashtable order is unspecified, so the numbering can differ
    ''' between runs.
    ''' </summary>
    Public Sub ReportExTable(exTable As Hashtable)
        If Not Background Then
            If exTable.Count = 1 AndAlso exTable.Values(0)(1) = 1 Then
                BMsgBox(exTable.Keys(0))
            ElseIf exTable.Count = 1 AndAlso exTable.Values(0)(1) > 1 Then
                BMsgBox(exTable.Keys(0) & vbCrLf & LanguageMsgBox(CurrentLanguagePack)("occured") & exTable.Values(0)(1) & LanguageMsgBox(CurrentLanguagePack)("times") & ".")
            ElseIf exTable.Count > 1 Then
                For i = 0 To exTable.Count - 1
                    If MessageBoxYesNo.ShowDialog("Exception " & (i + 1).ToString & LanguageMsgBox(CurrentLanguagePack)("OutOf") & exTable.Count.ToString & ":" & vbCrLf & exTable.Keys(i) & vbCrLf & LanguageMsgBox(CurrentLanguagePack)("occured") & exTable.Values(i)(1) & LanguageMsgBox(CurrentLanguagePack)("times") & ".", "Exception Report", False) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Three-column logger: needs LocalSettings.Log and a connection, strips apostrophes and cuts
    ''' to 255 characters, with no DebugLevel filtering.
    ''' </summary>
    Public Sub LogEntryOld(text As String, type As LogTypes, Optional silent As Boolean = False)
        Try
            If LocalSettings.Log And dbConnected Then
                text = text.Replace("'", "")
                If text.Length > 255 Then
                    text = text.Substring(0, 255)
                End If

                Dim sql = "insert into logtab (sdate, styp, stext)  values (?, ?, ?)"
                ' Goes through DBexecute, which collects and shows its own errors, so the Catch
                ' below sees only errors raised before that call.
                DBexecute(False, sql, Now, sLogTypes(type), text)
            End If
        Catch ex As Exception
            If Not silent Then BMsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one logtab row when connected, logging is enabled and the entry passes the DebugLevel
    ''' filter. Level 2 keeps errors, alarms and debug entries; levels above 4 keep everything.
    ''' Apostrophes are stripped before any insert.
    ''' </summary>
    Public Sub LogEntry(text As String, type As LogTypes, Optional silent As Boolean = False, Optional sobject As String = "", Optional stechnical As String = "")
        Try
            If dbConnected Then
                text = text.Replace("'", "")

                'No log if DebugLevel = 0 or Log = False
                If LocalSettings.DebugLevel = 0 Or LocalSettings.Log = False Then Exit Sub

                'Log alarm if DebugLevel =1
                If LocalSettings.DebugLevel = 1 And Not type = LogTypes.LogTypAlarm Then Exit Sub
                'Log alarm and warning if Debuglevel = 2
                If LocalSettings.DebugLevel = 2 And (type = LogTypes.LogTypInformation Or type = LogTypes.LogTypQuestion Or type = LogTypes.LogTypWarning) Then Exit Sub
                'If LogDebuglevel is 3. Log all but not Info, Debugmessages or Questions
                If LocalSettings.DebugLevel = 3 And (type = LogTypes.LogTypInformation Or type = LogTypes.LogTypQuestion) Then Exit Sub
                'If LogDebuglevel is 4. Log all but not Questions
                If LocalSettings.DebugLevel = 4 And type = LogTypes.LogTypQuestion Then Exit Sub

                ' The seven-column form adds user, machine, sobject and stechnical; its errors
                ' reach the inner Catch because DBexec is called directly.
                If FullLog = True Then
                    Dim sql = "insert into logtab (sdate, styp, stext, suser, sstation, sobject, stechnical)  values (?, ?, ?, ?, ?, ?, ?)"
                    Dim logParams() As Object

                    If Not LogDateFormat = "" Then
                        logParams = New Object() {Now.ToString(LogDateFormat), sLogTypes(type), Left(text, 255), System.Environment.UserName, System.Environment.MachineName, sobject, stechnical}
                    Else
                        logParams = New Object() {Now, sLogTypes(type), (text), System.Environment.UserName, System.Environment.MachineName, sobject, stechnical}
                    End If
                    Try
                        ' On failure a message names the needed columns and FullLog is switched
                        ' off for the rest of the process; the failing entry is not written again
                        ' in the short form.
                        DBexec(False, sql, logParams)
                    Catch ex As Exception
                        MsgBox(ex.Message & vbCrLf & "mitatix parameter FULLLOG = X:  Fields for logtab: sdate, styp, stext, suser, sstation, sobject, stechnical")
                        FullLog = False
                    End Try
                Else
                    ' With LogDateFormat the date is sent as formatted text and the text cut to
                    ' 255 characters; otherwise the date goes as a timestamp parameter and the
                    ' text is not cut.
                    If Not LogDateFormat = "" Then
                        DBexecute("INSERT INTO logtab (sdate,styp,stext) VALUES (?, ?, ?)", Now.ToString(LogDateFormat), sLogTypes(type), Left(text, 255))
                    Else
                        DBexecute("INSERT INTO logtab (sdate,styp,stext) VALUES (?, ?, ?)", Now, sLogTypes(type), (text))
                    End If
                End If
            End If
        Catch ex As Exception
            If Not silent Then BMsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Guards InitiateTableVersionCheckDictionaries, whose Dictionary.Add calls would throw if run
    ''' a second time.
    ''' </summary>
    Public TableVersionCheckTablesInitialized As Boolean = False

    ''' <summary>
    ''' Table name to its required columns; each column maps to {type} or {type, length}, and the
    ''' type also forms a translation key in MissingTableReport.
    ''' </summary>
    Public RequiredTableDictionary As New Dictionary(Of String, Dictionary(Of String, String()))

    'Set-Ups Variables to save missing tables and columns.
    Public MissingColumnDictionary As New Dictionary(Of String, Dictionary(Of String, String())) ' Value = {"DataType", "Length"}
    ''' <summary>
    ''' Replaced by a new set on every DbVersionCheck call.
    ''' </summary>
    Public MissingTableSet As New HashSet(Of String)

    Public Sub InitiateTableVersionCheckDictionaries()
        ' Wiring up of the Dictionary
        ' RequiredTableDictionary with tablename, containing all Columns. { DataType, Length }
        ' DataType: {"text", Length}
        '           {"bit"}
        '           {"longtext"}
        '           {"integer"}
        Dim connsap = New Dictionary(Of String, String())
        ' The arrays are String arrays, so numeric lengths such as 50 are stored as their text.
        With connsap
            .Add("id", {"integer"})
            .Add("client", {"text", 50})
            .Add("destination", {"text", 50})
            .Add("gw", {"text", 50})
            .Add("gws", {"text", 50})
            .Add("groupname", {"text", 50})
            .Add("groupsel", {"text", 255})
            .Add("host", {"text", 50})
            .Add("lang", {"text", 50})
            .Add("message", {"text", 255})
            .Add("sappassword", {"text", 100})
            .Add("rout", {"text", 255})
            .Add("sys", {"text", 50})
            .Add("sysid", {"text", 50})
            .Add("sysnum", {"text", 2})
            .Add("suser", {"text", 50})
            .Add("log", {"bit"})
            .Add("display", {"text", 1})
            .Add("language", {"text", 2})
            .Add("pc", {"bit"})
        End With
        RequiredTableDictionary.Add("connsap", connsap)

        Dim fields = New Dictionary(Of String, String())

        With fields
            .Add("id1", {"integer"})
            .Add("fieldname", {"text", 50})
            .Add("sourcefield", {"text", 50})
            .Add("iskey", {"text", 1})
            .Add("length", {"integer"})
            .Add("typ", {"text", 1})
            .Add("destinationfield", {"text", 50})
            .Add("description", {"text", 60})
            .Add("senddefault", {"text", 1})
            .Add("dformat", {"text", 50})
        End With
        RequiredTableDictionary.Add("fields", fields)

        Dim jobchains = New Dictionary(Of String, String())

        With jobchains
            .Add("ID", {"integer"})
            .Add("jobname", {"text", 50})
            .Add("xactive", {"bit"})
            .Add("jobtext", {"text", 50})
        End With
        RequiredTableDictionary.Add("jobchains", jobchains)

        Dim jobsteps = New Dictionary(Of String, String())

        With jobsteps
            .Add("ID", {"integer"})
            .Add("jobname", {"text", 50})
            .Add("step", {"integer"})
            .Add("stype", {"text", 1})
            .Add("stepname", {"text", 255})
            .Add("continueonerror", {"text", 1})
        End With
        RequiredTableDictionary.Add("jobsteps", jobsteps)

        Dim links = New Dictionary(Of String, String())

        ' Includes updatemode and checkupdate, which Update_Dest and Update_DestOld read only
        ' after checking these columns through DatabaseColumnExists.
        With links
            .Add("linkname", {"text", 255})
            .Add("destinationtable", {"text", 50})
            .Add("destinationodbc", {"text", 50})
            .Add("active", {"bit"})
            .Add("sourcetable", {"text", 50})
            .Add("filter", {"longtext"})
            .Add("transact", {"text", 1})
            .Add("sql1", {"longtext"})
            .Add("sql2", {"longtext"})
            .Add("rfc_read_table", {"text", 35})
            .Add("connsap_id", {"integer"})
            .Add("checkupdate", {"text", 1})
            .Add("updatemode", {"text", 50})
            .Add("maxrecords", {"integer"})
        End With
        RequiredTableDictionary.Add("links", links)

        Dim logtab = New Dictionary(Of String, String())

        With logtab
            .Add("id", {"integer"})
            .Add("sdate", {"datetime"})
            .Add("stext", {"text", 50})
            .Add("styp", {"text", 50})
        End With
        RequiredTableDictionary.Add("logtab", logtab)

        Dim queryTab = New Dictionary(Of String, String())

        With queryTab
            .Add("ID", {"integer"})
            .Add("query", {"text", 255})
            .Add("groupname", {"text", 255})
            .Add("variant", {"text", 255})
            .Add("dbacc", {"text", 255})
            .Add("odbc", {"text", 255})
            .Add("sql1", {"text", 255})
            .Add("sql2", {"text", 255})
            .Add("queryname", {"text", 255})
            .Add("functionmodule", {"text", 255})
            .Add("transact", {"bit"})
            .Add("destinationtable", {"text", 255})
            .Add("active", {"bit"})
            .Add("connsap_id", {"integer"})
            .Add("xWORKSPACE", {"text", 1})
            .Add("checkupdate", {"text", 1})
        End With
        RequiredTableDictionary.Add("query", queryTab)

        Dim queryfields = New Dictionary(Of String, String())

        With queryfields
            .Add("ID", {"integer"})
            .Add("queryname", {"text", 255})
            .Add("queryfield", {"text", 255})
            .Add("iskey", {"text", 1})
            .Add("fieldlength", {"integer"})
            .Add("sourcefield", {"text", 255})
            .Add("destinationfield", {"text", 255})
            .Add("fieldname", {"text", 255})
            .Add("position", {"integer"})
            .Add("senddefault", {"text", 1})
            .Add("dformat", {"text", 50})
        End With
        RequiredTableDictionary.Add("queryfields", queryfields)

        Dim queryfilter = New Dictionary(Of String, String())

        With queryfilter
            .Add("ID", {"integer"})
            .Add("query", {"text", 255})
            .Add("selname", {"text", 255})
            .Add("k", {"text", 255})
            .Add("s", {"text", 255})
            .Add("op", {"text", 255})
            .Add("low", {"text", 255})
            .Add("high", {"text", 255})
        End With
        RequiredTableDictionary.Add("queryfilter", queryfilter)

        Dim queryselectionfields = New Dictionary(Of String, String())

        With queryselectionfields
            .Add("ID", {"integer"})
            .Add("queryname", {"text", 255})
            .Add("fieldname", {"text", 255})
            .Add("fieldlength", {"integer"})
            .Add("fieldkind", {"text", 255})
            .Add("fieldinternname", {"text", 255})
        End With
        RequiredTableDictionary.Add("queryselectionfields", queryselectionfields)

        ' For the rest of this Sub the local variable of this name hides the
        ' mitatix_parameter(...) lookups used elsewhere in the module.
        Dim mitatix_parameter = New Dictionary(Of String, String())

        With mitatix_parameter
            .Add("ID", {"integer"})
            .Add("t3parameter", {"text", 255})
            .Add("t3value", {"text", 255})
        End With
        RequiredTableDictionary.Add("mitatix_parameter", mitatix_parameter)

        ' Set only after every table has been added.
        TableVersionCheckTablesInitialized = True
    End Sub

    ''' <summary>
    ''' Compares each required table with the columns the configuration database reports. A table
    ''' with no reported columns goes to MissingTableSet; otherwise each required column name not
    ''' found (case-sensitive HashSet) is recorded with its spec. Then FieldOptionsEnabled is
    ''' derived and the findings are shown.
    ''' </summary>
    Public Sub DbVersionCheck()
        If Not TableVersionCheckTablesInitialized Then InitiateTableVersionCheckDictionaries()
        MissingTableSet = New HashSet(Of String)
        MissingColumnDictionary = New Dictionary(Of String, Dictionary(Of String, String()))

        For Each rt As KeyValuePair(Of String, Dictionary(Of String, String())) In RequiredTableDictionary
            Dim tablename = rt.Key
            ' Column names come from the Hashtable keys of CreateSchemaTable, which holds only
            ' rows whose TABLE_NAME equals the requested name.
            Dim ActualReadColumns = CreateSchemaTable(rt.Key, New String() {}, DataBase)

            Dim ActualColumnNames As New HashSet(Of String)

            'Check if Table exists.
            If ActualReadColumns.Count > 0 Then
                For y = 0 To ActualReadColumns.Count - 1
                    ActualColumnNames.Add(ActualReadColumns.Keys(y).ToString)
                Next
                For Each rc In rt.Value

                    If Not ActualColumnNames.Contains(rc.Key) Then
                        If Not MissingColumnDictionary.ContainsKey(tablename) Then MissingColumnDictionary.Add(tablename, New Dictionary(Of String, String()))
                        MissingColumnDictionary(tablename).Add(rc.Key, rc.Value)
                    End If
                Next
            Else
                MissingTableSet.Add(tablename)
            End If
        Next

        ' All seven option columns must be present for key, senddefault and continue-on-error
        ' handling to be enabled.
        FieldOptionsEnabled = DatabaseColumnExists("queryfields", "iskey") And
                                DatabaseColumnExists("fields", "iskey") And
                                DatabaseColumnExists("queryfields", "senddefault") And
                                DatabaseColumnExists("fields", "senddefault") And
                                DatabaseColumnExists("links", "checkupdate") And
                                DatabaseColumnExists("query", "checkupdate") And
                                DatabaseColumnExists("jobsteps", "continueonerror")

        MissingTableReport()
    End Sub

    ''' <summary>
    ''' Shows at most two messages: the missing tables, one per line, and the outdated tables with
    ''' their missing columns. Each column gives its name, the translation of
    ''' "MissingColumnDataType" plus its type and, when a length exists, "MissingColumnLength" plus
    ''' that length; the Substring removes the last ", " of each table.
    ''' </summary>
    Public Sub MissingTableReport()
        If MissingTableSet.Count <> 0 Then
            Dim outputstring As String = ""
            For i = 0 To MissingTableSet.Count - 1
                outputstring &= vbCrLf & MissingTableSet(i)
            Next
            BMsgBox(translate("Critical tables missing") & outputstring & vbCrLf & translate("functionality limited"))
        End If

        If MissingColumnDictionary.Count <> 0 Then
            Dim outstr As String = translate("Some tables are outdated. Please update the following tables: ")
            For i = 0 To MissingColumnDictionary.Count - 1
                Dim tableName = MissingColumnDictionary.Keys(i)

                outstr &= vbCrLf & "'" & tableName & "': " & translate("Add the column(s)")
                For Each column In MissingColumnDictionary(tableName)
                    outstr &= " '" & column.Key & "' " & translate("MissingColumnDataType" & column.Value(0))
                    If column.Value.Length > 1 Then
                        outstr &= translate("MissingColumnLength") & column.Value(1)
                    End If
                    outstr &= ", "
                Next
                outstr = outstr.Substring(0, outstr.Length - 2) & translate("MissingColumnEnd")
            Next
            outstr &= vbCrLf & " " & translate("or contact support support@vendor.example")
            BMsgBox(outstr, , translate("MissingColumnTitle"))
        End If
    End Sub

    ''' <summary>
    ''' Only a column recorded as missing by DbVersionCheck returns False; tables in
    ''' MissingTableSet, unknown tables and any call before DbVersionCheck return True.
    ''' </summary>
    Public Function DatabaseColumnExists(TableName As String, ColumnName As String) As Boolean
        If Not MissingColumnDictionary.ContainsKey(TableName) OrElse Not MissingColumnDictionary(TableName).ContainsKey(ColumnName) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' True when the value looks like the default of any of the given types; an empty array gives
    ''' False.
    ''' </summary>
    Public Function SAPStringIsDefault(SAPString As String, Type() As String) As Boolean
        SAPStringIsDefault = False
        For ti = 0 To (Type.Count - 1)
            If SAPStringIsDefault(SAPString, Type(ti)) Then Return True
        Next
    End Function

    ''' <summary>
    ''' Decides whether a value is an initial value. Without a type or with an unknown letter:
    ''' empty, "00.00.0000", "00:00:00", or blank-separated tokens that are all "0" apart from at
    ''' most one "," or "." token. Splitting is on blanks, so "0" counts as default but "0.00" is a
    ''' single token and does not.
    ''' </summary>
    Public Function SAPStringIsDefault(SAPString As String, Optional Type As String = Nothing) As Boolean
        If IsNothing(SAPString) Then Return False
        SAPStringIsDefault = False
        Dim ByBlank = SAPString.Trim().Split
        If IsNothing(Type) OrElse Not ABAPTypes.Contains(Type) Then
            If SAPString.Trim.Equals(String.Empty) Then Return True
            If SAPString.Trim.Equals("00.00.0000") Then Return True
            If SAPString.Trim.Equals("00:00:00") Then Return True
            Dim whitestring As Boolean = ByBlank.Count > 0
            Dim UsedDecimalSeparator = False
            For ti = 0 To ByBlank.Count - 1
                If {",", "."}.Contains(ByBlank(ti)) Then
                    If UsedDecimalSeparator = True Then
                        whitestring = False
                    Else
                        UsedDecimalSeparator = True
                    End If
                ElseIf Not ByBlank(ti).Equals("0") Then
                    whitestring = False
                End If
            Next
            Return whitestring
        Else
            ' Per type: "C" only empty; "N", "P" and "F" zero tokens with at most one separator
            ' token; "D" the zero date; "T" the zero time; "I" all tokens "0"; "X" never. An empty
            ' string splits into one empty token, so for "N" or "I" it does not count as default.
            Select Case Type
                Case "C"
                    Return SAPString.Trim.Equals(String.Empty)
                Case "N"
                    Dim UsedDecimalSeparator = False
                    For ti = 0 To ByBlank.Count - 1
                        If {",", "."}.Contains(ByBlank(ti)) Then
                            If UsedDecimalSeparator = True Then
                                Return False
                            Else
                                UsedDecimalSeparator = True
                            End If
                        ElseIf Not ByBlank(ti).Equals("0") Then
                            Return False
                        End If
                    Next
                    Return True
                Case "D"
                    Return SAPString.Trim.Equals("00.00.0000")
                Case "T"
                    Return SAPString.Trim.Equals("00:00:00")
                Case "I"
                    For ti = 0 To ByBlank.Count - 1
                        If Not ByBlank(ti).Equals("0") Then
                            Return False
                        End If
                    Next
                    Return True
                Case "P"
                    Dim UsedDecimalSeparator = False
                    For ti = 0 To ByBlank.Count - 1
                        If {",", "."}.Contains(ByBlank(ti)) Then
                            If UsedDecimalSeparator = True Then
                                Return False
                            Else
                                UsedDecimalSeparator = True
                            End If
                        ElseIf Not ByBlank(ti).Equals("0") Then
                            Return False
                        End If
                    Next
                    Return True
                Case "F"
                    Dim UsedDecimalSeparator = False
                    For ti = 0 To ByBlank.Count - 1
                        If {",", "."}.Contains(ByBlank(ti)) Then
                            If UsedDecimalSeparator = True Then
                                Return False
                            Else
                                UsedDecimalSeparator = True
                            End If
                        ElseIf Not ByBlank(ti).Equals("0") Then
                            Return False
                        End If
                    Next
                    Return True
                Case "X"
                    Return False
            End Select
        End If
    End Function

    ''' <summary>
    ''' Types whose values BuildConditionString writes without quotes; the date and binary types are
    ''' included, their text coming from convertDTE.
    ''' </summary>
    Public ADONumDataTypes As UShort() = New UShort() {
        DataTypeEnum.adBigInt,
        DataTypeEnum.adBinary,
        DataTypeEnum.adCurrency,
        DataTypeEnum.adDate,
        DataTypeEnum.adDBDate,
        DataTypeEnum.adDBTime,
        DataTypeEnum.adDBTimeStamp,
        DataTypeEnum.adDecimal,
        DataTypeEnum.adDouble,
        DataTypeEnum.adInteger,
        DataTypeEnum.adLongVarBinary,
        DataTypeEnum.adNumeric,
        DataTypeEnum.adSingle,
        DataTypeEnum.adSmallInt,
        DataTypeEnum.adTinyInt,
        DataTypeEnum.adUnsignedBigInt,
        DataTypeEnum.adUnsignedInt,
        DataTypeEnum.adUnsignedSmallInt,
        DataTypeEnum.adUnsignedTinyInt,
        DataTypeEnum.adVarBinary,
        DataTypeEnum.adVarNumeric
    }


    ''' <summary>
    ''' True whenever the shared connection's provider string contains MSDASQL, the OLE DB provider
    ''' for ODBC, whatever server lies behind the data source.
    ''' </summary>
    Public Function DataBaseIsMSSQL() As Boolean
        If DataBase.Provider.Contains("MSDASQL") Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Copies every row into a dictionary of field name to value; a RecordCount of zero gives an
    ''' empty list. On an error the exception is shown and the rows copied so far are returned.
    ''' </summary>
    Public Function RecoToList(ByRef reco As Recordset) As List(Of Dictionary(Of String, String))
        Dim resultlist As New List(Of Dictionary(Of String, String))
        Try
            If reco.RecordCount Then
                reco.MoveFirst()

                While reco.EOF = False
                    Dim innerlist As New Dictionary(Of String, String)

                    For Each f In reco.Fields
                        innerlist.Add(f.Name, f.Value)
                    Next
                    resultlist.Add(innerlist)
                    reco.MoveNext()
                End While
            End If

        Catch ex As Exception
            ReportException(ex)
        End Try
        Return resultlist
    End Function

    ''' <summary>
    ''' Reads the index schema, restricted on its table-name position to tableName, into index name
    ''' to (ordinal position to column info). All values are stored as text, so ordinals are keys
    ''' like "1". Every error is swallowed, giving an empty or partial table.
    ''' </summary>
    Public Function CreateIndexSchemaTable(ByVal tableName As String, ByVal fields() As String, Optional ByVal conn As Connection = Nothing) As Hashtable
        Dim indexColumnInfo As New Hashtable
        Dim resulttable As New Hashtable, tempIndexname As String, fieldtable As Hashtable
        Try
            If IsNothing(conn) Then
                conn = DataBase
            End If

            Dim indexReco As Recordset = conn.OpenSchema(SchemaEnum.adSchemaIndexes,
                                                        New Object() {Nothing, Nothing, Nothing, Nothing, tableName})

            If indexReco.RecordCount > 0 Then
                indexReco.MoveFirst()
                While indexReco.EOF = False
                    Try
                        tempIndexname = indexReco.Fields("INDEX_NAME").Value
                        If Not resulttable.ContainsKey(tempIndexname) Then
                            fieldtable = New Hashtable
                            resulttable.Add(tempIndexname, fieldtable)
                        End If
                        indexColumnInfo = New Hashtable
                        For Each r As ADODB.Field In indexReco.Fields
                            Try
                                indexColumnInfo.Add(r.Name, r.Value.ToString)
                            Catch ex As Exception

                            End Try
                        Next
                        ' A row whose ordinal is missing or already present throws and is skipped
                        ' by the inner Catch.
                        resulttable(tempIndexname).Add(indexColumnInfo("ORDINAL_POSITION"), indexColumnInfo)
                    Catch ex As Exception

                    End Try

                    indexReco.MoveNext()
                End While
            End If
        Catch ex As Exception
        End Try
        Return resulttable
    End Function

    ''' <summary>
    ''' Reads the column schema into column name to a Hashtable of the raw schema values, keeping
    ''' only rows whose TABLE_NAME equals tableName. Errors are reported through ReportException
    ''' with a dialog, and what was read so far is returned.
    ''' </summary>
    Public Function CreateSchemaTable(ByVal tableName As String, ByVal fields() As String, Optional ByVal conn As Connection = Nothing) As Hashtable
        CreateSchemaTable = New Hashtable
        Dim columnInfo As Hashtable
        Try
            If IsNothing(conn) Then
                conn = DataBase
            End If

            Dim schemaReco As Recordset = conn.OpenSchema(SchemaEnum.adSchemaColumns,
                                                        New Object() {Nothing, Nothing, tableName, Nothing})

            If schemaReco.RecordCount > 0 Then
                schemaReco.MoveFirst()
                While Not schemaReco.EOF
                    If schemaReco.Fields("TABLE_NAME").Value = tableName Then
                        columnInfo = New Hashtable
                        For Each r As ADODB.Field In schemaReco.Fields
                            Try
                                columnInfo.Add(r.Name, r.Value)
                            Catch ex As Exception

                            End Try
                        Next

                        CreateSchemaTable.Add(schemaReco.Fields("COLUMN_NAME").Value, columnInfo)
                    End If


                    schemaReco.MoveNext()
                End While
            End If
        Catch ex As Exception
            ReportException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Appends one equality to the WHERE clause held in conditionString. Anything shorter than 8
    ''' characters, including " WHERE ", starts a fresh clause; otherwise " AND " is added. Nothing
    ''' becomes IS NULL; numeric and date types are written bare, others in quotes. Example: A =
    ''' "12" as adInteger, then B = "X", give " WHERE A = 12 AND B = 'X'".
    ''' </summary>
    Public Sub BuildConditionString(ByRef conditionString As String, ByVal columnName As String, ByVal Value As String, Optional dType As UShort = DataTypeEnum.adWChar, Optional ByVal SquareBracket As Boolean = False)
        If IsNothing(conditionString) OrElse conditionString.Length < 8 Then
            conditionString = " WHERE "
        Else
            conditionString = conditionString & " AND "
        End If

        If IsNothing(Value) Then
            If SquareBracket Then
                conditionString = conditionString & "[" & columnName & "] IS NULL"
            Else
                conditionString = conditionString & columnName & " IS NULL"
            End If
            Exit Sub
        End If
        If SquareBracket Then
            If ADONumDataTypes.Contains(dType) Then
                conditionString = conditionString & "[" & columnName & "] = " & convertDTE(Value, dType)
            Else
                conditionString = conditionString & "[" & columnName & "] = '" & convertDTE(Value, dType) & "'"
            End If
        Else
            If ADONumDataTypes.Contains(dType) Then
                conditionString = conditionString & columnName & " = " & convertDTE(Value, dType)
            Else
                conditionString = conditionString & columnName & " = '" & convertDTE(Value, dType) & "'"
            End If
        End If
    End Sub

    ''' <summary>
    ''' On an error the exception is shown and an unopened Recordset is returned instead of Nothing.
    ''' </summary>
    Public Function OpenColumnSchema(ByVal tableName As String, Optional ByVal conn As Connection = Nothing) As Recordset
        Try
            If IsNothing(conn) Then
                conn = DataBase
            End If

            OpenColumnSchema = conn.OpenSchema(SchemaEnum.adSchemaColumns,
                                                        New Object() {Nothing, Nothing, tableName, Nothing})

        Catch ex As Exception
            ReportException(ex)
            OpenColumnSchema = New Recordset
        End Try
    End Function

    ''' <summary>
    ''' Formats a value for a SQL comparison by ADO type: adDate gives "#yyyy-MM-dd HH:mm:ss#",
    ''' adDBDate "yyyyMMdd", adDBTime "HHmmss", adDBTimeStamp the ODBC escape "{ts '...'}", other
    ''' types the text unchanged. Unparseable dates give Nothing, which concatenates as empty text.
    ''' </summary>
    Public Function convertDTE(ByVal Value As String, dType As UShort) As String
        Try
            Select Case dType
                'ADODB.DataTypeEnum.adDate
                Case DataTypeEnum.adDate
                    Try
                        Dim dt As DateTime
                        ' TryParse uses the current culture; when it fails, CType tries again and
                        ' throws for text that is not a date, such as "00.00.0000".
                        Dim ReadDate As Boolean = DateTime.TryParse(Value, dt)
                        If Not ReadDate Then
                            dt = CType(Value, DateTime)
                        End If

                        ' A parsed year equal to this year that does not appear in the text means
                        ' parsing filled the year in, as for a bare time: "10:15:00" therefore
                        ' keeps 10:15:00 on the fixed base day instead of today.
                        If dt.Year = DateTime.Today.Year Then
                            If Not Value.Contains(dt.Year.ToString) Then
                                dt = DateTime.ParseExact("18991230", "yyyyMMdd", CultureInfo.InvariantCulture) + dt.TimeOfDay
                            End If
                        End If

                        Dim tdt = dt.ToString("yyyy-MM-dd HH:mm:ss")
                        Return "#" & tdt & "#"
                    Catch ex As Exception
                        Return Nothing
                    End Try
                'ADODB.DataTypeEnum.adDBDate
                Case DataTypeEnum.adDBDate
                    Dim dt As DateTime
                    Dim ReadDate As Boolean = DateTime.TryParse(Value, dt)
                    If Not ReadDate Then
                        dt = CType(Value, DateTime)
                    End If
                    Return dt.ToString("yyyyMMdd")
                'ADODB.DataTypeEnum.adDBTime
                Case DataTypeEnum.adDBTime
                    Dim dt As DateTime
                    Dim ReadDate As Boolean = DateTime.TryParse(Value, dt)
                    If Not ReadDate Then
                        dt = CType(Value, DateTime)
                    End If
                    Return dt.ToString("HHmmss")
                'ADODB.DataTypeEnum.adDBTimeStamp
                Case DataTypeEnum.adDBTimeStamp
                    Try
                        Dim dt As DateTime
                        Dim ReadDate As Boolean = DateTime.TryParse(Value, dt)
                        If Not ReadDate Then
                            dt = CType(Value, DateTime)
                        End If

                        ' Same year test as for adDate, but with a different fixed base day.
                        If dt.Year = DateTime.Today.Year Then
                            If Not Value.Contains(dt.Year.ToString) Then
                                dt = DateTime.ParseExact("19000101", "yyyyMMdd", CultureInfo.InvariantCulture) + dt.TimeOfDay
                            End If
                        End If

                        Dim tdt = dt.ToString("yyyy-MM-dd HH:mm:ss")
                        Return "{ts '" & tdt & "'}"
                    Catch ex As Exception
                        Return Nothing
                    End Try
                Case Else
                    Return Value.ToString
            End Select
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Scans the table schema for an entry of type TABLE whose name equals tableName; views do not
    ''' count.
    ''' </summary>
    Public Function TableExists(conn As Connection, tableName As String) As Boolean
        Dim schemaReco As Recordset = conn.OpenSchema(SchemaEnum.adSchemaTables)

        TableExists = False
        While Not schemaReco.EOF
            If schemaReco.Fields("TABLE_TYPE").Value.ToString = "TABLE" Then
                If schemaReco.Fields("TABLE_NAME").Value.ToString = tableName Then
                    TableExists = True
                    Exit While
                End If
            End If

            schemaReco.MoveNext()
        End While
        schemaReco.Close()
        schemaReco = Nothing
    End Function

    ''' <summary>
    ''' Errors are added to the caller's exTable without logging, and an empty Recordset is returned
    ''' so callers can continue.
    ''' </summary>
    Public Function DBexecute(ByRef exTable As Hashtable, doLog As Boolean, query As String, ParamArray params() As Object) As Recordset
        Try
            Return DBexec(doLog, query, params)
        Catch ex As Exception
            ExceptionTableEntry(exTable, ex, False)
            Return New Recordset
        End Try
    End Function

    'Excute Query
    Public Function DBexec(doLog As Boolean, query As String, ParamArray params() As Object) As Recordset
        ' Runs query on the shared connection with "?" placeholders bound in order. DateTime,
        ' Boolean, Integer and Double get matching ADO types; everything else is sent as adVarChar
        ' sized to its length, e.g. "abc" with size 3.
        Dim com As New ADODB.Command

        'setup of default command options
        com.ActiveConnection = DataBase
        com.CommandType = ADODB.CommandTypeEnum.adCmdText
        com.CommandText = query

        'Automatic insert of parameters found in params into query.
        'if a param is a datetime it isconverted automatically
        Dim CreationDataType As DataTypeEnum
        Dim CreationDefSize As Integer = 25

        For i = 0 To params.Count - 1
            CreationDefSize = 25
            If GetType(DateTime) = params(i).GetType Then
                CreationDataType = DataTypeEnum.adDBTimeStamp
            ElseIf GetType(Boolean) = params(i).GetType Then
                CreationDataType = DataTypeEnum.adBoolean
            ElseIf GetType(Integer) = params(i).GetType Then
                CreationDataType = DataTypeEnum.adInteger
            ElseIf GetType(Double) = params(i).GetType Then
                CreationDataType = DataTypeEnum.adDouble
            Else
                CreationDataType = DataTypeEnum.adVarChar
                'Query lässt Null Parameter nicht zu daher leere Felder mit einem Leerzeichen füllen
                If IsDBNull(params(i)) Or IsNothing(params(i)) Or String.Empty.Equals(params(i)) Then
                    params(i) = " "
                End If
                ' The size is taken after the substitution above, so a replaced empty value is
                ' sent with size 1.
                CreationDefSize = params(i).length
            End If

            com.Parameters.Append(com.CreateParameter("param" & i.ToString,
                                                       CreationDataType,
                                                       ParameterDirectionEnum.adParamInput,
                                                       CreationDefSize,
                                                       params(i)))
        Next
        ' Sets client-side cursors on the shared connection itself, so recordsets opened on it
        ' later default to client cursors as well.
        com.ActiveConnection.CursorLocation = CursorLocationEnum.adUseClient
        Dim result As Recordset = com.Execute()
        com = Nothing

        'Return Recordset
        Return result
    End Function

    'DBExecute sammelt Fehler und meldet sie anschließend.
    Public Function DBexecute(doLog As Boolean, query As String, ParamArray params() As Object) As Recordset
        ' Uses its own exception table and shows its contents right away; on failure the result is
        ' an empty Recordset.
        Dim exTable As New Hashtable
        DBexecute = DBexecute(exTable, doLog, query, params)
        ReportExTable(exTable)
    End Function

    ''' <summary>
    ''' Shortcut that passes doLog as True.
    ''' </summary>
    Public Function DBexecute(query As String, ParamArray params() As Object) As Recordset
        Return DBexecute(True, query, params)
    End Function

    ''' <summary>
    ''' Opens the help page for a form: helpUrl plus "#" plus the lowercased name. helpoption_open 0
    ''' uses the built-in FormHelp, 1 hands the URL to the system's default handler, other values do
    ''' nothing.
    ''' </summary>
    Public Sub OpenHelp(FormString As String)
        Dim mHelp = FormStart.helpUrl & "#" & FormString.ToLower()

        If LocalSettings.helpoption_open = 0 Then
            FormHelp.Show()
            FormHelp.LoadHelp(mHelp)
        ElseIf LocalSettings.helpoption_open = 1 Then
            Try
                Process.Start(mHelp)
            Catch ex As Exception
                LMsgBox("Help: " & mHelp & " / " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates the desktop shortcut only when none of that name exists, so an existing one is never
    ''' updated; the working directory is the application's startup folder.
    ''' </summary>
    Public Sub appShortcutToDesktop(app As String, shortcutName As String)
        Dim deskDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)

        Dim shortcutPath As String = IO.Path.Combine(deskDir, shortcutName & ".lnk")
        If Not IO.File.Exists(shortcutPath) Then
            createShortcut(app, shortcutPath, shortcutName, "", System.Windows.Forms.Application.StartupPath)
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the current user's Start Menu folder.
    ''' </summary>
    Public Sub appShortcutToStartMenu(app As String, shortcutName As String)
        Dim startMenuDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.StartMenu)

        Dim shortcutPath As String = IO.Path.Combine(startMenuDir, shortcutName & ".lnk")
        If Not IO.File.Exists(shortcutPath) Then
            createShortcut(app, shortcutPath, shortcutName, "", System.Windows.Forms.Application.StartupPath)
        End If
    End Sub

    ' Method that creates a shortcut in the same directory as the calling application
    Public Function createShortcut(app As String, shortcutPath As String, shortcutName As String, Optional arguments As String = "", Optional WorkingPath As String = "") As Boolean
        ' Builds a shell link through IShellLink and saves it through IPersistFile. An empty
        ' WorkingPath falls back to the startup folder. Any failure returns False without
        ' reporting.
        Try
            ' Create shortcut object
            Dim shortcut As IShellLink = CType(New ShellLink(), IShellLink)
            shortcut.SetDescription(shortcutName)
            shortcut.SetPath(app)
            If Not WorkingPath = "" Then
                shortcut.SetWorkingDirectory(WorkingPath)
            Else
                shortcut.SetWorkingDirectory(System.Windows.Forms.Application.StartupPath)
            End If
            If Not String.IsNullOrEmpty(arguments) Then
                shortcut.SetArguments(arguments)
            End If

            ' Save the shortcut
            Dim file As System.Runtime.InteropServices.ComTypes.IPersistFile = CType(shortcut, System.Runtime.InteropServices.ComTypes.IPersistFile)
            file.Save(shortcutPath, False)

            Return True
        Catch ex As Exception
            ' Exception handling
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Declared with InterfaceIsIUnknown, so each method binds to a vtable slot by its position;
    ''' the order must stay as it is and methods not called here must remain.
    ''' </summary>
    <ComImport(), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("000214F9-0000-0000-C000-000000000046")>
    Friend Interface IShellLink
        Sub GetPath(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszFile As System.Text.StringBuilder, ByVal cchMaxPath As Integer, ByRef pfd As IntPtr, ByVal fFlags As Integer)
        Sub GetIDList(ByRef ppidl As IntPtr)
        Sub SetIDList(ByVal pidl As IntPtr)
        Sub GetDescription(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszName As System.Text.StringBuilder, ByVal cchMaxName As Integer)
        Sub SetDescription(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszName As String)
        Sub GetWorkingDirectory(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszDir As System.Text.StringBuilder, ByVal cchMaxPath As Integer)
        Sub SetWorkingDirectory(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszDir As String)
        Sub GetArguments(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszArgs As System.Text.StringBuilder, ByVal cchMaxPath As Integer)
        Sub SetArguments(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszArgs As String)
        Sub GetHotkey(ByRef pwHotkey As Short)
        Sub SetHotkey(ByVal wHotkey As Short)
        Sub GetShowCmd(ByRef piShowCmd As Integer)
        Sub SetShowCmd(ByVal iShowCmd As Integer)
        Sub GetIconLocation(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszIconPath As System.Text.StringBuilder, ByVal cchIconPath As Integer, ByRef piIcon As Integer)
        Sub SetIconLocation(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszIconPath As String, ByVal iIcon As Integer)
        Sub SetRelativePath(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszPathRel As String, ByVal dwReserved As Integer)
        Sub Resolve(ByVal hwnd As IntPtr, ByVal fFlags As Integer)
        Sub SetPath(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszFile As String)
    End Interface

    ''' <summary>
    ''' Evaluated anew on each read.
    ''' </summary>
    Public ReadOnly Property IsAdministrator As Boolean
        Get
            Return GetAdministrator()
        End Get
    End Property

    Private Function GetAdministrator() As Boolean
        Dim mPrincipal As System.Security.Principal.WindowsPrincipal
        ' Under User Account Control an administrator account running without elevation is
        ' reported as not in the Administrator role.
        mPrincipal = CType(My.User.CurrentPrincipal, System.Security.Principal.WindowsPrincipal)
        If Not mPrincipal Is Nothing Then
            Return mPrincipal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
        Else
            ' check failed
            Return False
        End If
    End Function

    ''' <summary>
    ''' Nothing and the empty string both give "".
    ''' </summary>
    Public Function Nz(p1 As String) As String
        If String.IsNullOrEmpty(p1) Then
            Return ""
        Else
            Return p1
        End If
    End Function

    ''' <summary>
    ''' Type letters that have their own rule in SAPStringIsDefault; other letters use its generic
    ''' rule.
    ''' </summary>
    Public ABAPTypes() As String = {"C", "N", "D", "T", "X", "I", "P", "F"}

    ''' <summary>
    ''' Looks the text up in the current language pack; if the lookup yields Nothing or throws, the
    ''' text itself is returned, so keys double as fallback text.
    ''' </summary>
    Public Function translate(text As String) As String
        Try
            Dim stringTranslation As String = Language.LanguageMsgBox(CurrentLanguagePack)(text)
            If IsNothing(stringTranslation) Then
                stringTranslation = text
                debug_print("Übersetzung LanguageMsgBox fehlt: " & text, "S")
            End If
            Return stringTranslation
        Catch ex As Exception
            Return text
        End Try
    End Function

    ''' <summary>
    ''' Opens a separate connection from ConStr; if it cannot be opened the result is LightSalmon,
    ''' the same as a failing select.
    ''' </summary>
    Public Function checkTableExist(txtTable As String, ConStr As String) As Color
        Dim db As Connection = New ConnectionClass
        Try
            db.Open(ConStr)
            Return checkTableExist(txtTable, db)
        Catch ex As Exception
            Return Color.LightSalmon
        End Try
    End Function
    ''' <summary>
    ''' Colour code for a table: LightSalmon when the select fails, LightBlue when it returns rows,
    ''' LightGreen when it returns none. The whole table is selected for this test.
    ''' </summary>
    Public Function checkTableExist(txtTable As String, Optional ByRef db As Connection = Nothing) As Color
        Dim rs As Recordset = New ADODB.Recordset
        Dim selectSql As String = "Select * from " & txtTable

        If IsNothing(db) Then
            db = DataBase
        End If

        Try
            rs = db.Execute(selectSql)
        Catch ex As Exception
            Return Color.LightSalmon
        End Try
        If rs.RecordCount > 0 Then
            Return Color.LightBlue
        Else
            Return Color.LightGreen
        End If
    End Function

    ''' <summary>
    ''' The text of #DATE and #(DATE in Parsen follows LocalSettings.DateFormat.
    ''' </summary>
    Private Function GetDate(ByVal NeuesDatum As Date) As String
        Return NeuesDatum.ToString(LocalSettings.DateFormat)
    End Function

    ''' <summary>
    ''' The text of #SDATE and #(SDATE in Parsen follows LocalSettings.DateSFormat.
    ''' </summary>
    Private Function GetSDate(ByVal NeuesDatum As Date) As String
        Return NeuesDatum.ToString(LocalSettings.DateSFormat)
    End Function

    ''' <summary>
    ''' Pads with trailing blanks or cuts to exactly TargetLength; Nothing is returned unchanged.
    ''' "AB" with 4 gives "AB  " and "ABCDEF" with 4 gives "ABCD", so keys that differ only beyond
    ''' the length collide.
    ''' </summary>
    Public Function ExpandString(StringToExpand As String, TargetLength As Integer) As String
        If IsNothing(StringToExpand) Then
            Return StringToExpand
        End If

        While StringToExpand.Length < TargetLength
            StringToExpand &= " "
        End While
        If StringToExpand.Length > TargetLength Then
            StringToExpand = StringToExpand.Substring(0, TargetLength)
        End If
        Return StringToExpand
    End Function

End Module
