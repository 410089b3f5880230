' Wraps a late-bound SAP function-control COM object and its Connection, and logs on in one of
' three ways: from a row of the connsap table, from the values set through this class's
' properties, or with a non-silent logon on freshly created objects. CreateFunctions must have
' succeeded before Connect or SaveData act, so both call it first and return False if the COM
' object could not be created. Connect keeps the active table row id in _connSAPID and the logon
' outcome in _connected, which sapconnID, sapconnIDtext and IsConnected read later. SaveData finds
' or inserts the connsap row for the live connection and then overwrites its columns.
Imports System.Text
Public Class Sap
    ''' <summary>
    ''' Late-bound function-control object; Nothing until CreateFunctions succeeds, and replaced by
    ''' the non-silent path of Connect.
    ''' </summary>
    Private _functioncontrol
    ''' <summary>
    ''' Connection object of _functioncontrol; every logon, SaveData and ResetSapConnection read or
    ''' write its properties.
    ''' </summary>
    Public _sapconnection
    Private _client As String = String.Empty
    Private _user As String = String.Empty
    Private _password As String = String.Empty
    Private _language As String = String.Empty
    Private _hostname As String = String.Empty
    Private _systemnumber As String = String.Empty
    Private _connected As Boolean = False
    ''' <summary>
    ''' Id of the connsap row last used; 0 until Connect or SaveData sets it, and set to 999 when a
    ''' saved row has no password.
    ''' </summary>
    Public _connSAPID As Integer = 0
    Private _logoncontrol
    ''' <summary>
    ''' Guard so the COM objects are created once; stays False after a failed attempt, so later
    ''' calls try again.
    ''' </summary>
    Private FunctionsCreated As Boolean = False

    ''' <summary>
    ''' The COM objects are only created here when UseNco is set; otherwise Connect and SaveData
    ''' create them on first use through CreateFunctions.
    ''' </summary>
    Sub New()
        If UseNco Then
            CreateFunctions()
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. O'Hara becomes
    ''' O''Hara; a null value gives an empty string through Convert.ToString.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Idempotent: returns True at once when the objects already exist. On failure it shows a
    ''' prompt, opens a help page and returns False without setting the flag.
    ''' </summary>
    Function CreateFunctions() As Boolean
        If FunctionsCreated = False Then
            Try
                _functioncontrol = CreateObject("SAP.Functions")
                _sapconnection = _functioncontrol.Connection
                FunctionsCreated = True
            Catch ex As Exception
                BMsgBox(translate("Please install SAP GUI first or change setting 'Use .NET Connector' to true.") + " Error: " + ex.Message, MsgBoxStyle.OkCancel)
                Process.Start("http://download.example/mitatix/mitatix_requi.htm")
                Return False
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Silent with FromSavedData logs on from a connsap row, silent alone uses the property values,
    ''' and silent False recreates the COM objects and calls Logon with the silent flag off. Each
    ''' path stores its result in _connected and returns it.
    ''' </summary>
    Function Connect(Optional silent As Boolean = True, Optional FromSavedData As Boolean = False, Optional connSAPID As Integer = 1) As Boolean
        CreateFunctions()
        If FunctionsCreated = False Then
            Return False
        End If
        ' Ids below 1 are treated as 1, so the first row is used when no id is passed.
        If connSAPID < 1 Then connSAPID = 1
        Try
            If silent Then
                If FromSavedData Then
                    Dim RecSet As ADODB.Recordset
                    If connSAPID > 0 Then
                        ' The current session is logged off before switching to another row;
                        ' reconnecting to the same id skips the logoff.
                        If _connSAPID <> connSAPID Then
                            _sapconnection.logoff()
                        End If
                        _connSAPID = connSAPID
                        RecSet = DataBase.Execute("select * from connsap where ID = " & connSAPID)
                        ' An unknown id shows an error and returns False while _connSAPID already
                        ' holds the new id.
                        If RecSet.RecordCount = 0 Then
                            mitatix.Language.LMsgBox("Wrong Connection ID", LogTypes.LogTypeError)
                            Return False
                        End If
                    Else
                        RecSet = DataBase.Execute("select * from connsap")
                    End If
                    RecSet.MoveFirst()
                    ' The decryption key depends on the pc column: "1" selects PCID, any other
                    ' value a fixed built-in key, so the row must be decrypted with the same
                    ' choice it was encrypted with.
                    Dim r As String = IIf(RecSet.Fields("pc").Value = "1", PCID, "test123")
                    Dim decryptedPassword As String = AES_Decrypt(RecSet.Fields("sappassword").Value.ToString, r)

                    Dim snc As Boolean
                    Dim sncText As String = RecSet.Fields("snc").Value.ToString
                    Dim sncName As String = RecSet.Fields("snc_name").Value.ToString
                    Dim sncQuality As String = RecSet.Fields("snc_quality").Value.ToString
                    ' Boolean.TryParse accepts "True"/"False" in any case, which matches the text
                    ' SaveData writes for the SNC flag; anything else, including an empty column,
                    ' takes the password path.
                    If Boolean.TryParse(sncText, snc) AndAlso snc = True Then
                        If IsNothing(RecSet.Fields("suser")) Or IsNothing(decryptedPassword) Or IsNothing(RecSet.Fields("client")) Or IsNothing(RecSet.Fields("sysnum")) Or IsNothing(RecSet.Fields("applicationserver")) Or IsNothing(RecSet.Fields("lang")) Then
                            Throw New Exception("Login Information Missing")
                        End If
                        ' With SNC the stored password is never assigned; logon relies on the SNC
                        ' name and quality from the row.
                        _sapconnection.SNC = True
                        _sapconnection.SNCName = sncName
                        _sapconnection.SNCQuality = sncQuality
                        _sapconnection.user = RecSet.Fields("suser")
                        _sapconnection.client = RecSet.Fields("client")
                        _sapconnection.systemnumber = RecSet.Fields("sysnum")
                        _sapconnection.applicationserver = RecSet.Fields("applicationserver")
                        _sapconnection.language = RecSet.Fields("lang")
                        Dim resultSnc As Boolean = _sapconnection.Logon(0, True)
                        LogEntry($"Sap.Connect(silent={silent},FromSavedData={FromSavedData}): {IIf(resultSnc, "Success", "Failed")}, host : {_sapconnection.applicationserver}, sysnumber: {_sapconnection.systemnumber}", LogTypes.LogTypInformation)

                        _connected = resultSnc
                        Return resultSnc
                    Else
                        _sapconnection.SNC = False
                    End If

                    ' Without a password no logon is attempted; 999 is stored as the id and False
                    ' returned so the user logs in manually.
                    If decryptedPassword = "" Then
                        mitatix.Language.LMsgBox("Password is not set for this connection. Login manually.", LogTypes.LogTypeError)
                        _connSAPID = 999
                        Return False
                    End If
                    ' This error text is rethrown unchanged by the outer handler, so callers
                    ' receive it instead of a message box.
                    If IsNothing(RecSet.Fields("suser")) Or IsNothing(decryptedPassword) Or IsNothing(RecSet.Fields("client")) Or IsNothing(RecSet.Fields("sysnum")) Or IsNothing(RecSet.Fields("applicationserver")) Or IsNothing(RecSet.Fields("lang")) Then
                        Throw New Exception("Login Information Missing")
                    End If
                    ' Any failure while copying the fields is turned into the same
                    ' missing-information error.
                    Try
                        _sapconnection.user = RecSet.Fields("suser")
                        _sapconnection.password = decryptedPassword
                        _sapconnection.client = RecSet.Fields("client")
                        _sapconnection.systemnumber = RecSet.Fields("sysnum")
                        _sapconnection.applicationserver = RecSet.Fields("applicationserver")
                        _sapconnection.language = RecSet.Fields("lang")
                    Catch ex As Exception
                        Throw New Exception("Login Information Missing")
                    End Try
                    ' Logon(0, True) is the silent logon; its Boolean result is both logged and
                    ' returned.
                    Dim resultSaved As Boolean = _sapconnection.Logon(0, True)
                    LogEntry($"Sap.Connect(silent={silent},FromSavedData={FromSavedData}): {IIf(resultSaved, "Success", "Failed")}, host : {_sapconnection.applicationserver}, sysnumber: {_sapconnection.systemnumber}", LogTypes.LogTypInformation)

                    _connected = resultSaved
                    Return resultSaved
                End If

                ' Property path: Client, Password, Language, Hostname and Systemnumber must all be
                ' non-empty, otherwise an ArgumentException is raised.
                If String.IsNullOrEmpty(_client) Or
                        String.IsNullOrEmpty(_password) Or
                        String.IsNullOrEmpty(_language) Or
                        String.IsNullOrEmpty(_hostname) Or
                        String.IsNullOrEmpty(_systemnumber) Then
                    ' Caught by the ArgumentException handler below, which shows the message and
                    ' lets Connect return False.
                    Throw New ArgumentException(translate("Parameter for connection is Null or empty"))
                End If

                _sapconnection.User = _user
                _sapconnection.Password = _password
                _sapconnection.Client = _client
                _sapconnection.SystemNumber = _systemnumber
                _sapconnection.ApplicationServer = _hostname
                _sapconnection.Language = _language

                Dim result As Boolean = _sapconnection.Logon(0, True)
                LogEntry($"Sap.Connect(silent={silent},FromSavedData={FromSavedData}): {IIf(result, "Success", "Failed")}, host : {_sapconnection.applicationserver}, sysnumber: {_sapconnection.systemnumber}", LogTypes.LogTypInformation)
                _connected = result
                Return result
            End If
            ' Fresh COM objects are created here, so no connection values set earlier carry over
            ' into this non-silent logon.
            server.ResetSapConnection()
            _functioncontrol = CreateObject("SAP.Functions")
            _sapconnection = _functioncontrol.Connection

            Dim result2 As Boolean = _sapconnection.Logon(0, False)
            LogEntry($"Sap.Connect(silent={silent},FromSavedData={FromSavedData}): {IIf(result2, "Success", "Failed")}, host : {_sapconnection.applicationserver}, sysnumber: {_sapconnection.systemnumber}", LogTypes.LogTypInformation)
            _connected = result2
            Return result2
        Catch e As ArgumentException
            _connected = False
            ReportException(e, False)
            BMsgBox(e.Message)
        Catch ex As Exception
            ' Only the missing-information error escapes Connect; all other failures are reported,
            ' shown as a generic message and end in False.
            If ex.Message = "Login Information Missing" Then
                Throw New Exception("Login Information Missing")
            End If
            _connected = False
            ReportException(ex, False)
            BMsgBox(mitatix.Language.LanguageMsgBox(CurrentLanguagePack).Item("SapUnknownError"))
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Writes the live connection's settings into connsap. A connSAPID below 1 means the row is
    ''' looked up by client, server, system number and user, and inserted if absent; the row id is
    ''' returned through the ByRef argument.
    ''' </summary>
    Function SaveData(Optional ByRef connSAPID As Integer = 0) As Boolean
        CreateFunctions()
        If FunctionsCreated = False Then
            Return False
        End If
        If connSAPID < 1 Then
            Dim squery As String = "SELECT id FROM connsap where client = '" & SqlText(_sapconnection.Client) & "' and applicationserver = '" & SqlText(_sapconnection.ApplicationServer) & "' and sysnum = '" & SqlText(_sapconnection.SystemNumber) & "' and suser = '" & SqlText(_sapconnection.User) & "'"
            Dim rs As ADODB.Recordset = DataBase.Execute(squery)
            Try
                ' MoveFirst fails when the lookup finds no row, which is what leads into the
                ' insert branch.
                rs.MoveFirst()
                connSAPID = rs.Fields(0).Value
            Catch ex As Exception
                Try
                    Dim q As String = String.Format("INSERT INTO connsap 
(client,applicationserver,sysnum,suser,snc,snc_name,snc_quality) 
VALUES 
('{0}', '{1}','{2}','{3}','{4}','{5}','{6}')", SqlText(_sapconnection.Client), SqlText(_sapconnection.ApplicationServer), SqlText(_sapconnection.SystemNumber), SqlText(_sapconnection.User), SqlText(_sapconnection.SNC), SqlText(_sapconnection.SNCName), SqlText(_sapconnection.SNCQuality))
                    DataBase.Execute(q)
                    ' The same lookup is run again after the insert to read the id the database
                    ' assigned.
                    rs = DataBase.Execute(squery)
                    rs.MoveFirst()
                    connSAPID = rs.Fields(0).Value
                Catch ex2 As Exception
                    ' A failed insert or second lookup is reported and ends SaveData with False
                    ' before any update runs.
                    ReportException(ex2, "SaveData")
                    Return False
                End Try
            End Try
        End If

        ' Every listed column is overwritten from the live connection, including empty ones; the
        ' password is not part of this statement.
        Dim strSQL As New StringBuilder
        With strSQL
            .Append("UPDATE connsap SET ")
            .Append(" client = '" & SqlText(_sapconnection.Client) & "',")
            .Append(" applicationserver = '" & SqlText(_sapconnection.ApplicationServer) & "',")
            .Append(" destination = '" & SqlText(_sapconnection.Destination) & "',")
            .Append(" gw = '" & SqlText(_sapconnection.GatewayHost) & "',")
            .Append(" gws = '" & SqlText(_sapconnection.GatewayService) & "',")
            .Append(" groupname = '" & SqlText(_sapconnection.GroupName) & "',")
            .Append(" groupsel = '" & SqlText(_sapconnection.GroupSelection) & "',")
            .Append(" host = '" & SqlText(_sapconnection.HostName) & "',")
            .Append(" lang = '" & SqlText(_sapconnection.Language) & "',")
            .Append(" message = '" & SqlText(_sapconnection.MessageServer) & "',")
            .Append(" rout = '" & SqlText(_sapconnection.SAPRouter) & "',")
            .Append(" sys = '" & SqlText(_sapconnection.System) & "',")
            .Append(" sysid = '" & SqlText(_sapconnection.SystemID) & "',")
            .Append(" sysnum = '" & SqlText(_sapconnection.SystemNumber) & "',")
            ' SNC is stored as the text of its Boolean value, e.g. "True", which Connect parses
            ' back with Boolean.TryParse.
            .Append($" snc = '{SqlText(_sapconnection.SNC)}',")
            .Append($" snc_name = '{SqlText(_sapconnection.SNCName)}',")
            .Append($" snc_quality = '{SqlText(_sapconnection.SNCQuality)}',")
            .Append(" suser = '" & SqlText(_sapconnection.User) & "' where id = " & connSAPID & ";")
        End With
        DataBase.Execute(Trim(strSQL.ToString))

        ' The saved row becomes the active id, as after a Connect from saved data.
        _connSAPID = connSAPID

        Return True
    End Function

    ''' <summary>
    ''' Clears the connection's settings so a later logon starts blank; SystemNumber is set to the
    ''' number 0, not an empty string.
    ''' </summary>
    Sub ResetSapConnection()
        _sapconnection.Client = ""
        _sapconnection.ApplicationServer = ""
        _sapconnection.Destination = ""
        _sapconnection.GatewayHost = ""
        _sapconnection.GatewayService = ""
        _sapconnection.GroupName = ""
        _sapconnection.HostName = ""
        _sapconnection.Language = ""
        _sapconnection.MessageServer = ""
        _sapconnection.SAPRouter = ""
        _sapconnection.System = ""
        _sapconnection.SystemID = ""
        _sapconnection.SystemNumber = 0
        _sapconnection.User = ""
        _sapconnection.Password = ""
    End Sub

    ''' <summary>
    ''' Logs off when a connection object exists and clears _connected; errors are swallowed and the
    ''' result is False on every path, so callers should read IsConnected instead.
    ''' </summary>
    Function Disconnect() As Boolean
        Try
            If _sapconnection Is Nothing Then
                'Nothing to do
            Else
                _sapconnection.logoff()
            End If

            _connected = False
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Client, User, Password, Language, Hostname and Systemnumber only feed the silent logon that
    ''' does not use saved data.
    ''' </summary>
    Property Client() As String
        Get
            Return _client
        End Get
        Set(ByVal value As String)
            _client = value
        End Set
    End Property

    Property User() As String
        Get
            Return _user
        End Get
        Set(ByVal value As String)
            _user = value
        End Set
    End Property

    Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal value As String)
            _password = value
        End Set
    End Property

    Property Language() As String
        Get
            Return _language
        End Get
        Set(ByVal value As String)
            _language = value
        End Set
    End Property
    Property Hostname() As String
        Get
            Return _hostname
        End Get
        Set(ByVal value As String)
            _hostname = value
        End Set
    End Property
    Property Systemnumber() As String
        Get
            Return _systemnumber
        End Get
        Set(ByVal value As String)
            _systemnumber = value
        End Set
    End Property

    ''' <summary>
    ''' Outcome of the last Connect or Disconnect as stored in _connected, not a live check of the
    ''' session.
    ''' </summary>
    ReadOnly Property IsConnected() As Boolean
        Get
            Return _connected
        End Get
    End Property
    ReadOnly Property Connection() As Object
        Get
            Return _sapconnection
        End Get
    End Property
    ''' <summary>
    ''' Id of the connsap row last used by Connect or SaveData, or 999 after a saved row without a
    ''' password.
    ''' </summary>
    ReadOnly Property sapconnID() As Integer
        Get
            Return _connSAPID
        End Get
    End Property
    ''' <summary>
    ''' When UseNco is set the id comes from NCoModule.NcoConnID, otherwise from _connSAPID; row 3
    ''' with destination DEV, client 100 and user ADMIN gives "3 DEV 100 ADMIN".
    ''' </summary>
    ReadOnly Property sapconnIDtext() As String
        Get
            Try
                Dim connID As Integer
                If UseNco Then
                    connID = NCoModule.NcoConnID
                Else
                    connID = _connSAPID
                End If
                Dim rs As ADODB.Recordset = DataBase.Execute("SELECT * FROM connsap WHERE id = " & connID & ";")
                ' Anything other than exactly one matching row yields "Undefined Connection", and
                ' any database error yields "-".
                If rs.RecordCount = 1 Then
                    rs.MoveFirst()
                    Return CStr(rs.Fields("id").Value) & " " & rs.Fields("destination").Value & " " & rs.Fields("client").Value & " " & rs.Fields("suser").Value
                Else
                    Return "Undefined Connection"
                End If
            Catch ex As Exception
                Return "-"
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Returns the same object as Connection.
    ''' </summary>
    ReadOnly Property Connection2() As Object
        Get
            Return _sapconnection
        End Get
    End Property

    ''' <summary>
    ''' Nothing until CreateFunctions has succeeded.
    ''' </summary>
    ReadOnly Property FunctionControl() As Object
        Get
            Return _functioncontrol
        End Get
    End Property
End Class
