' Runs one remote SAP function through the late-bound "SAP.Functions" COM control and turns its
' result table into an ADODB recordset or a list of dictionaries. Add must run first: it binds the
' control to server.Connection2, clears earlier functions and keeps the new function object in
' msapRFC. SetParams or SetParamsList then fill the QUERY_TABLE and NO_DATA exports and the FIELDS
' and OPTIONS tables, make the call, and throw whenever the function's Exception text is
' non-empty. MapAdoRs or MapDictionary copy the chosen table row by row, turn apostrophes into
' acute accents, and raise FetchInProgress after each row so a handler can stop early.
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization


Public Class clsRFC
#Region "Properties"
    ''' <summary>
    ''' Holds the function object returned by Add; SetParams and SetParamsList read its Exports,
    ''' Tables and Exception directly, so an Add must have succeeded before either runs.
    ''' </summary>
    Private msapRFC As Object                       'As SAPLogonCtrl.SAPFunctions <- results
    ''' <summary>
    ''' One control object per instance, reused by every Add.
    ''' </summary>
    Private msapRFCC As Object                      'As SAPLogonCtrl.SAPFunctionsControl <- control

    ' Events
    Public Event FetchInProgress(ByVal lngRecord As Long, ByRef blnCancel As Boolean)
    Public Event FetchComplete(ByVal lngRecords As Long)
    Public Event BAPIStatus(ByVal strType As String, ByVal strMessage As String)

#End Region

#Region "Methods"

    ''' <summary>
    ''' Becomes True only after CreateObject succeeds, so rfcCreate does not build a second control;
    ''' SetParams and SetParamsList return Nothing while it is False.
    ''' </summary>
    Private Created As Boolean = False

    ''' <summary>
    ''' Without the NCo setting the functions control is created here; otherwise it is first
    ''' attempted when Add, SetParams or SetParamsList runs.
    ''' </summary>
    Public Sub New()
        ' Create SAPFunctionsCOntrol if not created
        If Not LocalSettings.UseNco Then rfcCreate()
    End Sub

    ''' <summary>
    ''' A creation error is caught and ignored, so Created staying False is the only sign of it, and
    ''' the next call tries again.
    ''' </summary>
    Private Sub rfcCreate()
        If Not Created Then
            Try
                msapRFCC = CreateObject("SAP.Functions")
                Created = True
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' True once Add has stored a function object; a failed Add leaves whatever msapRFC held
    ''' before.
    ''' </summary>
    Public ReadOnly Property isOK() As Boolean
        Get
            Return Not msapRFC Is Nothing
        End Get
    End Property

    Public Function Add(ByVal strRFCName As String) As Boolean
        rfcCreate()
        Try
            ' With no connection the thrown exception goes to the same Catch, which hands it to
            ' ReportException and returns False.
            If server.IsConnected Then
                msapRFCC.Connection = server.Connection2

                ' RemoveAll drops functions from earlier Add calls, so the control holds only the
                ' one requested now.
                msapRFCC.RemoveAll() ' Alle bereits hinzugefügten Funktionen entfernen
                ' Only this returned object is kept; its Exports and Tables are the ones the later
                ' methods fill.
                msapRFC = msapRFCC.Add(strRFCName)
                msapRFCC.Add(strRFCName)
                Return True
            Else
                Throw New Exception("RFC is not connected")
            End If
        Catch ex As Exception
            ReportException(ex, False)
            Add = False
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing if the control could not be created. Each record of rec gives one FIELDS row
    ''' from its first field; the Parsen result is split on "§CR§" into OPTIONS rows. NO_DATA "x"
    ''' maps the FIELDS table after the call, any other value maps DATA.
    ''' </summary>
    Public Function SetParams(strQUERY_TABLE As String, _
                              ByVal strNO_DATA As String, _
                              ByVal rec As ADODB.Recordset,
                              ByVal strOptionsOrig As String) As ADODB.Recordset
        ' Starts at 1 because the control's table rows are addressed from 1.
        Dim intLine As Integer = 1
        Dim rfcNO_DATA As Object
        Dim rfcQUERY_TABLE As Object
        Dim rfcFIELDS As Object
        Dim rfcData As Object
        Dim rfcOptions As Object
        Dim strOptions As String

        rfcCreate()

        If Not Created Then
            SetParams = Nothing
            Exit Function
        End If

        strOptions = Parsen(strOptionsOrig)

        ' The same Exception check repeats after setting the exports, after each FIELDS row and
        ' after the call, each time throwing with the text and the trace file name.
        If msapRFC.Exception.ToString() <> "" Then
            ' a failure occured
            Throw New Exception("RFC Exception raised: " + _
                msapRFC.Exception.ToString() + ". see dev_rfc.trc")
        End If

        ' MapAdoRs appends fields to this object and opens it, so it has to be a new, unopened
        ' recordset.
        SetParams = New ADODB.Recordset() 'this gets returned at the end. must be set bevor error checking

        rfcNO_DATA = msapRFC.Exports("NO_DATA")
        rfcQUERY_TABLE = msapRFC.Exports("QUERY_TABLE")

        rfcFIELDS = msapRFC.Tables("FIELDS")
        rfcData = msapRFC.Tables("DATA")
        rfcOptions = msapRFC.Tables("OPTIONS")

        rfcNO_DATA.Value = strNO_DATA
        rfcQUERY_TABLE.Value = strQUERY_TABLE

        If msapRFC.Exception.ToString() <> "" Then
            ' a failure occured
            Throw New Exception("RFC Exception raised: " + _
                msapRFC.Exception.ToString() + ". see dev_rfc.trc")
        End If

        If Not rec Is Nothing Then
            rec.MoveFirst()
            While Not rec.EOF
                rfcFIELDS.Rows.Add()
                rfcFIELDS.Rows(intLine).value(1) = rec.Fields(0).Value

                rec.MoveNext()
                intLine = intLine + 1

                If msapRFC.Exception.ToString() <> "" Then
                    ' a failure occured
                    Throw New Exception("RFC Exception raised: " + _
                        msapRFC.Exception.ToString() + ". see dev_rfc.trc")
                End If
            End While
        End If

        If strOptions <> "" Then
            Dim aryOptions() As String
            ' Mehr als 1 Option / Zeile
            aryOptions = strOptions.Split(New String() {"§CR§"}, System.StringSplitOptions.RemoveEmptyEntries)
            Dim i As Integer = 1
            For Each strOption As String In aryOptions
                rfcOptions.Rows.Add()
                rfcOptions.Rows(i).Value(1) = strOption
                i += 1
            Next
        End If

        ' The remote call runs here; the DATA and FIELDS tables hold its results only after this
        ' line.
        msapRFC.Call

        If msapRFC.Exception.ToString() <> "" Then
            ' a failure occured
            Throw New Exception("RFC Exception raised: " + _
                msapRFC.Exception.ToString() + ". See dev_rfc.trc")
        End If

        ' ToLower makes "X" and "x" both select FIELDS.
        If strNO_DATA.ToLower = "x" Then
            MapAdoRs(rfcFIELDS, SetParams)
        Else
            MapAdoRs(rfcData, SetParams)
        End If

        rfcNO_DATA = Nothing
        rfcQUERY_TABLE = Nothing
        rfcFIELDS = Nothing
    End Function

    ''' <summary>
    ''' Works like SetParams but returns a list of dictionaries keyed by column name, accepts
    ''' optional row skip and count values, and empties the FIELDS, OPTIONS and DATA rows first so a
    ''' repeated call on the same function does not resend or remap old rows.
    ''' </summary>
    Public Function SetParamsList(strQUERY_TABLE As String, _
                              ByVal strNO_DATA As String, _
                              ByVal rec As ADODB.Recordset,
                              ByVal strOptionsOrig As String,
                              Optional pRowCount As Integer = 0,
                              Optional pRowSkips As Integer = 0) As List(Of Dictionary(Of String, String))
        Dim intLine As Integer = 1
        Dim rfcNO_DATA As Object
        Dim rfcQUERY_TABLE As Object
        Dim rfcFIELDS As Object
        Dim rfcData As Object
        Dim rfcOptions As Object
        Dim strOptions As String

        rfcCreate()

        If Not Created Then
            SetParamsList = Nothing
            Exit Function
        End If

        strOptions = Parsen(strOptionsOrig)

        If msapRFC.Exception.ToString() <> "" Then
            ' a failure occured
            Throw New Exception("RFC Exception raised: " + _
                msapRFC.Exception.ToString() + ". see dev_rfc.trc")
        End If

        SetParamsList = New List(Of Dictionary(Of String, String)) 'this gets returned at the end. must be set bevor error checking

        rfcNO_DATA = msapRFC.Exports("NO_DATA")
        rfcQUERY_TABLE = msapRFC.Exports("QUERY_TABLE")

        rfcFIELDS = msapRFC.Tables("FIELDS")
        rfcData = msapRFC.Tables("DATA")
        rfcOptions = msapRFC.Tables("OPTIONS")

        rfcNO_DATA.Value = strNO_DATA
        rfcQUERY_TABLE.Value = strQUERY_TABLE
        ' Sent only when positive, so the default 0 leaves the exports untouched; pRowSkips = 100
        ' and pRowCount = 50 set both.
        If pRowSkips > 0 Then msapRFC.Exports("ROWSKIPS").Value = pRowSkips
        If pRowCount > 0 Then msapRFC.Exports("ROWCOUNT").Value = pRowCount

        If msapRFC.Exception.ToString() <> "" Then
            ' a failure occured
            Throw New Exception("RFC Exception raised: " + _
                msapRFC.Exception.ToString() + ". see dev_rfc.trc")
        End If

        ' Without this, FIELDS rows from a previous call on the same function would stay and be
        ' sent again.
        rfcFIELDS.Rows.RemoveAll()

        If Not rec Is Nothing Then
            rec.MoveFirst()
            While Not rec.EOF
                rfcFIELDS.Rows.Add()
                rfcFIELDS.Rows(intLine).value(1) = rec.Fields(0).Value

                rec.MoveNext()
                intLine = intLine + 1

                If msapRFC.Exception.ToString() <> "" Then
                    ' a failure occured
                    Throw New Exception("RFC Exception raised: " + _
                        msapRFC.Exception.ToString() + ". see dev_rfc.trc")
                End If
            End While
        End If
        rfcOptions.Rows.RemoveAll()
        If strOptions <> "" Then
            Dim aryOptions() As String
            ' Mehr als 1 Option / Zeile
            aryOptions = strOptions.Split(New String() {"§CR§"}, System.StringSplitOptions.RemoveEmptyEntries)
            Dim i As Integer = 1
            For Each strOption As String In aryOptions
                rfcOptions.Rows.Add()
                rfcOptions.Rows(i).Value(1) = strOption
                i += 1
            Next
        End If

        ' Clears old result rows so only this call's rows are mapped.
        rfcData.Rows.RemoveAll()

        msapRFC.Call

        If msapRFC.Exception.ToString() <> "" Then
            ' a failure occured
            Throw New Exception("RFC Exception raised: " + _
                msapRFC.Exception.ToString() + ". See dev_rfc.trc")
        End If

        If strNO_DATA.ToLower = "x" Then
            ' MapDictionary replaces the list through its ByRef parameter, so the function's
            ' return value becomes the list it fills.
            MapDictionary(rfcFIELDS, SetParamsList)
        Else
            MapDictionary(rfcData, SetParamsList)
        End If

        rfcNO_DATA = Nothing
        rfcQUERY_TABLE = Nothing
        rfcFIELDS = Nothing
    End Function

    ''' <summary>
    ''' Each control column becomes a fixed-length adChar field of the column's IntLength; the
    ''' recordset is opened client-side and gets one record per row. Field index sCol - 1 converts
    ''' the control's 1-based columns to ADO's 0-based fields. Any error is rethrown as a generic
    ''' "Unknown RFC Error".
    ''' </summary>
    Public Sub MapAdoRs(ByVal StruTab As Object, ByVal recStruTab As ADODB.Recordset)
        Dim STCOL As Object
        Dim intRow As Integer
        Dim sCol As Integer
        Dim intLastQuotePos As Integer
        Dim strString As String
        Dim intQuotePos As Integer
        Dim blnCancel As Boolean

        Try
            'RecordSet aus Feldern aufbauen
            For Each STCOL In StruTab.Columns
                recStruTab.Fields.Append(STCOL.Name, ADODB.DataTypeEnum.adChar, STCOL.IntLength, ADODB.FieldAttributeEnum.adFldUnspecified)
            Next
            recStruTab.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            recStruTab.Open()
            'Daten einlesen
            For intRow = 1 To StruTab.RowCount
                recStruTab.AddNew()
                For sCol = 1 To StruTab.ColumnCount
                    strString = StruTab.Rows(intRow).Value(sCol)
                    ' ''Alle "'"-Zeichen in "´"-Zeichen umwandeln
                    intLastQuotePos = 0
                    Do
                        ' Example: "O'Neil's" finds a quote at 2, giving "O´Neil's", then at 7
                        ' (search from 3), giving "O´Neil´s"; the search from 8 finds none and
                        ' ends the loop.
                        intQuotePos = InStr(intLastQuotePos + 1, strString, "'")
                        If Not intQuotePos = 0 Then
                            strString = Left(strString, intQuotePos - 1) & "´" & Right(strString, Len(strString) - intQuotePos - Len("'") + 1)
                            intLastQuotePos = intQuotePos
                        Else
                            Exit Do
                        End If
                    Loop
                    recStruTab.Fields(sCol - 1).Value = strString
                Next
                recStruTab.Update()


                ' Event fuer Fetchstatus ausloesen
                RaiseEvent FetchInProgress(intRow, blnCancel)
                ' Cancelling returns with the recordset open and holding the rows added so far.
                If blnCancel Then Exit Sub
            Next
            STCOL = Nothing
        Catch ex As Exception
            Throw New Exception("Unknown RFC Error")
        End Try
    End Sub

    ''' <summary>
    ''' Column names are read first, in order, and used as keys; each row becomes one dictionary of
    ''' name to value. Duplicate column names make Dictionary.Add throw, which surfaces as "Unknown
    ''' RFC Error".
    ''' </summary>
    Public Sub MapDictionary(ByVal StruTab As Object, ByRef ListStruTab As List(Of Dictionary(Of String, String)))
        Dim STCOL As Object
        Dim intRow As Integer
        Dim sCol As Integer
        Dim intLastQuotePos As Integer
        Dim strString As String
        Dim intQuotePos As Integer
        Dim blnCancel As Boolean

        'Neue Dictionary für Felder anlegen
        Dim cols As List(Of String) = New List(Of String)

        ' The list passed in is discarded and replaced with a new one.
        ListStruTab = New List(Of Dictionary(Of String, String))

        Try
            'Dictionary aus Feldern aufbauen
            'Die Spaltennamen müssen vorhanden sein, da sie als key benutzt werden

            For Each STCOL In StruTab.Columns
                cols.Add(STCOL.name)

            Next
            'Daten einlesen
            For intRow = 1 To StruTab.RowCount
                Dim datarow As Dictionary(Of String, String) = New Dictionary(Of String, String)    'new row to be added at the end of each for 1 loop

                For sCol = 1 To StruTab.ColumnCount
                    strString = StruTab.Rows(intRow).Value(sCol)
                    ' ''Alle "'"-Zeichen in "´"-Zeichen umwandeln
                    intLastQuotePos = 0
                    Do
                        intQuotePos = InStr(intLastQuotePos + 1, strString, "'")
                        If Not intQuotePos = 0 Then
                            strString = Left(strString, intQuotePos - 1) & "´" & Right(strString, Len(strString) - intQuotePos - Len("'") + 1)
                            intLastQuotePos = intQuotePos
                        Else
                            Exit Do
                        End If
                    Loop
                    ' sCol - 1 maps the control's 1-based column to the 0-based cols index.
                    datarow.Add(cols(sCol - 1), strString)
                Next

                ListStruTab.Add(datarow)

                ' Event fuer Fetchstatus ausloesen
                RaiseEvent FetchInProgress(intRow, blnCancel)
                ' Cancelling returns with the rows mapped so far already in ListStruTab.
                If blnCancel Then Exit Sub
            Next
            STCOL = Nothing
        Catch ex As Exception
            Throw New Exception("Unknown RFC Error")
        End Try
    End Sub

#End Region

End Class
