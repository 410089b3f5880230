' Wraps two remote function calls made through the COM "SAP.Functions" object on
' server.Connection2. clsGetNumberOfEntries binds EM_GET_NUMBER_OF_ENTRIES on construction or
' lazily on first use, and returns one table's entry count. clsQuery needs Add to bind a function
' module first; SetParams then fills its exports and selection table, calls it, and turns the
' LDATA and LISTDESC tables into row lists and field descriptions. isOK in each class reports
' whether Add has bound a function.
Imports SAP.Middleware.Connector
Imports ADODB

Public Class clsGetNumberOfEntries
  ''' <summary>
  ''' Function object returned by Add; it stays Nothing until Add succeeds, which is exactly what
  ''' isOK tests.
  ''' </summary>
  Private msapRFC
  Private msapRFCC
  ''' <summary>
  ''' Set once Add succeeds, so GetNumberOfEntries binds the function only on its first successful
  ''' call.
  ''' </summary>
  Private FunctionCreated As Boolean
  Private created As Boolean = False

  Sub New()
    ' With UseNco set the constructor creates nothing, but GetNumberOfEntries still calls
    ' GetNumberOfEntriesCreate and binds lazily.
    If LocalSettings.UseNco Then
      Return
    End If
    GetNumberOfEntriesCreate()
    If created Then
      Try
        Add("EM_GET_NUMBER_OF_ENTRIES")
      Catch ex As Exception
        ReportException(ex, False)
      End Try
    End If
  End Sub

  Private Sub GetNumberOfEntriesCreate()
    If Not created Then
      Try
        ' Any failure is swallowed; created stays False and GetNumberOfEntries then returns 0.
        msapRFCC = CreateObject("SAP.Functions")
        created = True
      Catch ex As Exception
      End Try
    End If
  End Sub

  Public ReadOnly Property isOK() As Boolean
    Get
      Return msapRFC IsNot Nothing
    End Get
  End Property

  Private Function Add(ByVal strRFCName As String) As Boolean
    Try
      If server.IsConnected Then
        msapRFCC.Connection = server.Connection2 ' this must not be server.Connection
        msapRFC = msapRFCC.Add(strRFCName)
        msapRFCC.Add(strRFCName)
        FunctionCreated = True
        Return True
      Else
        ' When not connected the user is told and nothing is bound, so FunctionCreated stays False
        ' and the next GetNumberOfEntries call tries again.
        BMsgBox(mitatix.Language.LanguageMsgBox(LocalSettings.CurrentLanguagePack)("clsRFCNotConnected"), MsgBoxStyle.OkOnly, Nothing)
        Return False
      End If
    Catch ex As Exception
      ReportException(ex, False)
      Return False
    End Try
  End Function

  Public Function GetNumberOfEntries(ByVal TableName As String) As Integer

    GetNumberOfEntriesCreate()

    If Not created Then
      Return 0
    End If

    Try
      If Not FunctionCreated Then
        Dim tmpresult As Boolean
        Try
          tmpresult = Add("EM_GET_NUMBER_OF_ENTRIES")
        Catch ex As Exception
          ReportException(ex, False)
          tmpresult = False
        End Try
        If Not tmpresult Then
          Return 0
        End If
      End If

      Dim lItTables
      ' IT_TABLES is reset to exactly one row: column 1 carries the table name in, and after Call
      ' column 2 of that same row carries the count out.
      lItTables = msapRFC.Tables("IT_TABLES")
      lItTables.Rows.RemoveAll()
      lItTables.Rows.add()
      lItTables.Rows(1).Value(1) = TableName
      msapRFC.Call()
      GetNumberOfEntries = msapRFC.Tables("IT_TABLES").Rows(1).Value(2)
    Catch ex As Exception
      ' Any failure, including a non-numeric Value(2), yields 0, so a result of 0 cannot be told
      ' apart from an empty table.
      Return 0
    End Try
  End Function
