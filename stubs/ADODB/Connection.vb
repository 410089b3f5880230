' Stand-in for ADO (Microsoft ActiveX Data Objects, COM library ADODB): Connection / ConnectionClass over ODBC (unixODBC).
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace ADODB

    Public Class Connection
        Private _link As OdbcLink
        Private _cs As String = ""
        Private _inTrans As Boolean

        Public Property ConnectionString As String
            Get
                Return _cs
            End Get
            Set(value As String)
                If _link IsNot Nothing Then Throw AdoError(3705)
                _cs = value
            End Set
        End Property

        ''' <summary>Every connection this stand-in serves goes through the ODBC provider.</summary>
        Public ReadOnly Property Provider As String = "MSDASQL.1"

        ''' <summary>
        ''' Only stored here: nothing reads it, and recordsets keep their own CursorLocation,
        ''' whereas in ADO a recordset opened through the connection takes the connection's cursor
        ''' location.
        ''' </summary>
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer

        ''' <summary>adStateOpen while opened and not closed, else adStateClosed (as ADO's ObjectStateEnum).</summary>
        Public ReadOnly Property State As Integer
            Get
                Return If(_link Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        ''' <summary>Opens an ODBC connection string (DSN=...; or Driver=...;). A Provider=MSDASQL... part is dropped; any other
        ''' OLE DB provider (Jet/ACE for Access and Excel files) cannot be served here.</summary>
        Public Sub Open(Optional ConnectionString As String = "")
            ' ADO's Open also takes UserID, Password and Options arguments, but here credentials
            ' can come only through the connection string: UID= and PWD=, or User ID= and
            ' Password= next to an MSDASQL provider.
            If _link IsNot Nothing Then Throw AdoError(3705)
            If ConnectionString <> "" Then _cs = ConnectionString
            Dim pattern = "(^|;)\s*Provider\s*=\s*([^;]*)(;|$)"
            For Each m As Match In Regex.Matches(_cs, pattern, RegexOptions.IgnoreCase)
                If Not m.Groups(2).Value.Trim.StartsWith("MSDASQL", StringComparison.OrdinalIgnoreCase) Then
                    Throw New COMException("Provider '" & m.Groups(2).Value.Trim & "' cannot be served by this ADODB stand-in: Jet/ACE (Access, Excel files) and other OLE DB providers exist only on Windows. Use an ODBC connection string (DSN=...; or Driver=...;).", &H800A0E7A)
                End If
            Next
            Dim odbc = Regex.Replace(_cs, pattern, "$1", RegexOptions.IgnoreCase).Trim
            If odbc <> _cs Then ' the OLE DB names MSDASQL takes for the ODBC ones
                For Each pair In {"Data Source=DSN=", "User ID=UID=", "Password=PWD="}
                    Dim kv = pair.Split("="c)
                    odbc = Regex.Replace(odbc, "(^|;)\s*" & kv(0) & "\s*=", "$1" & kv(1) & "=", RegexOptions.IgnoreCase)
                Next
            End If
            If Not odbc.Contains("=") Then odbc = "DSN=" & odbc
            _link = New OdbcLink(odbc)
        End Sub

        ''' <summary>Closing a connection that is not open raises, as in ADO. A pending transaction is rolled back.</summary>
        Public Sub Close()
            If _link Is Nothing Then Throw AdoError(3704)
            If _inTrans Then
                Try
                    RollbackTrans()
                Catch
                End Try
            End If
            ' Recordsets read through this connection keep their rows and stay open here, unlike
            ' ADO, where closing a connection also closes its open recordsets; saving an edit in
            ' such a recordset afterwards raises 3709 from Link.
            _link.Close()
            _link = Nothing
        End Sub

        ''' <summary>Runs a statement; a statement that gives rows returns them as an open, detached, read-only Recordset, others a closed one.</summary>
        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
            ' Options is ignored here, so the flags ADO reads from it, such as adExecuteNoRecords
            ' or a command type, change nothing; every statement runs as text and any rows are
            ' read in full.
            Return Run(CommandText, Nothing, RecordsAffected)
        End Function

        Public Function BeginTrans() As Integer
            Link.AutoCommit(False)
            _inTrans = True
            ' Always 1 here, even for a second call while a transaction is open, where ADO returns
            ' the nesting level of the new transaction.
            Return 1
        End Function

        Public Sub CommitTrans()
            EndTrans(True)
        End Sub

        Public Sub RollbackTrans()
            EndTrans(False)
        End Sub

        Private Sub EndTrans(commit As Boolean)
            Link.EndTran(commit)
            Link.AutoCommit(True)
            _inTrans = False
        End Sub

        ''' <summary>Schema rowsets through the ODBC catalog functions. Restrictions as in ADO: Tables {catalog, schema, table, type},
        ''' Columns {catalog, schema, table, column}, Indexes {catalog, schema, index, type, table}.</summary>
        Public Function OpenSchema(Schema As SchemaEnum, Optional Restrictions As Object = Nothing, Optional SchemaID As Object = Nothing) As Recordset
            Dim r = Function(i As Integer) As String
                        If Restrictions Is Nothing OrElse Restrictions.Length <= i OrElse Restrictions(i) Is Nothing OrElse IsDBNull(Restrictions(i)) Then Return Nothing
                        Return CStr(Restrictions(i))
                    End Function
            Dim fits = Function(value As Object, restriction As String) restriction Is Nothing OrElse String.Equals(CStr(value), restriction, StringComparison.OrdinalIgnoreCase)
            Dim rs As New Recordset
            ' Only three schemas are served here and SchemaID is ignored; any other schema raises
            ' error 3251, whereas ADO offers many more schema rowsets, depending on the provider.
            Select Case Schema
                Case SchemaEnum.adSchemaTables
                    rs.Define({"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}, {DataTypeEnum.adVarWChar, DataTypeEnum.adVarWChar, DataTypeEnum.adVarWChar, DataTypeEnum.adVarWChar})
                    For Each row In Link.Catalog("T", r(0), r(1), r(2)).Rows
                        If fits(row(2), r(2)) AndAlso fits(row(3), r(3)) Then rs.Rows.Add({row(0), row(1), row(2), row(3)})
                    Next
                Case SchemaEnum.adSchemaColumns
                    rs.Define({"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME", "ORDINAL_POSITION", "DATA_TYPE", "CHARACTER_MAXIMUM_LENGTH"}, {DataTypeEnum.adVarWChar, DataTypeEnum.adVarWChar, DataTypeEnum.adVarWChar, DataTypeEnum.adVarWChar, DataTypeEnum.adUnsignedInt, DataTypeEnum.adUnsignedSmallInt, DataTypeEnum.adUnsignedInt})
                    For Each row In Link.Catalog("C", r(0), r(1), r(2)).Rows
                        Dim type = AdoType(CInt(row(4))), size = row(6) ' lengths only for text and binary; long ones large
                        If IsLongType(type) AndAlso (IsDBNull(size) OrElse CLng(size) <= 0) Then size = Integer.MaxValue
                        If Not {DataTypeEnum.adBinary, DataTypeEnum.adChar, DataTypeEnum.adWChar, DataTypeEnum.adVarChar, DataTypeEnum.adLongVarChar, DataTypeEnum.adVarWChar, DataTypeEnum.adLongVarWChar, DataTypeEnum.adVarBinary, DataTypeEnum.adLongVarBinary}.Contains(type) Then size = DBNull.Value
                        If fits(row(2), r(2)) AndAlso fits(row(3), r(3)) Then rs.Rows.Add({row(0), row(1), row(2), row(3), CLng(row(16)), CInt(type), size})
                    Next
                Case SchemaEnum.adSchemaIndexes
                    rs.Define({"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "INDEX_NAME", "UNIQUE", "ORDINAL_POSITION", "COLUMN_NAME"}, {DataTypeEnum.adVarWChar, DataTypeEnum.adVarWChar, DataTypeEnum.adVarWChar, DataTypeEnum.adVarWChar, DataTypeEnum.adBoolean, DataTypeEnum.adUnsignedInt, DataTypeEnum.adVarWChar})
                    For Each row In Link.Catalog("S", r(0), r(1), r(4)).Rows
                        If CInt(row(6)) = 0 OrElse IsDBNull(row(5)) Then Continue For ' SQL_TABLE_STAT row, no index
                        If fits(row(2), r(4)) AndAlso fits(row(5), r(2)) Then rs.Rows.Add({row(0), row(1), row(2), row(5), CInt(row(3)) = 0, CLng(row(7)), row(8)})
                    Next
                Case Else
                    Throw AdoError(3251)
            End Select
            Return rs.Opened(Me, Nothing, Nothing, False)
        End Function

        Friend ReadOnly Property Link As OdbcLink
            Get
                If _link Is Nothing Then Throw AdoError(3709)
                Return _link
            End Get
        End Property

        Friend Function Run(sql As String, values As IList(Of Object), ByRef affected As Object) As Recordset
            Dim res = Link.Run(sql, values)
            affected = CInt(res.RowsAffected)
            Dim rs As New Recordset
            If res.Columns Is Nothing Then Return rs
            rs.Define(res.Columns.Select(Function(c) c.Name).ToArray, res.Columns.Select(Function(c) AdoType(c.SqlType)).ToArray, res.Columns.Select(Function(c) c.Size).ToArray)
            rs.Rows.AddRange(res.Rows)
            Return rs.Opened(Me, sql, values, False)
        End Function
    End Class

    ''' <summary>The creatable class of ADO's Connection (code writes both New Connection and New ConnectionClass).</summary>
    Public Class ConnectionClass
        Inherits Connection
    End Class

    Friend Module AdoHelpers
        ''' <summary>ADO's own errors (as COMException with ADO's HRESULT).</summary>
        Friend Function AdoError(number As Integer) As COMException
            Dim text As String
            Select Case number
                Case 3021 : text = "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record."
                Case 3219 : text = "Operation is not allowed in this context."
                Case 3251 : text = "Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype."
                Case 3265 : text = "Item cannot be found in the collection corresponding to the requested name or ordinal."
                Case 3704 : text = "Operation is not allowed when the object is closed."
                Case 3705 : text = "Operation is not allowed when the object is open."
                Case Else : text = "The connection cannot be used to perform this operation. It is either closed or invalid in this context."
            End Select
            Return New COMException(text, &H800A0000 Or number)
        End Function

        ''' <summary>ODBC SQL type -> ADO DataTypeEnum (as the ODBC provider reports them).</summary>
        Friend Function AdoType(sqlType As Integer) As DataTypeEnum
            Select Case sqlType
                Case 1 : Return DataTypeEnum.adChar
                Case 12 : Return DataTypeEnum.adVarChar
                Case -1 : Return DataTypeEnum.adLongVarChar
                Case -8 : Return DataTypeEnum.adWChar
                Case -9 : Return DataTypeEnum.adVarWChar
                Case -10 : Return DataTypeEnum.adLongVarWChar
                Case 4 : Return DataTypeEnum.adInteger
                Case 5 : Return DataTypeEnum.adSmallInt
                Case -6 : Return DataTypeEnum.adTinyInt
                Case -5, -25 : Return DataTypeEnum.adBigInt
                Case -7 : Return DataTypeEnum.adBoolean
                Case 7 : Return DataTypeEnum.adSingle
                Case 6, 8 : Return DataTypeEnum.adDouble
                Case 2, 3 : Return DataTypeEnum.adNumeric
                Case 9, 91 : Return DataTypeEnum.adDBDate
                Case 10, 92 : Return DataTypeEnum.adDBTime
                Case 11, 93 : Return DataTypeEnum.adDBTimeStamp
                Case -2 : Return DataTypeEnum.adBinary
                Case -3 : Return DataTypeEnum.adVarBinary
                Case -4 : Return DataTypeEnum.adLongVarBinary
                Case -11 : Return DataTypeEnum.adGUID
                Case Else : Return DataTypeEnum.adVarWChar
            End Select
        End Function

        ''' <summary>Long text or binary: such a column's size is large.</summary>
        Friend Function IsLongType(type As DataTypeEnum) As Boolean
            Return type = DataTypeEnum.adLongVarChar OrElse type = DataTypeEnum.adLongVarWChar OrElse type = DataTypeEnum.adLongVarBinary
        End Function

        ''' <summary>A value as ADO stores it in a field (or parameter) of the given type.</summary>
        Friend Function Coerce(v As Object, type As DataTypeEnum) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Select Case type
                Case DataTypeEnum.adSmallInt, DataTypeEnum.adInteger, DataTypeEnum.adTinyInt, DataTypeEnum.adUnsignedTinyInt, DataTypeEnum.adUnsignedSmallInt, DataTypeEnum.adUnsignedInt : Return CInt(v)
                Case DataTypeEnum.adBigInt, DataTypeEnum.adUnsignedBigInt : Return CLng(v)
                Case DataTypeEnum.adBoolean : Return CBool(v)
                Case DataTypeEnum.adSingle : Return CSng(v)
                Case DataTypeEnum.adDouble : Return CDbl(v)
                Case DataTypeEnum.adCurrency, DataTypeEnum.adDecimal, DataTypeEnum.adNumeric, DataTypeEnum.adVarNumeric : Return CDec(v)
                Case DataTypeEnum.adDate, DataTypeEnum.adDBDate, DataTypeEnum.adDBTime, DataTypeEnum.adDBTimeStamp : Return CDate(v)
                Case DataTypeEnum.adGUID, DataTypeEnum.adChar, DataTypeEnum.adWChar, DataTypeEnum.adVarChar To DataTypeEnum.adLongVarWChar : Return CStr(v)
                Case Else : Return v
            End Select
        End Function
    End Module
End Namespace
