''' <summary>
''' Reads a query catalog from the remote system through a late-bound COM function collection and
''' turns its rows into QueryCatalog records. The collection is created lazily by
''' QueryCatalogCreate, guarded by Created, and the remote function is bound by Add, guarded by
''' FunctionCreated. The constructor and GetCatalog both run these steps, so GetCatalog can still
''' bind on first use when construction skipped or failed them, for example when
''' LocalSettings.UseNco is True. GetCatalog fills the export parameters, calls the function and
''' appends one record per row of the returned QUERYCATALOG table to the caller's list.
''' </summary>
Public Class clsQueryCatalog
    Private msapRFC As Object
    Private msapRFCC As Object
    Private FunctionCreated As Boolean = False
    ''' <summary>
    ''' Set only after the COM collection exists; while False, GetCatalog returns False before
    ''' touching any COM object.
    ''' </summary>
    Private Created As Boolean = False

    '+++ Read current query catalog
    Public Structure QueryCatalog
        ''' <summary>
        ''' GetCatalog fills these fields by column position: Num from column 1 (the user group),
        ''' Query from 2, qText from 3 and Clas from 4. A field stays Nothing when the table has
        ''' fewer columns.
        ''' </summary>
        Dim Num As String
        Dim Query As String
        Dim qText As String
        Dim Clas As String
    End Structure

    Public Sub New()
        If LocalSettings.UseNco = True Then
            ' With UseNco set, nothing is created and isOK stays False, though GetCatalog still
            ' creates and binds on demand.
            Exit Sub
        End If
        QueryCatalogCreate()
        If Created = False Then
            Exit Sub
        End If
        Try
            Add("RSAQ_REMOTE_QUERY_CATALOG")
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Public ReadOnly Property isOK() As Boolean
        Get
            Return msapRFC IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Attaches server.Connection2 before binding, so the function object belongs to that
    ''' connection. Returns False when disconnected or on any exception, leaving FunctionCreated
    ''' False so the next GetCatalog call retries the bind.
    ''' </summary>
    Private Function Add(ByVal strRFCName As String) As Boolean
        Try
            If server.IsConnected = True Then
                msapRFCC.Connection = server.Connection2
                msapRFC = msapRFCC.Add(strRFCName)
                msapRFCC.Add(strRFCName)
                FunctionCreated = True
                Return True
            Else
                BMsgBox(LanguageMsgBox(CurrentLanguagePack)("clsRFCNotConnected"))
                Return False
            End If
        Catch ex As Exception
            ReportException(ex, False)
            Return False
        End Try
    End Function

    Private Sub QueryCatalogCreate()
        If Created Then
            Exit Sub
        End If
        Try
            ' The bare Catch swallows a creation failure, so Created stays False and callers
            ' return early.
            msapRFCC = CreateObject("SAP.Functions")
            Created = True
        Catch
        End Try
    End Sub

    Public Function GetCatalog(ByVal pQuery As String, ByVal pUserGroup As String, ByVal pFuncArea As String,
        ByRef pQueryCatalog As List(Of QueryCatalog), ByVal flagWORKSPACE As String) As Boolean
        QueryCatalogCreate()
        If Created = False Then
            Return False
        End If

        Dim WORKSPACE As Object
        Dim GENERIC_QUERY As Object
        Dim GENERIC_USERGROUP As Object
        Dim GENERIC_FUNCAREA As Object
        Dim WITH_SYSTEM_OBJECTS As Object
        Dim Cnt As Integer
        Dim Catalog As Object
        Dim i As Integer
        Dim j As Integer
        Dim tmp As String

        Try
            If FunctionCreated = False Then
                Try
                    If Add("RSAQ_REMOTE_QUERY_CATALOG") = False Then
                        Return False
                    End If
                Catch ex As Exception
                    ReportException(ex, False)
                    Return False
                End Try
            End If
            ' VB compares Nothing as equal to "", so a missing user group also ends here with
            ' False.
            If pUserGroup = "" Then
                LMsgBox("Please select a usergroup", LogTypes.LogTypInformation)
                Return False
            End If

            WORKSPACE = msapRFC.Exports("WORKSPACE")
            GENERIC_QUERY = msapRFC.Exports("GENERIC_QUERYNAME")
            GENERIC_USERGROUP = msapRFC.Exports("GENERIC_USERGROUP")
            GENERIC_FUNCAREA = msapRFC.Exports("GENERIC_FUNCAREA")
            WITH_SYSTEM_OBJECTS = msapRFC.Exports("WITH_SYSTEM_OBJECTS")

            WORKSPACE.value = flagWORKSPACE
            ' An empty query or area name becomes the wildcard "*". For example, pQuery "" with
            ' pFuncArea "FA1" asks for every query in FA1.
            GENERIC_QUERY.value = If(String.IsNullOrEmpty(pQuery), "*", pQuery)
            GENERIC_USERGROUP.value = If(String.IsNullOrEmpty(pUserGroup), "*", pUserGroup)
            GENERIC_FUNCAREA.value = If(String.IsNullOrEmpty(pFuncArea), "*", pFuncArea)
            WITH_SYSTEM_OBJECTS.value = "X"
            msapRFC.Call
            ' A non-empty exception text is shown and logged, but processing continues with
            ' whatever the table holds.
            If msapRFC.Exception.ToString <> "" Then
                tmp = "RFC-Query-Exception [3]: " & msapRFC.Exception.ToString() & vbCr & "see dev_rfc.trc"
                BMsgBox(tmp)
                LogEntry(tmp, LogTypes.LogTypeError)
            End If

            Catalog = msapRFC.Tables("QUERYCATALOG")

            ' Rows and columns are 1-based. With zero rows nothing is added and the function still
            ' returns True.
            Cnt = Catalog.RowCount
            For i = 1 To Cnt
                ' Declared inside the loop, so each row starts with all fields Nothing and no
                ' values carry over from the previous row.
                Dim qc As QueryCatalog = Nothing
                For j = 1 To Catalog.ColumnCount
                    Select Case j
                        Case 1 'Usergroup
                            qc.Num = Catalog.Rows(i).Value(j).ToString()
                        Case 2 'Query
                            qc.Query = Catalog.Rows(i).Value(j).ToString()
                        Case 3 'Query text
                            qc.qText = Catalog.Rows(i).Value(j).ToString()
                        Case 4 'Functional area
                            qc.Clas = Catalog.Rows(i).Value(j).ToString()
                    End Select
                Next
                ' Appends without clearing, so repeated calls accumulate records in the same list.
                pQueryCatalog.Add(qc)
            Next
            Return True
        Catch ex As Exception
            ' Records appended before the failure remain in the caller's list.
            BMsgBox(ex.Message)
            Return False
        End Try
    End Function
End Class