End Class

Public Class clsQuery
  Private msapRFC
  Private msapRFCC
  Private Created As Boolean = False
  Sub New()
    QueryCreate()
  End Sub

  Private Sub QueryCreate()
    If Created OrElse LocalSettings.UseNco Then
      Return
    End If
    Try
      msapRFCC = CreateObject("SAP.Functions")
      Created = True
    Catch ex As Exception
    End Try
  End Sub

  Public ReadOnly Property isOK() As Boolean
    Get
      Return msapRFC IsNot Nothing
    End Get
  End Property

  Public Function Add(ByVal strRFCName As String) As Boolean
    Try
      If server.IsConnected Then
        ' Earlier functions are cleared so each Add binds a new function object on the current
        ' connection.
        msapRFCC.RemoveAll()
        msapRFCC.Connection = server.Connection2 ' this must not be server.Connection
        msapRFC = msapRFCC.Add(strRFCName)
        msapRFCC.Add(strRFCName)
        Return True
      Else
        BMsgBox(mitatix.Language.LanguageMsgBox(LocalSettings.CurrentLanguagePack)("clsRFCNotConnected"), MsgBoxStyle.OkOnly, Nothing)
        Return False
      End If
    Catch ex As Exception
      ReportException(ex, False)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Each field is a three-digit length, one separator character, the value, then one terminator
  ''' character. For example, "003:abc,002:de;/" gives tl=3 and value "abc", so Pos=8. It then gives
  ''' tl=2 and "de", so Pos=15. A ';' followed by '/' ends decoding, giving [["abc","de"]].
  ''' </summary>
  Private Function DecodeString(ByVal pToDecode As String) As List(Of List(Of String))
    Dim Pos As Integer = 0, ListPos As Integer = 0, ColumnPos As Integer = 0
    Dim result As New List(Of List(Of String))
    result.Add(New List(Of String))

    Do Until Pos = pToDecode.Length
      Dim tl As Integer
      tl = CInt(pToDecode.Substring(Pos, 3))
      result(ListPos).Add(pToDecode.Substring(Pos + 4, tl))
      ColumnPos += 1
      Pos = Pos + 4 + tl + 1
      ' A ';' closes the current row and starts a new one. At the very end of the string
      ' Substring(Pos, 1) throws, nextchar stays empty and an empty trailing row is added before
      ' the loop stops.
      If pToDecode.Substring(Pos - 1, 1) = ";" Then
        Dim nextchar As String = ""
        Try
          nextchar = pToDecode.Substring(Pos, 1)
        Catch ex As Exception
        End Try
        If nextchar = "/" Then
          Exit Do
        Else
          ListPos += 1
          ColumnPos = 0
          result.Add(New List(Of String))
        End If
      End If
    Loop

    Return result
  End Function

  ''' <summary>
  ''' Add must have bound the query function first, because msapRFC is only set there; Created only
  ''' shows the COM object exists. pDescriptionList must already exist and is appended to, while
  ''' pLDataList is replaced.
  ''' </summary>
  Public Function SetParams(
     ByVal pWorkspace As String, _
     ByVal pQuery As String, _
     ByVal pUserGroup As String, _
     ByVal pVariant As String, _
     ByVal pDbAcc As String, _
     ByVal rec As Recordset, _
     ByVal strOptions As String, _
     ByVal pQueryFilter As FormData.QueryFilter, _
     ByRef pLDataList As List(Of List(Of String)), _
     ByRef pDescriptionList As List(Of FormData.DataField) _
  ) As Boolean

    ' ****************************** Entkapseln Parameter
    QueryCreate()

    If Not Created Then
      Return False
    End If
    Dim lListDesc As Object, ListPos As Integer
    Dim lWorkspace = msapRFC.Exports("WORKSPACE")
    Dim lQuery = msapRFC.Exports("QUERY")
    Dim lUsergroup = msapRFC.Exports("USERGROUP")
    Dim lVariant = msapRFC.Exports("VARIANT")
    Dim lDbAcc = msapRFC.Exports("DBACC")
    Dim lSkipSelscreen = msapRFC.Exports("SKIP_SELSCREEN")
    Dim lDataToMemory = msapRFC.Exports("DATA_TO_MEMORY")
    Dim lExtPres = msapRFC.Exports("EXTERNAL_PRESENTATION")
    Dim lSelectionTable = msapRFC.Tables("SELECTION_TABLE")

    ' -------------------------------- Selection Table 
    If pQueryFilter.Selname.Count > 0 Then
      ' Selection table rows are 1-based while the filter lists are 0-based, so row ListPos takes
      ' index ListPos - 1. Every filter list must hold at least Selname.Count items.
      For ListPos = 1 To pQueryFilter.Selname.Count
        lSelectionTable.Rows.Add()
        lSelectionTable.Rows(ListPos).Value(1) = pQueryFilter.Selname(ListPos - 1)
        lSelectionTable.Rows(ListPos).Value(2) = pQueryFilter.k(ListPos - 1)
        lSelectionTable.Rows(ListPos).Value(3) = pQueryFilter.s(ListPos - 1)
        lSelectionTable.Rows(ListPos).Value(4) = pQueryFilter.op(ListPos - 1)
        lSelectionTable.Rows(ListPos).Value(5) = pQueryFilter.low(ListPos - 1)
        lSelectionTable.Rows(ListPos).Value(6) = pQueryFilter.high(ListPos - 1)
      Next
    End If

    ' -------------------------------- Set Params
    lWorkspace.Value = pWorkspace                           ' Workspace ID 
    lQuery.Value = pQuery                                   ' Query Name
    lUsergroup.Value = pUserGroup                           ' Usergroup
    lVariant.Value = pVariant                               ' Variant (falls in Query vorhanden)
    lDbAcc.Value = pDbAcc
    lSkipSelscreen.Value = "X"
    lDataToMemory.value = "X"
    lExtPres.value = "X"

    ' -------------------------------- Call RFC
    Try
      msapRFC.Call()
      ' An RFC exception is shown and logged, but processing continues and the method can still
      ' return True.
      If msapRFC.Exception.ToString <> "" Then
        Dim strTmp As String = "RFC-Query-Exception [4]: " & _
          msapRFC.Exception.ToString & vbCr & "see dev_rfc.trc"
        BMsgBox(strTmp, MsgBoxStyle.OkOnly, Nothing)
        LogEntry(strTmp, LogTypes.LogTypeError, False, "", "")
      End If
      Dim lListDataList As Object = msapRFC.Tables("LDATA")
      Dim sbLData As New System.Text.StringBuilder
      ' All LDATA cells are joined in order into one string before decoding, so an encoded value
      ' can run across row and column boundaries.
      For RowCounter As Integer = 1 To lListDataList.RowCount
        For ColumnCounter As Integer = 1 To lListDataList.ColumnCount
          sbLData.Append(lListDataList.Rows(RowCounter).Value(ColumnCounter).ToString)
        Next
      Next
      pLDataList = DecodeString(sbLData.ToString)
      lListDesc = msapRFC.Tables("LISTDESC")
      For ListPos = 1 To lListDesc.RowCount
        Dim dataField As New FormData.DataField
        ' Hyphens are stripped from FNAME. FLEN must be numeric; otherwise CInt throws and the
        ' whole call returns False.
        dataField.fieldName = lListDesc.Rows(ListPos).Value("FNAME").ToString.Replace("-", "")
        dataField.fieldLength = CInt(lListDesc.Rows(ListPos).Value("FLEN").ToString)
        pDescriptionList.Add(dataField)
      Next

      Return True
    Catch ex As Exception
      BMsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
      Return False
    End Try
  End Function
End Class
