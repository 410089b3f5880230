''' <summary>
''' Fetches the variant names of SAP queries through the remote function
''' RSAQ_REMOTE_QUERY_CALL_CATALOG, using the SAP.Functions COM container. Setup is lazy and shared.
''' QueryCatalogVariantCreate builds the container and sets Created, Add binds the function and sets
''' FunctionCreated, and GetVariants repeats either step that has not yet succeeded. With
''' LocalSettings.UseNco set, the constructor does nothing, so isOK stays False until GetVariants
''' binds the function.
''' </summary>
Public Class clsQueryCatalogVariant
    Private msapRFC As Object
    Private msapRFCC As Object
    Private FunctionCreated As Boolean = False
    Private Created As Boolean = False

    Public Sub New()
        If LocalSettings.UseNco Then Exit Sub

        QueryCatalogVariantCreate()

        If Created Then
            Try
                Add("RSAQ_REMOTE_QUERY_CALL_CATALOG")
            Catch ex As Exception
                ReportException(ex, False)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reflects only whether the function object was bound, not whether a call succeeded.
    ''' </summary>
    Public ReadOnly Property isOK() As Boolean
        Get
            If msapRFC Is Nothing Then
                isOK = False
            Else
                isOK = True
            End If
        End Get
    End Property

    Private Function Add(strRFCName As String) As Boolean
        Try
            ' The container's connection must be set before adding, so the function uses
            ' server.Connection2. Nothing in a Boolean function yields False, so not connected
            ' counts as failure.
            If server.IsConnected Then
                msapRFCC.Connection = server.Connection2
                msapRFC = msapRFCC.Add(strRFCName)
                msapRFCC.Add(strRFCName)
                FunctionCreated = True
                Add = True
            Else
                BMsgBox(LanguageMsgBox(LocalSettings.CurrentLanguagePack)("clsRFCNotConnected"))
                Add = Nothing
            End If
        Catch ex As Exception
            ' .Add has a bug & fails on unknown function names, so we just ignore this exception
            ReportException(ex, False)
            Add = False
        End Try
    End Function

    Private Sub QueryCatalogVariantCreate()

        ' open the function container and check if it works
        If Not Created Then
            Try
                ' Created becomes True only if CreateObject does not throw, so a failure is
                ' retried on the next call.
                msapRFCC = CreateObject("SAP.Functions")
                ' does not always succeed here but later on -> no error checking!
                Created = True
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Holt alle Variants für eine gegebene Query
    ''' </summary>
    ''' <param name="pQuery">Ausgewählte Query</param>
    ''' <param name="pUserGroup">Ausgewählte User Group</param>
    ''' <param name="pVariants">Variants der gewählten Query und User Group</param>
    ''' <returns>true, wenn Funktionsbaustein laden geklappt hat</returns>
    ''' <remarks></remarks>
    Public Function GetVariants(pQuery As String, pUserGroup As String, ByRef pVariants As List(Of String), flagWORKSPACE As String) As Boolean
        QueryCatalogVariantCreate()
        If Not Created Then
            GetVariants = False
            Exit Function
        End If

        Try
            Dim expWorkspace
            Dim expQueryName
            Dim expUserGroup
            Dim expSystemObj, Catalog

            ' Binding is retried on every call until it succeeds, which covers a skipped
            ' constructor or a server that was not connected.
            If Not FunctionCreated Then
                Dim rc As Boolean
                Try
                    rc = Add("RSAQ_REMOTE_QUERY_CALL_CATALOG")
                Catch ex As Exception
                    ReportException(ex, False)
                    rc = False
                End Try
                If Not rc Then
                    GetVariants = False
                    Exit Function
                End If
            End If

            expWorkspace = msapRFC.Exports("WORKSPACE")
            expQueryName = msapRFC.Exports("GENERIC_QUERYNAME")
            expUserGroup = msapRFC.Exports("GENERIC_USERGROUP")
            expSystemObj = msapRFC.Exports("WITH_SYSTEM_OBJECTS")

            expWorkspace.value = flagWORKSPACE                  ' X = load from db table
            ' Empty or null values become the wildcard "*". For example, pQuery "" with pUserGroup
            ' "G1" asks for all queries in G1.
            expQueryName.value = If(Not String.IsNullOrEmpty(pQuery), pQuery, "*")
            expUserGroup.value = If(Not String.IsNullOrEmpty(pUserGroup), pUserGroup, "*")
            expSystemObj.value = "X"


            msapRFC.Call
            ' The exception is reported and logged, but the table is still read, so empty results
            ' can follow.
            If msapRFC.Exception.ToString <> "" Then
                Dim tmpStr As String
                tmpStr = "RFC-Query-Exception [2]: " & msapRFC.Exception.ToString & vbCr & "see dev_rfc.trc"
                BMsgBox(tmpStr)
                LogEntry(tmpStr, LogTypes.LogTypeError)
            End If

            Catalog = msapRFC.Tables("QUERYCATALOG")

            ' Rows are 1-based. Column 3 of each row is appended to pVariants, which must already
            ' exist and is not cleared.
            For i As Integer = 1 To CInt(Catalog.RowCount)
                pVariants.Add(Catalog.Rows(i).Value(3).ToString)
            Next
            GetVariants = True

        Catch ex As Exception
            ' Any failure, including a pVariants of Nothing, ends here with a message and False.
            BMsgBox(ex.Message)
            GetVariants = False
        End Try
    End Function
End Class
