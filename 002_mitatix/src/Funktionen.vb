Imports ADODB
Imports Microsoft.Win32.TaskScheduler
Imports System.Runtime.InteropServices

Module Funktionen
    ''' <summary>
    ''' Each flag holds the message-type characters that switch one output on. debug_print sends a
    ''' message to an output when that flag contains the message's type. By default only the log
    ''' flag matches "X", and an empty type matches every flag.
    ''' </summary>
    Private DO_DEBUG As String = " "
    Private DO_MESSB As String = " "
    Private DO_LOG As String = "X"
    ''' <summary>
    ''' Picks the OLE DB provider name by process bitness: a 64-bit process gets the ACE 12.0
    ''' provider, any other gets Jet 4.0.
    ''' </summary>
    Function GetDefaultConnectionProvider() As String
        ' Funktion wertet die Plattform aus und gibt den richtigen OleDBProvider zurück 
        If Environment.Is64BitProcess = True Then
            GetDefaultConnectionProvider = "Microsoft.ACE.OLEDB.12.0"
        Else
            GetDefaultConnectionProvider = "Microsoft.Jet.OLEDB.4.0"
        End If
    End Function
    ''' <summary>
    ''' With the default type "X" and default flags, only logging fires, and only while dbConnected
    ''' is true, so messages sent before the database is connected are dropped.
    ''' </summary>
    Public Sub debug_print(ByVal message As String, Optional MType As String = "X")
        If DO_DEBUG.Contains(MType) Then
            Debug.Print(message)
        End If
        If DO_MESSB.Contains(MType) Then
            MsgBox(message)
        End If
        If DO_LOG.Contains(MType) Then
            If dbConnected Then
                LogEntry(message, LogTypes.LogTypDebug, False, "", "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passing Nothing leaves the flag unchanged, so a parameter missing from the table keeps its
    ''' default.
    ''' </summary>
    Public Sub setDebug(Optional valX As String = "X")
        If Not IsNothing(valX) Then DO_DEBUG = valX
    End Sub
    Public Sub setMessBox(Optional valX As String = "X")
        If Not IsNothing(valX) Then DO_MESSB = valX
    End Sub
    Public Sub setLog(Optional valX As String = "X")
        If Not IsNothing(valX) Then DO_LOG = valX
    End Sub
    ''' <summary>
    ''' Run this once the database is reachable; otherwise every lookup returns Nothing and all
    ''' three flags keep their defaults.
    ''' </summary>
    Public Sub initialize()
        setDebug(mitatix_parameter("DEBUG_PRINT"))
        setMessBox(mitatix_parameter("DEBUG_MESSAGEBOX"))
        setLog(mitatix_parameter("DEBUG_LOG"))
    End Sub
    ''' <summary>
    ''' Queries the table twice when the key exists; for example a missing "DEBUG_LOG" row yields
    ''' xDefault.
    ''' </summary>
    Function mitatix_parameter(ByVal t3parameter As String, ByVal xDefault As String) As String
        If IsNothing(mitatix_parameter(t3parameter)) Then
            Return xDefault
        Else
            Return mitatix_parameter(t3parameter)
        End If
    End Function
    Function mitatix_parameter(ByVal t3parameter As String) As String
        Dim rs As Recordset = Nothing
        Try
            ' Doubling single quotes keeps a key containing a quote inside the SQL string literal.
            rs = DataBase.Execute("SELECT * FROM mitatix_parameter WHERE t3parameter = '" & Replace(t3parameter, "'", "''") & "';")
            ' Only exactly one matching row gives a value; zero or several rows, like any
            ' exception, give Nothing.
            If rs.RecordCount = 1 Then
                rs.MoveFirst()
                Return rs.Fields("t3value").Value
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        Finally
            ' Runs on every path, including the Returns inside Try, so the recordset is always
            ' closed.
            If Not rs Is Nothing Then rs.Close()
        End Try
    End Function
    ''' <summary>
    ''' A length at or above the string's length returns the whole string; ("abcdef", 3) gives
    ''' "abc".
    ''' </summary>
    Function Truncate(ByVal value As String, ByVal length As Integer) As String
        If length > value.Length Then Return value
        Return value.Substring(0, length)
    End Function
End Module

    Public Class librfc32

        ' Some general constants
        Public Const RFC_OK As Integer = 0
        Public Const RFC_FAILURE As Integer = 1
        Public Const RFC_EXCEPTION As Integer = 2
        Public Const RFC_SYS_EXCEPTION As Integer = 3
        Public Const RFC_CALL As Integer = 4
        Public Const RFC_INTERNAL_COM As Integer = 5
        Public Const RFC_CLOSED As Integer = 6
        Public Const RFC_RETRY As Integer = 7
        Public Const RFC_NO_TID As Integer = 8
        Public Const RFC_EXECUTED As Integer = 9

        ' RfcOpenEx implementation

        Public Structure RFC_ERROR_INFO_EX
            Public group As Integer
            ''' <summary>
            ''' ByValTStr sizes include the terminating null, so key holds up to 32 characters and
            ''' message up to 512.
            ''' </summary>
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=33)> Public key As String
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=513)> Public message As String
        End Structure
        ''' <summary>
        ''' The error structure is passed ByRef so the native call can fill in group, key and
        ''' message.
        ''' </summary>
        Public Declare Function RfcOpenEx Lib "librfc32.dll" (ByVal ConString As String, ByRef RfcError As RFC_ERROR_INFO_EX) As Integer

        'Definition der RFC-Funktion

        Public Declare Function RfcAllocParamSpace Lib "librfc32.dll" (ByVal ExportCount As Integer, ByVal ImportCount As Integer, ByVal TableCount As Integer) As Integer
        Public Declare Function RfcAddExportParam Lib "librfc32.dll" (ByVal hSpace As Integer, ByVal ParamNo As Integer, ByVal ParamName As String, ByVal nlen As Integer, ByVal ParamType As Integer, ByVal leng As Integer, ByVal param As String) As Integer

        ''' <summary>
        ''' The Integer constants are converted to the String return type, so callers get "1" when
        ''' RfcOpenEx returns 0 and "0" otherwise.
        ''' </summary>
        Public Function Connect(ByVal UserName As String, ByVal Password As String, ByVal AppServer As String, ByVal SysNum As String, ByVal Mandant As String) As String

            Dim lngRfcOpen As Integer
            Dim ui As RFC_ERROR_INFO_EX
            ui = New RFC_ERROR_INFO_EX

            Dim ConString As String
            ' Builds space-separated KEY=value pairs, for example host "h1", system "00" and
            ' client "100" give "ASHOST=h1 SYSNR=00 CLIENT=100 USER=… PASSWD=… LANG=D".
            ConString = "ASHOST=" & AppServer & " SYSNR=" & SysNum & " CLIENT=" & Mandant & " USER=" & UserName & " PASSWD=" & Password & " LANG=D"
            ' Both strings are set before the call so the marshaller passes defined text into the
            ' fixed buffers.
            ui.message = ""
            ui.key = ""
            lngRfcOpen = RfcOpenEx(ConString, ui)
            Select Case lngRfcOpen
                Case RFC_OK
                    BMsgBox("Logon failed " & vbCrLf & ui.message, MsgBoxStyle.OkOnly, Nothing)
                Case Else
                    BMsgBox("Login erfolgreich", MsgBoxStyle.OkOnly, Nothing)
            End Select
            ' A third box shows the raw return code whichever branch ran.
            BMsgBox(lngRfcOpen.ToString(), MsgBoxStyle.OkOnly, Nothing)
            If lngRfcOpen = 0 Then Return RFC_FAILURE
            Return RFC_OK
        End Function

    End Class
