''' <summary>
''' Reads the user groups of the remote system with the same late-bound pattern: a lazily created
''' COM function collection, a remote function bound by Add against server.Connection2, and the
''' Created and FunctionCreated flags, which GetUserGroups checks again so it can bind on first use.
''' GetUserGroups sets the workspace export, calls the function and turns each row of
''' USERGROUPCATALOG into one display string appended to the caller's list. isOK is True only after
''' a successful bind.
''' </summary>
Public Class clsUsergroupCatalog
    Private msapRFC As Object
    Private msapRFCC As Object
    Private FunctionCreated As Boolean = False
    Private Created As Boolean = False

    Public Sub New()
        '+++ Read the usergroups
        If LocalSettings.UseNco = True Then
            ' With UseNco set, nothing is created here, but GetUserGroups still creates and binds
            ' on demand.
            Exit Sub
        End If
        UsergroupCatalogCreate()
        If Created = False Then
            Exit Sub
        End If
        Try
            msapRFCC = CreateObject("SAP.Functions")
            Add("RSAQ_REMOTE_USERGROUP_CATALOG")
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub UsergroupCatalogCreate()
        If Created = True Then
            Exit Sub
        End If
        Try
            ' A creation failure is swallowed, so Created stays False and GetUserGroups returns
            ' False.
            msapRFCC = CreateObject("SAP.Functions")
            Created = True
        Catch
        End Try
    End Sub

    Public ReadOnly Property isOK() As Boolean
        Get
            Return msapRFC IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Shows a message and returns False when no connection is open. FunctionCreated becomes True
    ''' only on success, so a later call retries.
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

    Public Function GetUserGroups(ByRef pUserGroupCatalog As List(Of String), ByVal pWORKSPACE As String) As Boolean
        UsergroupCatalogCreate()
        If Created = False Then
            Return False
        End If

        Dim WITH_SYSTEM_OBJECTS As Object
        Dim UserGroupCatalog As Object
        Dim Cnt As Integer
        Dim i As Integer

        Try
            If FunctionCreated = False Then
                Try
                    If Add("RSAQ_REMOTE_USERGROUP_CATALOG") = False Then
                        Return False
                    End If
                Catch ex As Exception
                    ReportException(ex, False)
                    Return False
                End Try
            End If


            WITH_SYSTEM_OBJECTS = msapRFC.Exports("WITH_SYSTEM_OBJECTS")
            ' pWORKSPACE is passed unchanged, with no wildcard substitution for empty input.
            msapRFC.Exports("WORKSPACE").value = pWORKSPACE

            WITH_SYSTEM_OBJECTS.value = "X"
            msapRFC.Call
            ' The error is shown and logged, but reading the table still proceeds.
            If msapRFC.Exception.ToString <> "" Then

                Dim tmp As String = "RFC-Query-Exception [1]: " & msapRFC.Exception.ToString() & vbCr & "see dev_rfc.trc"
                BMsgBox(tmp)
                LogEntry(tmp, LogTypes.LogTypeError)
            End If

            UserGroupCatalog = msapRFC.Tables("USERGROUPCATALOG")

            Cnt = UserGroupCatalog.RowCount
            ' Rows are 1-based. Row values "GRP1" and "Sales" yield "GRP1 - Sales". Zero rows
            ' leave the list unchanged and still return True.
            For i = 1 To Cnt
                pUserGroupCatalog.Add(UserGroupCatalog.Rows(i).Value(1).ToString() & " - " & UserGroupCatalog.Rows(i).Value(2).ToString())
            Next
            Return True
        Catch ex As Exception
            ' Strings already appended stay in the list, for example when a row lacks a second
            ' column.
            ReportException(ex, False)
            Return False
        End Try
    End Function

End Class
