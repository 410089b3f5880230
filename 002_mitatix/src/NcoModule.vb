' Connects to an SAP system through the SAP .NET Connector and wraps remote function calls that
' read tables, query catalogs, query variants and query results. Login data come either from the
' connsap table, with the password decrypted by AES_Decrypt under Lizenz.PCID or a fixed key
' depending on the pc column, or from the FormSAPNcoLogin dialog. CreateNCoDest keeps the
' resulting destination in the module fields NCoDest, NCoDestParameter and NCoDestConnected, which
' CheckNCoDest and SAPConnected read later. SaveSapLoginData writes a parameter set back to
' connsap through parameterized ADO commands and records the row id in NcoConnID for
' GetSAPConnectionID. RFC result tables become ADO recordsets or lists of dictionaries, and query
' LDATA text is split into records by DecodeString.
Option Explicit On
Imports ADODB
Imports SAP.Middleware.Connector
Imports System.Text

Public Module NCoModule
    ''' <summary>
    ''' Destination built by CreateNCoDest. It is assigned before the ping, so after a failed ping
    ''' it can hold an unreachable destination; only NCoDestConnected tells whether it answered.
    ''' </summary>
    Public NCoDest As RfcDestination
    ''' <summary>
    ''' Shared parameter set. The silent path of CreateNCoDest overwrites its login keys from
    ''' connsap, and the dialog path hands it to FormSAPNcoLogin. Keys that a path does not set keep
    ''' whatever an earlier call left in this instance.
    ''' </summary>
    Public NCoDestParameter As New RfcConfigParameters
    ''' <summary>
    ''' Written into the NAME parameter by CreateNCoDest and by the parameter-set overload of
    ''' CreateDestination. The string overload of CreateDestination uses its own name argument
    ''' instead.
    ''' </summary>
    Public NCoDestName As String = "NCoDestParameter"
    ''' <summary>
    ''' Set to True only after a successful ping in CreateNCoDest. A failed connect or a failed ping
    ''' in CheckNCoDest sets it back to False.
    ''' </summary>
    Public NCoDestConnected As Boolean = False
    ''' <summary>
    ''' Read only by SetUseNco. With the default 2, SetUseNco sets LocalSettings.UseNco to False.
    ''' </summary>
    Public UseNcoEnum As Integer = 2 'Werte: 1 = JA, 2 = asking, 0 = NEIN
    ''' <summary>
    ''' One output field of a query as NcoQueryFields reads it: the name from column 4 and the
    ''' length from column 6 of the FIELDS table.
    ''' </summary>
    Public Structure Field
        Public Name As String
        Public Length As Integer
    End Structure
    ''' <summary>
    ''' One selection field as NcoQueryFields reads it from SEL_FIELDS: Kind from column 0,
    ''' InternName from 1, Name from 2, LongName from 3 and Length from 6.
    ''' </summary>
    Public Structure SelectionField
        Public Name As String
        Public LongName As String
        Public Length As Integer
        Public InternName As String
        Public Kind As String
    End Structure

    'Letzte verwendete SAP-Login-Daten
    Public NcoConnID As Integer = 0

    ''' <summary>
    ''' Maps UseNcoEnum onto LocalSettings.UseNco. A value of 0 leaves the setting unchanged, 1 sets
    ''' it to True, and any other nonzero value, including the default 2, sets it to False.
    ''' </summary>
    Public Sub SetUseNco()
        If Not UseNcoEnum = 0 Then
            If UseNcoEnum = 1 Then 'Ja
                LocalSettings.UseNco = True
            Else
                LocalSettings.UseNco = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks saved login data without keeping the destination. It does work only when silent and
    ''' FromSavedData are both True, and it returns the ping result. If either flag is False nothing
    ''' runs and the function ends with Boolean's default False. Exceptions other than the two RFC
    ''' types go to ReportException, and the function then also returns the default False.
    ''' </summary>
    Private Function CreateDestination(ByVal name As String, Optional ByVal silent As Boolean = True, Optional ByVal FromSavedData As Boolean = False) As Boolean
        Dim parameters As New RfcConfigParameters
        Try
            If silent Then
                If FromSavedData Then
                    ' Uses the first row of connsap with no id filter, so it may read a different
                    ' row than CreateNCoDest picks by id. If the table is empty, MoveFirst raises,
                    ' and the outer catch reports the error.
                    Dim mrec As Recordset = DataBase.Execute("select * from connsap")
                    mrec.MoveFirst()
                    Dim pw As String
                    ' The pc column decides the decryption key: "1" uses Lizenz.PCID and any other
                    ' value uses the fixed key. SaveSapLoginData encrypts with the same rule, so
                    ' the two must be changed together.
                    If mrec.Fields("pc").Value = "1" Then
                        pw = AES_Decrypt(mrec.Fields("sappassword").Value.ToString, Lizenz.PCID)
                    Else
                        pw = AES_Decrypt(mrec.Fields("sappassword").Value.ToString, "<fallback-key>")
                    End If
                    If _
                        IsNothing(mrec.Fields("suser")) Or _
                        IsNothing(pw) Or _
                        IsNothing(mrec.Fields("client")) Or _
                        IsNothing(mrec.Fields("sysnum")) Or _
                        IsNothing(mrec.Fields("applicationserver")) Or _
                        IsNothing(mrec.Fields("lang")) _
                        Then
                        Throw New Exception("Login Information Missing")
                    End If
                    ' Reading the columns can still fail here, for example when CStr meets a
                    ' DBNull rout value. Every such failure is rethrown with the same "Login
                    ' Information Missing" message as the check above.
                    Try
                        parameters("LANG") = mrec.Fields("lang").Value.ToString
                        ' A pool size of 5 and an idle timeout of 600 are set the same way by
                        ' every builder in this module. Keep them in step if one changes.
                        parameters("MAX_POOL_SIZE") = "5"
                        parameters("IDLE_TIMEOUT") = "600"
                        parameters("NAME") = name
                        parameters("USER") = mrec.Fields("suser").Value.ToString
                        parameters("PASSWD") = pw
                        parameters("CLIENT") = mrec.Fields("client").Value.ToString
                        parameters("SAPROUTER") = CStr(mrec.Fields("rout").Value)
                        parameters("ASHOST") = mrec.Fields("applicationserver").Value.ToString
                        parameters("SYSNR") = mrec.Fields("sysnum").Value.ToString
                    Catch ex As Exception
                        Throw New Exception("Login Information Missing")
                    End Try

                    'Try to connect to SAP
                    Try
                        ' The destination object is thrown away after the ping; only success or
                        ' failure is returned. Both catch clauses log and return False in the same
                        ' way.
                        RfcDestinationManager.GetDestination(parameters).Ping()
                        LogEntry("Sap.Connect(silent=" & silent & ",FromSavedData=" & FromSavedData & "): Success, host: " & parameters("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                        Return True

                    Catch ex As RfcInvalidParameterException 'Failed
                        LogEntry("Sap.Connect(silent=" & silent & ",FromSavedData=" & FromSavedData & "): Failed, host: " & parameters("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                        Return False
                    Catch ex As RfcBaseException
                        LogEntry("Sap.Connect(silent=" & silent & ",FromSavedData=" & FromSavedData & "): Failed, host: " & parameters("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                        Return False
                    End Try
                End If
            End If
        Catch ex As Exception
            ReportException(ex, silent)
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's parameter set in place. On the silent path it copies the first connsap
    ''' row into the set and pings. On the other path it sets the pool values and the name, then
    ''' lets FormSAPNcoLogin fill the rest. Every failure is shown with BMsgBox, even when silent is
    ''' True.
    ''' </summary>
    Private Function CreateDestination(ByRef parameters As RfcConfigParameters, Optional ByVal silent As Boolean = True, Optional ByVal FromSavedData As Boolean = False) As Boolean
        Try
            If silent Then
                Dim mrec As Recordset = DataBase.Execute("select * from connsap")
                mrec.MoveFirst()
                Dim pw As String
                If mrec.Fields("pc").Value = "1" Then
                    pw = AES_Decrypt(mrec.Fields("sappassword").Value.ToString, Lizenz.PCID)
                Else
                    pw = AES_Decrypt(mrec.Fields("sappassword").Value.ToString, "<fallback-key>")
                End If
                If _
                    IsNothing(mrec.Fields("suser")) Or _
                    IsNothing(pw) Or _
                    IsNothing(mrec.Fields("client")) Or _
                    IsNothing(mrec.Fields("sysnum")) Or _
                    IsNothing(mrec.Fields("applicationserver")) Or _
                    IsNothing(mrec.Fields("lang")) _
                    Then
                    Throw New Exception("Login Information Missing")
                End If
                Try
                    parameters("LANG") = mrec.Fields("lang").Value.ToString
                    parameters("MAX_POOL_SIZE") = "5"
                    parameters("IDLE_TIMEOUT") = "600"
                    parameters("NAME") = NCoDestName
                    parameters("USER") = mrec.Fields("suser").Value.ToString
                    parameters("PASSWD") = pw
                    parameters("CLIENT") = mrec.Fields("client").Value.ToString
                    parameters("SAPROUTER") = CStr(mrec.Fields("rout").Value)
                    parameters("ASHOST") = mrec.Fields("applicationserver").Value.ToString
                    parameters("SYSNR") = mrec.Fields("sysnum").Value.ToString
                Catch ex As Exception
                    Throw New Exception("Login Information Missing")
                End Try

                'Try to connect to SAP
                Try
                    RfcDestinationManager.GetDestination(parameters).Ping()
                    LogEntry("Connecting to Sap, silent=" & silent & "): Success, host: " & parameters("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                    Return True
                Catch ex As RfcInvalidParameterException 'Failed
                    LogEntry("Connecting to Sap, silent=" & silent & "): Failed, host: " & parameters("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                    Return False
                Catch ex As RfcBaseException
                    LogEntry("Connecting to Sap, silent=" & silent & "): Failed, host: " & parameters("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                    Return False
                End Try
            Else
                Dim loginResult As Integer
                Try
                    parameters("MAX_POOL_SIZE") = "5"
                    parameters("IDLE_TIMEOUT") = "600"
                    parameters("NAME") = NCoDestName
                    ' The dialog's integer result chooses the branch below. Only 0 leads to a
                    ' ping; every other value is logged as a failure.
                    loginResult = FormSAPNcoLogin.ShowDialog(parameters)
                Catch ex As Exception
                    Throw New Exception("Login Information Missing")
                End Try
                Select Case loginResult
                    ' The ping in this branch has no catch of its own. A connection error goes to
                    ' the outer handler, which shows the message and returns False.
                    Case 0
                        'Try to connect to SAP
                        RfcDestinationManager.GetDestination(parameters).Ping()
                        LogEntry("Connecting to Sap, silent=" & silent & ": Success, host: " & parameters("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                        Return True
                    Case 1
                        LogEntry("Connecting to Sap, silent=" & silent & "): Failed, host: " & parameters("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                        Return False
                    Case Else
                        LogEntry("Connecting to Sap, silent=" & silent & "): Failed, host: " & parameters("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                        Return False
                End Select
            End If
        Catch ex As Exception
            ' Catches the rethrown "Login Information Missing" errors, database errors and
            ' dialog-path ping errors. All of them end in a message box and False.
            BMsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Main connect routine, which keeps its results in the module fields. The silent path loads
    ''' connsap row ConnSapId, pings, and on success sets NCoDest, NCoDestConnected and NcoConnID,
    ''' then reaches the final Return True. The dialog path sets NCoDest and NCoDestConnected but
    ''' leaves NcoConnID as it was. Any unexpected exception clears NCoDestConnected and returns
    ''' False with no message.
    ''' </summary>
    Public Function CreateNCoDest(Optional ByVal ConnSapId As Integer = 1, Optional ByVal silent As Boolean = False) As Boolean
        Try
            If silent Then
                ' Selects the row by its numeric id (default 1). If no row matches, MoveFirst
                ' raises, and the outer catch returns False.
                Dim mrec As Recordset = DataBase.Execute("select * from connsap where id = " & ConnSapId)
                mrec.MoveFirst()
                Dim pw As String
                If mrec.Fields("pc").Value = "1" Then
                    pw = AES_Decrypt(mrec.Fields("sappassword").Value.ToString, Lizenz.PCID)
                Else
                    pw = AES_Decrypt(mrec.Fields("sappassword").Value.ToString, "<fallback-key>")
                End If
                If _
                    IsNothing(mrec.Fields("suser")) Or _
                    IsNothing(pw) Or _
                    IsNothing(mrec.Fields("client")) Or _
                    IsNothing(mrec.Fields("sysnum")) Or _
                    IsNothing(mrec.Fields("applicationserver")) Or _
                    IsNothing(mrec.Fields("lang")) _
                    Then
                    Throw New Exception("Login Information Missing")
                End If
                Try
                    ' Writes into the shared NCoDestParameter rather than a new set. The later
                    ' GetDestination call and CheckNCoDest depend on that shared instance.
                    NCoDestParameter("LANG") = mrec.Fields("lang").Value.ToString
                    NCoDestParameter("MAX_POOL_SIZE") = "5"
                    NCoDestParameter("IDLE_TIMEOUT") = "600"
                    NCoDestParameter("NAME") = NCoDestName
                    NCoDestParameter("USER") = mrec.Fields("suser").Value.ToString
                    NCoDestParameter("PASSWD") = pw
                    NCoDestParameter("CLIENT") = mrec.Fields("client").Value.ToString
                    NCoDestParameter("SAPROUTER") = CStr(mrec.Fields("rout").Value)
                    NCoDestParameter("ASHOST") = mrec.Fields("applicationserver").Value.ToString
                    NCoDestParameter("SYSNR") = mrec.Fields("sysnum").Value.ToString
                Catch ex As Exception
                    Throw New Exception("Login Information Missing")
                End Try

                'Try to connect to SAP
                Try
                    NCoDest = RfcDestinationManager.GetDestination(NCoDestParameter)
                    NCoDest.Ping()
                    NCoDestConnected = True
                    LogEntry("Connecting to Sap, silent=" & silent & "): Success, host: " & NCoDestParameter("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                    ' Only a successful ping records which connsap row was used. A failed attempt
                    ' leaves the previous id in NcoConnID.
                    NcoConnID = ConnSapId
                Catch ex As RfcInvalidParameterException 'Failed
                    LogEntry("Connecting to Sap, silent=" & silent & "): Failed, host: " & NCoDestParameter("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                    NCoDestConnected = False
                    Return False
                Catch ex As RfcBaseException
                    LogEntry("Connecting to Sap, silent=" & silent & "): Failed, host: " & NCoDestParameter("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                    NCoDestConnected = False
                    Return False
                End Try
            Else
                Dim loginResult As Integer
                Try
                    ' Pool settings and the name are set before the dialog opens, so the dialog
                    ' only has to supply the login fields.
                    NCoDestParameter("MAX_POOL_SIZE") = "5"
                    NCoDestParameter("IDLE_TIMEOUT") = "600"
                    NCoDestParameter("NAME") = NCoDestName
                    loginResult = FormSAPNcoLogin.ShowDialog(NCoDestParameter)
                Catch ex As Exception
                    Throw New Exception("Login Information Missing")
                End Try
                Select Case loginResult
                    ' An exception from this ping skips the log lines. It lands in the outer
                    ' catch, which sets NCoDestConnected to False and returns False.
                    Case 0
                        'Try to connect to SAP
                        NCoDest = RfcDestinationManager.GetDestination(NCoDestParameter)
                        NCoDest.Ping()
                        NCoDestConnected = True
                        LogEntry("Connecting to Sap, silent=" & silent & ": Success, host: " & NCoDestParameter("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                        Return True
                    Case 1
                        LogEntry("Connecting to Sap, silent=" & silent & ": Failed, host: " & NCoDestParameter("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                        NCoDestConnected = False
                        Return False
                    ' Result 3 returns False without logging and without touching
                    ' NCoDestConnected, so an earlier connection state stays as it was.
                    Case 3
                        Return False
                    Case Else
                        LogEntry("Connecting to Sap, silent=" & silent & ": Failed, host: " & NCoDestParameter("ASHOST") & ", sysnumber: SYSNR", LogTypes.LogTypInformation, False, "", "")
                        NCoDestConnected = False
                        Return False
                End Select
            End If
            ' Reached only from the silent path after a successful ping. Every dialog branch
            ' returns inside the Select.
            Return True
        Catch ex As Exception
            NCoDestConnected = False
            Return False
        End Try
    End Function

    'Fuehrt eine SQL-Anweisung mit Parametern (?) aus
    Private Function ExecuteSql(ByVal sql As String, ByVal ParamArray values() As String) As ADODB.Recordset
        ' Binds the values in order to the "?" placeholders as adVarChar input parameters. A
        ' Nothing value is sent as an empty string, and the size never drops below 1: "" gets size
        ' 1 and "ABC" gets size 3. The caller ignores the returned recordset for INSERT and
        ' UPDATE.
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = DataBase
        cmd.CommandText = sql
        For Each value As String In values
            Dim tmpValue As String = If(value, "")
            cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, Math.Max(1, tmpValue.Length), tmpValue))
        Next
        Return cmd.Execute()
    End Function

    ''' <summary>
    ''' Finds or creates the connsap row for CLIENT, ASHOST, SYSNR and USER. It then updates lang
    ''' and rout and, depending on SavePassword and silent, the stored password, and it records the
    ''' row id in NcoConnID. Any failure is reported quietly, shown in a message box, and returns
    ''' False.
    ''' </summary>
    Public Function SaveSapLoginData(ByRef DestParameters As RfcConfigParameters, ByVal SavePassword As Boolean, Optional ByVal silent As Boolean = False) As Boolean
        Try
            Dim tmpStrSQL As String
            tmpStrSQL = "SELECT id,pc, sappassword FROM connsap where client = ? and applicationserver = ? and sysnum = ? and suser = ?"
            Dim mrec As ADODB.Recordset = ExecuteSql(tmpStrSQL, DestParameters("CLIENT").ToString, DestParameters("ASHOST").ToString, DestParameters("SYSNR"), DestParameters("USER").ToString)
            ' When no row matches, a row holding only the four key columns is inserted. The SELECT
            ' then runs again so that the new row's id can be read.
            If mrec.RecordCount < 1 Then
                tmpStrSQL = "INSERT INTO connsap (client, applicationserver, sysnum, suser) VALUES (?, ?, ?, ?)"
                ExecuteSql(tmpStrSQL, DestParameters("CLIENT").ToString, DestParameters("ASHOST").ToString, DestParameters("SYSNR"), DestParameters("USER").ToString)
                mrec.Close()
                tmpStrSQL = "SELECT id,pc, sappassword FROM connsap where client = ? and applicationserver = ? and sysnum = ? and suser = ?"
                mrec = ExecuteSql(tmpStrSQL, DestParameters("CLIENT").ToString, DestParameters("ASHOST").ToString, DestParameters("SYSNR"), DestParameters("USER").ToString)
            End If

            mrec.MoveFirst()
            ' If several rows match the four keys, only the first one's id is used and updated.
            Dim tmpID As Integer = CInt(mrec.Fields("id").Value)
            Dim tmpSQL As String
            Dim tmpValues As New List(Of String)
            ' The UPDATE text and tmpValues grow together, so their order must match: lang, rout,
            ' then an optional password. Example: SavePassword and silent are True, pc is "1" and
            ' the id is 7. This gives "UPDATE connsap SET lang = ?,rout = ?, sappassword = ? where
            ' id = 7" with three values.
            tmpSQL = "UPDATE connsap SET "
            tmpSQL &= "lang = ?,"
            tmpValues.Add(DestParameters("LANG"))
            tmpSQL &= "rout = ?"
            tmpValues.Add(DestParameters("SAPROUTER"))
            If SavePassword Then
                If silent Then
                    ' The silent path stores the password at once. A row with pc "1" keeps the
                    ' Lizenz.PCID key. Any other pc value, such as a freshly inserted row, gets
                    ' the fixed key and pc set to '0', so a later decryption picks the same key.
                    If mrec.Fields("pc").Value = "1" Then
                        tmpSQL &= ", sappassword = ?"
                        tmpValues.Add(AES_Encrypt(DestParameters("PASSWD"), Lizenz.PCID))
                    Else
                        tmpSQL &= ", sappassword = ?, pc = '0'"
                        tmpValues.Add(AES_Encrypt(DestParameters("PASSWD"), "<fallback-key>"))
                    End If
                Else
                    Dim tmppw As String = ""
                    If mrec.Fields("pc").Value = "1" Then
                        tmppw = AES_Encrypt(DestParameters("PASSWD"), Lizenz.PCID)
                    Else
                        tmppw = AES_Encrypt(DestParameters("PASSWD"), "<fallback-key>")
                    End If
                    ' The interactive path encrypts the password with the row's key and compares
                    ' the result with the stored value. Only when nothing is stored or the values
                    ' differ does it ask the user. On Yes, FormSavePassword receives the plain
                    ' password and the row id; the UPDATE built here still writes only lang and
                    ' rout.
                    If IsDBNull(mrec.Fields("sappassword").Value) OrElse tmppw <> mrec.Fields("sappassword").Value Then
                        Dim switchAnswer As DialogResult
                        switchAnswer = MessageBoxYesNo.ShowDialog(translate("FormStartSaveLoginData"), translate("SaveSapDataHeader"), True)
                        If switchAnswer = DialogResult.Yes Then
                            LMsgBox("Connected successfully, please confirm the password to save it.")
                            FormSavePassword.ShowDialog(DestParameters("PASSWD"), tmpID)
                        End If
                    End If
                End If
            End If
            tmpSQL &= " where id = " & tmpID.ToString

            ExecuteSql(tmpSQL, tmpValues.ToArray)
            ' After this, GetSAPConnectionID returns the saved row's id while NCo is in use.
            NcoConnID = tmpID
            Return True
        Catch ex As Exception
            ReportException(ex, True)
            BMsgBox("Exception: " & ex.Message & vbNewLine & translate("Couldn't save Login Information"), MsgBoxStyle.OkOnly, Nothing)
            Return False
        End Try
    End Function

    'Ist die SAP-Verbindung noch OK?
    Public Function CheckNCoDest() As Boolean
        ' Pings only when a connection was already established. Any exception clears the flag.
        ' Nothing here sets it to True again; only CreateNCoDest does that.
        If NCoDestConnected Then
            Try
                NCoDest.Ping()
            Catch ex As Exception
                NCoDestConnected = False
            End Try
        End If
        Return NCoDestConnected
    End Function

    'Ist die SAP-Verbindung noch OK? (auch fuer Core.server)
    Public Function SAPConnected() As Boolean
        ' Asks either this module or the server object, depending on LocalSettings.UseNco.
        If LocalSettings.UseNco Then
            Return CheckNCoDest()
        Else
            Return server.IsConnected
        End If
    End Function

    Public Function SapReturnIsError(ret As IRfcStructure) As Boolean
        ' Reads the TYPE field of a return structure and applies the string rule below.
        Return SapReturnIsError(ret.GetString("TYPE"))
    End Function

    Public Function SapReturnIsError(ret As String) As Boolean
        ' The codes "E", "A", "XX" and "TX" count as errors. Every other value, including "", "W",
        ' "S" and "I", returns False.
        If ret = "E" Then 'Error
            Return True
        ElseIf ret = "A" Then 'Abort
            Return True
        ElseIf ret = "XX" Then
            Return True
        ElseIf ret = "TX" Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Turns each RFC table row into a dictionary keyed by the field names from the table metadata,
    ''' read once before the rows. Values go through ToString, with each apostrophe replaced by an
    ''' acute accent and the exact value "0000-00-00" turned into "00:00:00". If an exception
    ''' occurs, the rows added so far are still returned after the error message.
    ''' </summary>
    Public Function TableToDictionary(ByVal table As IRfcTable) As List(Of Dictionary(Of String, String))
        Dim returnList As New List(Of Dictionary(Of String, String))
        Dim CreateFieldNames As Boolean = False
        Dim strValue As String
        Dim x As Integer
        Try
            'Metadata abfragen → Tabellen Feldnamen in collection auslesen
            Dim listTabnames As New List(Of String)
            For i As Integer = 0 To table.ElementCount - 1
                Dim md As RfcElementMetadata = table.GetElementMetadata(i)
                listTabnames.Add(md.Name)
            Next i
            'Tabelle scannen
            For i As Integer = 0 To table.RowCount - 1
                Dim tmpRow As IRfcStructure = table.Item(i)
                Dim tmpStructToAdd As New Dictionary(Of String, String)
                For j As Integer = 0 To table.ElementCount - 1
                    strValue = tmpRow.Item(j).GetValue().ToString
                    x = 0
                    Do
                        ' InStr is 1-based and the replacement keeps the string length, so the
                        ' search resumes right after the replaced character. Example: "O'Neil"
                        ' finds x=2, and Left(1) & "´" & Right(6-2-1+1=4) gives "O´Neil". The next
                        ' search from position 3 returns 0 and the loop ends.
                        x = InStr(x + 1, strValue, "'")
                        If x Then
                            strValue = Left(strValue, x - 1) _
                                     & "´" _
                                     & Right(strValue, Len(strValue) - x - Len("'") + 1)
                        End If
                    Loop Until x = 0
                    ' Only the exact text "0000-00-00" is changed; other date strings pass through
                    ' unchanged.
                    If strValue = "0000-00-00" Then
                        strValue = "00:00:00"
                    End If
                    tmpStructToAdd.Add(listTabnames(j), strValue)
                Next j
                returnList.Add(tmpStructToAdd)
            Next i
        Catch ex As Exception
            ReportException(ex, False)
            BMsgBox("SAP Nco Error", MsgBoxStyle.OkOnly, Nothing)
        End Try
        Return returnList
    End Function

    ''' <summary>
    ''' Gibt eine SAP Tabelle als Recordset zurück
    ''' </summary>
    ''' <returns>ADO Recordset</returns>
    ''' <remarks>Übersetzt von SAP Table zu ADO Recordset</remarks>
    ''' <history>
    ''' [09.09.2014]    Created  
    ''' </history>
    Public Function TableToAdoRs(ByVal table As IRfcTable) As ADODB.Recordset
        ' Builds a disconnected, in-memory ADO recordset that mirrors the RFC table. DATE, TO_DATE
        ' and FROM_DATE become adDate columns, QUANTITY and SHIFT_FACT become adDecimal, and all
        ' other columns become adChar with the field's NucLength. Values are cleaned like in
        ' TableToDictionary before assignment.
        Dim rec As New ADODB.Recordset
        Dim CreateFieldNames As Boolean = False
        Dim strValue As String
        Dim x As Integer

        Try
            'Aufbau ADODB.Recordset
            With rec
                For i As Integer = 0 To table.ElementCount - 1
                    Dim md As RfcElementMetadata = table.GetElementMetadata(i)
                    Select Case md.Name
                        Case "DATE"
                            .Fields.Append(md.Name, ADODB.DataTypeEnum.adDate)
                            CreateFieldNames = True
                        Case "TO_DATE"
                            .Fields.Append(md.Name, ADODB.DataTypeEnum.adDate)
                        Case "FROM_DATE"
                            .Fields.Append(md.Name, ADODB.DataTypeEnum.adDate)
                        Case "QUANTITY"
                            .Fields.Append(md.Name, ADODB.DataTypeEnum.adDecimal)
                        Case "SHIFT_FACT"
                            .Fields.Append(md.Name, ADODB.DataTypeEnum.adDecimal)
                        Case Else
                            .Fields.Append(md.Name, ADODB.DataTypeEnum.adChar, md.NucLength)
                    End Select
                Next i
                ' A client-side cursor with no connection and no source lets Open create an empty
                ' recordset that AddNew and Update fill in memory.
                rec.CursorLocation = CursorLocationEnum.adUseClient
                rec.Open()
                For i As Integer = 0 To table.RowCount - 1
                    Dim CurrentRow As IRfcStructure = table.Item(i)
                    rec.AddNew()
                    For j As Integer = 0 To table.ElementCount - 1
                        strValue = CurrentRow.Item(j).GetValue().ToString
                        x = 0
                        Do
                            x = InStr(x + 1, strValue, "'")
                            If x Then
                                strValue = Left(strValue, x - 1) _
                                         & "´" _
                                         & Right(strValue, Len(strValue) - x - Len("'") + 1)
                            End If
                        Loop Until x = 0
                        If strValue = "0000-00-00" Then
                            strValue = "00:00:00"
                        End If
                        ' Columns are appended in metadata order, so position j in the recordset
                        ' matches element j of the RFC row.
                        rec.Fields(j).Value = strValue
                    Next j
                    rec.Update()
                Next i
            End With
        Catch ex As Exception
            ' On an error the recordset is still returned, holding only the rows written before
            ' the failure.
            ReportException(ex, False)
            BMsgBox("SAP Nco Error", MsgBoxStyle.OkOnly, Nothing)
        End Try
        Return rec
    End Function

    ''' <summary>
    ''' Sets WORKSPACE and WITH_SYSTEM_OBJECTS, invokes the function, then reads USERGROUPCATALOG
    ''' through the table handle taken before Invoke. Each row is appended as "column0 - column1" to
    ''' the caller's list, which is not cleared first.
    ''' </summary>
    Public Function NcoUsergroupCatalog(ByRef dest As RfcDestination, functionName As String, ByRef pUserGroupCatalog As List(Of String), pWORKSPACE As String) As Boolean
        Try
            Dim func As IRfcFunction = dest.Repository.CreateFunction(functionName)
            Dim tUserGroupCatalog As IRfcTable = func.GetTable("USERGROUPCATALOG")
            func.SetValue("WORKSPACE", pWORKSPACE)
            func.SetValue("WITH_SYSTEM_OBJECTS", "X")

            func.Invoke(dest)
            For i As Integer = 0 To tUserGroupCatalog.RowCount - 1
                pUserGroupCatalog.Add(tUserGroupCatalog.Item(i).GetValue(0).ToString & " - " & tUserGroupCatalog.Item(i).GetValue(1).ToString)
            Next

            Return True
        Catch ex As Exception
            ReportException(ex, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Aufruf RFC
    ''' </summary>
    ''' <param name="functionName">RFC Name</param>
    ''' <param name="strQUERY_TABLE">SAP Tablename</param>
    ''' <param name="strOptionsOrig">SAP Optionlines (where clause etc.) To be parsed and CRLF separted</param>
    ''' <returns>True on success, data in returnRec (ADODB.Recordset)</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' [16.11.2020]    Funktionen auf modul verschoben
    ''' </history>
    Public Function NcoRFC(ByRef dest As RfcDestination, functionName As String, strQUERY_TABLE As String, strNO_DATA As String, ByRef rec As Recordset, strOptionsOrig As String, ByRef returnRec As Recordset) As Boolean
        ' The table handles are taken before Invoke and read after it. FIELDS is filled from the
        ' first column of rec, one row per record, and OPTIONS gets one row per segment of the
        ' parsed option text. On success the FIELDS table is returned when NO_DATA is "x" or "X",
        ' otherwise the DATA table. On failure returnRec becomes a new, unopened recordset.
        Try
            Dim func As IRfcFunction = dest.Repository.CreateFunction(functionName)
            Dim tFields As Global.SAP.Middleware.Connector.IRfcTable = func.GetTable("FIELDS")
            Dim tOptions As Global.SAP.Middleware.Connector.IRfcTable = func.GetTable("OPTIONS")
            Dim tData As Global.SAP.Middleware.Connector.IRfcTable = func.GetTable("DATA")
            func.SetValue("NO_DATA", strNO_DATA) '"X"
            func.SetValue("QUERY_TABLE", strQUERY_TABLE)
            'Daten von RS-Objekt in SAP Tabelle
            Dim cc As Integer = 0
            If rec IsNot Nothing Then
                rec.MoveFirst()
                Do While Not rec.EOF
                    tFields.Append()
                    ' cc always equals the index of the row just appended, because rows are only
                    ' appended here.
                    tFields.Item(cc).SetValue(0, rec.Fields(0).Value)
                    cc += 1
                    rec.MoveNext()
                Loop
            End If
            'OPTIONS Feld mit Werten füllen
            Dim strOptions As String = Parsen(strOptionsOrig)
            If Not String.IsNullOrEmpty(strOptions) Then
                ' Segments are separated by the literal "§CR§", and empty segments are dropped.
                ' Example: "A§CR§§CR§B" yields two OPTIONS rows, "A" and "B".
                Dim aOptions As String() = strOptions.Split(New String() {"§CR§"}, StringSplitOptions.RemoveEmptyEntries)
                Dim yc As Integer = 0
                For Each tOptionStr As String In aOptions
                    tOptions.Append()
                    tOptions.Item(yc).SetValue(0, tOptionStr)      'Options: Bedingungen
                    yc += 1
                Next
            End If
            func.Invoke(dest)
            If strNO_DATA.ToLower = "x" Then
                returnRec = TableToAdoRs(tFields)
            Else
                returnRec = TableToAdoRs(tData)
            End If

            Return True
        Catch ex As Exception
            ReportException(ex, False)
            returnRec = New ADODB.Recordset
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Aufruf RFC
    ''' </summary>
    ''' <param name="functionName">RFC Name</param>
    ''' <param name="strQUERY_TABLE">SAP Tablename</param>
    ''' <param name="strOptionsOrig">SAP Optionlines (where clause etc.) To be parsed and CRLF separted</param>
    ''' <returns>True on success, data in returnList</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' [04.06.2014]    Created  
    ''' </history>
    Public Function NcoRFCList(ByRef dest As RfcDestination, functionName As String, strQUERY_TABLE As String, strNO_DATA As String, rec As Recordset, strOptionsOrig As String, ByRef returnList As List(Of Dictionary(Of String, String)), Optional RowCount As Integer = 0, Optional RowSkips As Integer = 0) As Boolean
        ' Logged before the try block, so the call is recorded even if creating the function
        ' fails.
        LogEntry("call RFC (NCO) " & strQUERY_TABLE, LogTypes.LogTypInformation, True, functionName, strOptionsOrig)
        Try
            Dim func As IRfcFunction = dest.Repository.CreateFunction(functionName)
            Dim tFields As IRfcTable = func.GetTable("FIELDS")
            Dim tOptions As IRfcTable = func.GetTable("OPTIONS")
            Dim tData As IRfcTable = func.GetTable("DATA")
            func.SetValue("NO_DATA", strNO_DATA) '"X"
            func.SetValue("QUERY_TABLE", strQUERY_TABLE)
            ' RowSkips and RowCount pass straight to the function. Their defaults of 0 are sent as
            ' 0.
            func.SetValue("ROWSKIPS", RowSkips)
            func.SetValue("ROWCOUNT", RowCount)
            'Daten von RS-Objekt in SAP Tabelle
            Dim cc As Integer = 0
            If rec IsNot Nothing Then
                rec.MoveFirst()
                Do While Not rec.EOF
                    tFields.Append()
                    tFields.Item(cc).SetValue(0, rec.Fields(0).Value)
                    cc += 1
                    rec.MoveNext()
                Loop
            End If
            'OPTIONS Feld mit Werten füllen
            Dim strOptions As String = Parsen(strOptionsOrig)
            If Not String.IsNullOrEmpty(strOptions) Then
                Dim aOptions As String() = strOptions.Split(New String() {"§CR§"}, StringSplitOptions.RemoveEmptyEntries)
                Dim yc As Integer = 0
                For Each tOptionStr As String In aOptions
                    tOptions.Append()
                    tOptions.Item(yc).SetValue(0, tOptionStr)      'Options: Bedingungen
                    yc += 1
                Next
            End If
            func.Invoke(dest)
            If strNO_DATA.ToLower = "x" Then
                ' The NO_DATA choice is the same as in NcoRFC, but the result is a list of
                ' dictionaries. The error path replaces returnList with an empty list.
                returnList = TableToDictionary(tFields)
            Else
                returnList = TableToDictionary(tData)
            End If

            Return True
        Catch ex As Exception
            ReportException(ex, False)
            returnList = New List(Of Dictionary(Of String, String))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get Fieldname and length and fieldname for selection table
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks>Careful, when you call a hana query (%...) you must set all fields on the right hand side
    ''' at least workspace QUERY and USERGROUP
    ''' A non hana query can be called with only WORKSPACE, because it contains table and fields</remarks>
    ''' <history>
    ''' [14.11.2014]    Created  
    ''' </history>
    Public Function NcoQueryFields(ByRef dest As RfcDestination, functionName As String, pQuery As String, pUserGroup As String, ByRef pFields As List(Of Field), ByRef pSelectionFields As List(Of SelectionField), flagWORKSPACE As String) As Boolean
        ' Blank query or user group values are sent as "*". After Invoke, FIELDS and SEL_FIELDS
        ' are read by fixed column positions. Selection rows whose column 1 is "%LAYOUT" are
        ' skipped. A non-numeric length makes CInt throw, which returns False with the lists
        ' partly filled.
        Try
            Dim func As IRfcFunction = dest.Repository.CreateFunction(functionName)
            Dim table As IRfcTable = func.GetTable("FIELDS")
            Dim tabSel As IRfcTable = func.GetTable("SEL_FIELDS")
            func.SetValue("WORKSPACE", flagWORKSPACE)
            func.SetValue("QUERY", If(Not String.IsNullOrEmpty(pQuery), pQuery, "*"))
            func.SetValue("USERGROUP", If(Not String.IsNullOrEmpty(pUserGroup), pUserGroup, "*"))
            func.Invoke(dest)
            For i As Integer = 0 To table.RowCount - 1
                Dim qfield As New Field
                qfield.Name = table.Item(i).GetValue(4).ToString
                qfield.Length = CInt(table.Item(i).GetValue(6).ToString)
                pFields.Add(qfield)
            Next
            For i As Integer = 0 To tabSel.RowCount - 1
                If tabSel.Item(i).GetValue(1).ToString <> "%LAYOUT" Then
                    Dim qSelField As New SelectionField
                    qSelField.Name = tabSel.Item(i).GetValue(2).ToString
                    qSelField.LongName = tabSel.Item(i).GetValue(3).ToString
                    qSelField.Length = CInt(tabSel.Item(i).GetValue(6).ToString)
                    qSelField.Kind = tabSel.Item(i).GetValue(0).ToString
                    qSelField.InternName = tabSel.Item(i).GetValue(1).ToString
                    pSelectionFields.Add(qSelField)
                End If
            Next i
            Return True
        Catch ex As Exception
            ReportException(ex, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get List of all queries (non hana and hana) except system ones only description is supplied
    ''' </summary>
    ''' <returns>List of Database (List Of String) 1: Query 2: Description 3: Number of query</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' [06.11.2014]    Created  
    ''' [07.02.2019]    added non hana queries 
    ''' </history>
    Public Function NcoQueryCatalog(ByRef dest As RfcDestination, pQuery As String, pUserGroup As String, pFuncArea As String, ByRef pQueryCatalog As List(Of clsQueryCatalog.QueryCatalog), flagWORKSPACE As String) As Boolean
        Try
            ' An empty or Nothing user group (both equal "" in VB) stops with a message before any
            ' RFC call.
            If pUserGroup = "" Then
                LMsgBox("Please select a usergroup", LogTypes.LogTypInformation)
                Return False
            End If
            Dim func As IRfcFunction = dest.Repository.CreateFunction("RSAQ_REMOTE_QUERY_CATALOG")
            Dim table As IRfcTable = func.GetTable("QUERYCATALOG")
            func.SetValue("WORKSPACE", flagWORKSPACE)
            ' Each empty filter becomes the wildcard "*", so a blank query name and function area
            ' list every entry for the user group.
            func.SetValue("GENERIC_QUERYNAME", If(Not String.IsNullOrEmpty(pQuery), pQuery, "*"))
            func.SetValue("GENERIC_USERGROUP", If(Not String.IsNullOrEmpty(pUserGroup), pUserGroup, "*"))
            func.SetValue("GENERIC_FUNCAREA", If(Not String.IsNullOrEmpty(pFuncArea), pFuncArea, "*"))
            func.SetValue("WITH_SYSTEM_OBJECTS", "X")
            func.Invoke(dest)
            For i As Integer = 0 To table.RowCount - 1
                Dim qcat As New clsQueryCatalog.QueryCatalog
                For j As Integer = 0 To table.ElementCount - 1
                    ' Only the first four columns are copied, in the order Num, Query, qText,
                    ' Clas. Any further columns are ignored.
                    Select Case j
                        Case 0
                            qcat.Num = table.Item(i).GetValue(j).ToString
                        Case 1
                            qcat.Query = table.Item(i).GetValue(j).ToString
                        Case 2
                            qcat.qText = table.Item(i).GetValue(j).ToString
                        Case 3
                            qcat.Clas = table.Item(i).GetValue(j).ToString
                    End Select
                Next
                pQueryCatalog.Add(qcat)
            Next
            Return True
        Catch ex As Exception
            ReportException(ex, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' returns all variants of a query
    ''' </summary>
    ''' <returns>True on success, variants in pVariants</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' [06.11.2014]    Created  
    ''' </history>
    Public Function NcoQueryCatalogVariant(ByRef dest As RfcDestination, pQuery As String, pUserGroup As String, ByRef pVariants As List(Of String), flagWORKSPACE As String) As Boolean
        Try
            ' Appends column 2 of every QUERYCATALOG row to pVariants, which is not cleared first.
            ' Empty query or user group values become "*".
            Dim func As IRfcFunction = dest.Repository.CreateFunction("RSAQ_REMOTE_QUERY_CALL_CATALOG")
            Dim table As IRfcTable = func.GetTable("QUERYCATALOG")
            func.SetValue("WORKSPACE", flagWORKSPACE)
            func.SetValue("GENERIC_QUERYNAME", If(Not String.IsNullOrEmpty(pQuery), pQuery, "*"))
            func.SetValue("GENERIC_USERGROUP", If(Not String.IsNullOrEmpty(pUserGroup), pUserGroup, "*"))
            func.SetValue("WITH_SYSTEM_OBJECTS", "X")
            func.Invoke(dest)
            For i As Integer = 0 To table.RowCount - 1
                pVariants.Add(table.Item(i).GetValue(2).ToString)
            Next
            Return True
        Catch ex As Exception
            ReportException(ex, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ein SAP Query auslesen
    ''' </summary>
    ''' <param name="pUserGroup">Sap UserGroup</param>
    ''' <param name="pQuery"> SAP Query ID</param>
    ''' <param name="pQueryFilter">Optional SAP Field Filters as Objects (K, s, op, low, high)</param>
    ''' <returns>True on success, LDATA decoded in pLDataList, field descriptions in pDescriptionList</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' [09.01.2019]    Created  
    ''' </history>
    Public Function NcoQuery(functionName As String, ByRef dest As RfcDestination, pWorkspace As String, pQuery As String, pUserGroup As String, _
                       pVariant As String, pDbAcc As String, rec As Recordset, strOptions As String, pQueryFilter As FormData.QueryFilter, _
                       ByRef pLDataList As List(Of List(Of String)), ByRef pDescriptionList As List(Of FormData.DataField)) As Boolean
        ' Runs a query with the selection screen skipped, the data sent to memory and external
        ' presentation. It joins all LDATA cells into one string and decodes it into records. It
        ' then appends one description per LISTDESC row. pLDataList is replaced, while
        ' pDescriptionList is appended to.
        LogEntry("Query call: " & pQuery, LogTypes.LogTypInformation, True, functionName, strOptions)
        Try
            Dim func As IRfcFunction = dest.Repository.CreateFunction(functionName)
            Dim tSelectionTable As IRfcTable = func.GetTable("SELECTION_TABLE")
            Dim tLData As IRfcTable = func.GetTable("LDATA")
            Dim tListDesc As IRfcTable = func.GetTable("LISTDESC")
            func.SetValue("WORKSPACE", pWorkspace)
            func.SetValue("QUERY", pQuery)
            func.SetValue("USERGROUP", pUserGroup)
            func.SetValue("VARIANT", pVariant)
            func.SetValue("DBACC", pDbAcc)
            func.SetValue("SKIP_SELSCREEN", "X") 'skip selection screen
            func.SetValue("DATA_TO_MEMORY", "X") 'data to memory
            func.SetValue("EXTERNAL_PRESENTATION", "X") 'External presentation
            ' The filter lists are parallel lists read at the same index i. k, s, op, low and high
            ' need at least as many entries as Selname, or the indexing throws and the call
            ' returns False.
            If pQueryFilter.Selname.Count > 0 Then
                For i As Integer = 0 To pQueryFilter.Selname.Count - 1
                    tSelectionTable.Append()
                    tSelectionTable.Item(i).SetValue("SELNAME", pQueryFilter.Selname(i))
                    tSelectionTable.Item(i).SetValue("KIND", pQueryFilter.k(i))
                    tSelectionTable.Item(i).SetValue("SIGN", pQueryFilter.s(i))
                    tSelectionTable.Item(i).SetValue("OPTION", pQueryFilter.op(i))
                    tSelectionTable.Item(i).SetValue("LOW", pQueryFilter.low(i))
                    tSelectionTable.Item(i).SetValue("HIGH", pQueryFilter.high(i))
                Next i
            End If
            func.Invoke(dest)
            Dim sb As New StringBuilder
            For i As Integer = 0 To tLData.RowCount - 1
                For j As Integer = 0 To tLData.ElementCount - 1
                    ' Rows and cells are joined with no separator. DecodeString finds the value
                    ' boundaries from the three-digit length prefixes.
                    sb.Append(tLData.Item(i).GetValue(j))
                Next j
            Next i
            pLDataList = DecodeString(sb.ToString)

            For i As Integer = 0 To tListDesc.RowCount - 1
                Dim qresfield As New FormData.DataField
                ' Hyphens are removed from field names, for example "AB-CD" becomes "ABCD". The
                ' length is converted with CInt.
                qresfield.fieldName = tListDesc.Item(i).GetValue("FNAME").ToString.Replace("-", "")
                qresfield.fieldLength = CInt(tListDesc.Item(i).GetValue("FLEN"))
                pDescriptionList.Add(qresfield)
            Next i
            Return True
        Catch ex As Exception
            ReportException(ex, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks for the row count of one table through a single IT_TABLES row and reads TABROWS after
    ''' Invoke. Any error returns 0, which looks the same as an empty table.
    ''' </summary>
    Public Function NcoGetNumberOfEntries(ByRef dest As RfcDestination, tableName As String) As Integer
        Try
            Dim func As IRfcFunction = dest.Repository.CreateFunction("EM_GET_NUMBER_OF_ENTRIES")
            Dim tIT_TABLES As IRfcTable = func.GetTable("IT_TABLES")
            tIT_TABLES.Append()
            tIT_TABLES.Item(0).SetValue("TABNAME", tableName)
            func.Invoke(dest)
            Return CInt(tIT_TABLES.Item(0).GetValue("TABROWS"))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Parse returned Ldata string to usable list 1: List of values (record) 2: List of Record
    ''' </summary>
    ''' <param name="pToDecode">Ldata string to decode</param>
    ''' <returns>2 dim list of strings</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' [06.11.2014]    Created  
    ''' </history>
    Private Function DecodeString(pToDecode As String) As List(Of List(Of String))
        ' Splits the LDATA text into records. Each value is a three-digit length, one skipped
        ' character, the value, and one end character. An end character of ";" closes the record,
        ' and a following "/" ends all decoding. Example: "003:abc,002:xy;/" gives [["abc","xy"]];
        ' the characters at the ':' and ',' positions are never inspected. Empty input returns one
        ' empty record.
        Dim i As Integer = 0
        Dim x As Integer = 0
        Dim ix As Integer = 0
        Dim ret As New List(Of List(Of String))
        ret.Add(New List(Of String))
        Do Until i = pToDecode.Length
            ' A length prefix that is not numeric, or a value that runs past the end of the
            ' string, throws to the caller. In NcoQuery that turns into a False result.
            Dim tmpLen As Integer = CInt(pToDecode.Substring(i, 3))
            Dim tmpString As String = pToDecode.Substring(i + 4, tmpLen)
            ret(x).Add(tmpString)
            ix += 1
            i += 4 + tmpLen + 1
            If pToDecode.Substring(i - 1, 1) = ";" Then
                Dim tmpIndicator As String = ""
                Try
                    ' If ";" is the last character, reading the next character throws and is
                    ' ignored. An empty record is then added before the loop ends, because i has
                    ' reached the string length.
                    tmpIndicator = pToDecode.Substring(i, 1)
                Catch ex As Exception
                End Try
                If tmpIndicator = "/" Then Exit Do
                x += 1
                ix = 0
                ret.Add(New List(Of String))
            End If
        Loop
        Return ret
    End Function

    'Letzte verwendete SAP-Login-Daten (ID) bei Nco bzw Core.server
    Public Function GetSAPConnectionID() As Integer
        ' Returns NcoConnID, set by a silent connect or a save, when NCo is in use. Otherwise it
        ' returns the server object's own id.
        If LocalSettings.UseNco Then
            Return NcoConnID
        Else
            Return server.sapconnID
        End If
    End Function

End Module
