' Stand-in for ADO's ODBC provider (MSDASQL): calls unixODBC's libodbc.so.2 directly for statements, parameters, transactions and catalog functions.
' (Mono's OdbcDataReader cannot describe BIGINT columns of the SQLite driver, and its GetSchema throws, so everything goes through the driver manager.)
Imports System.Runtime.InteropServices
Imports System.Text

Namespace ADODB

    ''' <summary>One column of a result: name, ODBC SQL type and size.</summary>
    Friend Class OdbcColumn
        Public Name As String, SqlType As Integer, Size As Long
    End Class

    ''' <summary>A result read to its end: columns and rows (Nothing columns when the statement gave no rows), rows affected otherwise.</summary>
    Friend Class OdbcResult
        Public Columns As List(Of OdbcColumn), Rows As New List(Of Object()), RowsAffected As Long
    End Class

    ''' <summary>One native ODBC connection (environment + connection handle).</summary>
    Friend Class OdbcLink
        Private Const OdbcLibrary = "libodbc.so.2"
        <DllImport(OdbcLibrary)> Private Shared Function SQLAllocHandle(t As Short, input As IntPtr, ByRef output As IntPtr) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLFreeHandle(t As Short, h As IntPtr) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLSetEnvAttr(env As IntPtr, attr As Integer, value As IntPtr, len As Integer) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLSetConnectAttrW(dbc As IntPtr, attr As Integer, value As IntPtr, len As Integer) As Short
        End Function
        <DllImport(OdbcLibrary, CharSet:=CharSet.Unicode)> Private Shared Function SQLDriverConnectW(dbc As IntPtr, hwnd As IntPtr, inStr As String, inLen As Short, outStr As IntPtr, outMax As Short, ByRef outLen As Short, completion As UShort) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLDisconnect(dbc As IntPtr) As Short
        End Function
        <DllImport(OdbcLibrary, CharSet:=CharSet.Unicode)> Private Shared Function SQLExecDirectW(stmt As IntPtr, sql As String, len As Integer) As Short
        End Function
        <DllImport(OdbcLibrary, CharSet:=CharSet.Unicode)> Private Shared Function SQLPrepareW(stmt As IntPtr, sql As String, len As Integer) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLExecute(stmt As IntPtr) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLBindParameter(stmt As IntPtr, num As UShort, io As Short, ct As Short, sqlType As Short, colSize As Long, digits As Short, value As IntPtr, bufLen As Long, ind As IntPtr) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLNumResultCols(stmt As IntPtr, ByRef n As Short) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLDescribeColW(stmt As IntPtr, col As UShort, name As Byte(), bufLen As Short, ByRef nameLen As Short, ByRef type As Short, ByRef size As Long, ByRef digits As Short, ByRef nullable As Short) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLFetch(stmt As IntPtr) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLGetData(stmt As IntPtr, col As UShort, ct As Short, buf As Byte(), bufLen As Long, ByRef ind As Long) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLRowCount(stmt As IntPtr, ByRef n As Long) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLEndTran(t As Short, h As IntPtr, completion As Short) As Short
        End Function
        <DllImport(OdbcLibrary)> Private Shared Function SQLGetDiagRecW(t As Short, h As IntPtr, rec As Short, state As Byte(), ByRef native As Integer, msg As Byte(), msgMax As Short, ByRef msgLen As Short) As Short
        End Function
        <DllImport(OdbcLibrary, CharSet:=CharSet.Unicode)> Private Shared Function SQLTablesW(stmt As IntPtr, cat As String, l1 As Short, sch As String, l2 As Short, tab As String, l3 As Short, typ As String, l4 As Short) As Short
        End Function
        <DllImport(OdbcLibrary, CharSet:=CharSet.Unicode)> Private Shared Function SQLColumnsW(stmt As IntPtr, cat As String, l1 As Short, sch As String, l2 As Short, tab As String, l3 As Short, col As String, l4 As Short) As Short
        End Function
        <DllImport(OdbcLibrary, CharSet:=CharSet.Unicode)> Private Shared Function SQLStatisticsW(stmt As IntPtr, cat As String, l1 As Short, sch As String, l2 As Short, tab As String, l3 As Short, unique As UShort, reserved As UShort) As Short
        End Function
        <DllImport(OdbcLibrary, CharSet:=CharSet.Unicode)> Private Shared Function SQLPrimaryKeysW(stmt As IntPtr, cat As String, l1 As Short, sch As String, l2 As Short, tab As String, l3 As Short) As Short
        End Function

        Private Const ENV As Short = 1, DBC As Short = 2, STMT As Short = 3, NTS As Short = -3
        Private env_, dbc_ As IntPtr

        Public Sub New(connectionString As String)
            Check(SQLAllocHandle(ENV, IntPtr.Zero, env_), ENV, IntPtr.Zero)
            SQLSetEnvAttr(env_, 200, New IntPtr(3), 0) ' SQL_ATTR_ODBC_VERSION = SQL_OV_ODBC3
            Check(SQLAllocHandle(DBC, env_, dbc_), ENV, env_)
            Dim outLen As Short
            Dim rc = SQLDriverConnectW(dbc_, IntPtr.Zero, connectionString, NTS, IntPtr.Zero, 0, outLen, 0)
            If rc <> 0 AndAlso rc <> 1 Then
                Dim ex = Failure(DBC, dbc_)
                Close()
                Throw ex
            End If
        End Sub

        Public Sub Close()
            If dbc_ <> IntPtr.Zero Then SQLDisconnect(dbc_) : SQLFreeHandle(DBC, dbc_) : dbc_ = IntPtr.Zero
            If env_ <> IntPtr.Zero Then SQLFreeHandle(ENV, env_) : env_ = IntPtr.Zero
        End Sub

        Public Sub AutoCommit(isOn As Boolean)
            Check(SQLSetConnectAttrW(dbc_, 102, New IntPtr(If(isOn, 1, 0)), -5), DBC, dbc_)
        End Sub

        Public Sub EndTran(commit As Boolean)
            Check(SQLEndTran(DBC, dbc_, If(commit, 0S, 1S)), DBC, dbc_)
        End Sub

        ''' <summary>Runs sql with the values bound to its ? markers by position, reading any rows to the end.</summary>
        Public Function Run(sql As String, values As IList(Of Object)) As OdbcResult
            Return WithStatement(Function(st)
                                     Dim buffers As New List(Of IntPtr)
                                     Try
                                         If values Is Nothing OrElse values.Count = 0 Then Return SQLExecDirectW(st, sql, NTS)
                                         Check(SQLPrepareW(st, sql, NTS), STMT, st)
                                         For i = 0 To values.Count - 1
                                             Bind(st, CUShort(i + 1), values(i), buffers)
                                         Next
                                         Return SQLExecute(st)
                                     Finally
                                         buffers.ForEach(Sub(p) Marshal.FreeHGlobal(p))
                                     End Try
                                 End Function)
        End Function

        ''' <summary>Catalog function: "T" SQLTables, "C" SQLColumns, "S" SQLStatistics, "P" SQLPrimaryKeys; args catalog, schema, table.</summary>
        Public Function Catalog(kind As String, cat As String, sch As String, tab As String) As OdbcResult
            Dim n = Function(s As String) If(s Is Nothing, 0S, NTS)
            Return WithStatement(Function(st)
                                     Select Case kind
                                         Case "T" : Return SQLTablesW(st, cat, n(cat), sch, n(sch), tab, n(tab), Nothing, 0)
                                         Case "C" : Return SQLColumnsW(st, cat, n(cat), sch, n(sch), tab, n(tab), Nothing, 0)
                                         Case "S" : Return SQLStatisticsW(st, cat, n(cat), sch, n(sch), tab, n(tab), 1, 0)
                                         Case Else : Return SQLPrimaryKeysW(st, cat, n(cat), sch, n(sch), tab, n(tab))
                                     End Select
                                 End Function)
        End Function

        Private Function WithStatement(exec As Func(Of IntPtr, Short)) As OdbcResult
            Dim st As IntPtr
            Check(SQLAllocHandle(STMT, dbc_, st), DBC, dbc_)
            Try
                Dim rc = exec(st)
                Dim res As New OdbcResult
                If rc = 100 Then Return res ' SQL_NO_DATA: a searched UPDATE/DELETE that met no row
                Check(rc, STMT, st)
                Dim cols As Short
                Check(SQLNumResultCols(st, cols), STMT, st)
                If cols = 0 Then
                    SQLRowCount(st, res.RowsAffected)
                    Return res
                End If
                res.Columns = New List(Of OdbcColumn)
                Dim buf(8191) As Byte, len, type, digits, nullable As Short, size As Long ' one buffer for all reads of this statement
                For c = 1 To cols
                    Check(SQLDescribeColW(st, CUShort(c), buf, 512, len, type, size, digits, nullable), STMT, st)
                    res.Columns.Add(New OdbcColumn With {.Name = Encoding.Unicode.GetString(buf, 0, len * 2), .SqlType = type, .Size = size})
                Next
                Do
                    Dim rc2 = SQLFetch(st)
                    If rc2 = 100 Then Exit Do
                    Check(rc2, STMT, st)
                    Dim row(cols - 1) As Object
                    For c = 1 To cols
                        row(c - 1) = GetValue(st, CUShort(c), res.Columns(c - 1).SqlType, buf)
                    Next
                    res.Rows.Add(row)
                Loop
                Return res
            Finally
                SQLFreeHandle(STMT, st)
            End Try
        End Function

        ''' <summary>Reads one column of the current row as a .NET value of its SQL type (DBNull for NULL).</summary>
        Private Function GetValue(st As IntPtr, col As UShort, sqlType As Integer, buf As Byte()) As Object
            Dim ct As Short
            Select Case sqlType
                Case 4, 5, -6 : ct = 4          ' integer, smallint, tinyint -> SQL_C_SLONG
                Case -5, -25 : ct = -25         ' bigint -> SQL_C_SBIGINT
                Case -7 : ct = -7               ' bit
                Case 6, 7, 8 : ct = 8           ' float, real, double -> SQL_C_DOUBLE
                Case 10, 92 : ct = 92           ' time
                Case -2, -3, -4 : ct = -2       ' binary
                Case Else : ct = -8             ' text, decimal and the rest as SQL_C_WCHAR
            End Select
            Dim ind As Long, rc = SQLGetData(st, col, ct, buf, buf.Length, ind)
            If rc <> 0 AndAlso rc <> 1 AndAlso ct <> -8 Then
                ct = -8                        ' a value the driver cannot convert is read as text
                rc = SQLGetData(st, col, ct, buf, buf.Length, ind)
            End If
            Check(rc, STMT, st)
            If ind = -1 Then Return DBNull.Value
            Select Case ct
                Case 4 : Return BitConverter.ToInt32(buf, 0)
                Case -25 : Return BitConverter.ToInt64(buf, 0)
                Case -7 : Return buf(0) <> 0
                Case 8 : Return If(sqlType = 7, CObj(CSng(BitConverter.ToDouble(buf, 0))), BitConverter.ToDouble(buf, 0))
                Case 92 : Return New DateTime(1899, 12, 30, BitConverter.ToUInt16(buf, 0), BitConverter.ToUInt16(buf, 2), BitConverter.ToUInt16(buf, 4))
            End Select
            ' Text and binary come in pieces of at most one buffer.
            Dim bytes As New IO.MemoryStream, room = buf.Length - If(ct = -8, 2, 0)
            Do
                bytes.Write(buf, 0, CInt(If(ind < 0 OrElse ind > room, room, ind)))
                If rc = 0 Then Exit Do
                rc = SQLGetData(st, col, ct, buf, buf.Length, ind)
                If rc = 100 Then Exit Do
                Check(rc, STMT, st)
            Loop
            If ct = -2 Then Return bytes.ToArray()
            Dim s = Encoding.Unicode.GetString(bytes.ToArray())
            If sqlType = 2 OrElse sqlType = 3 Then
                Dim d As Decimal
                If Decimal.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
            End If
            ' Dates and timestamps come as text: a value the database holds in another form (such
            ' as 20210315 in a SQLite DATE column) reads as it stands instead of as NULL.
            If sqlType = 9 OrElse sqlType = 91 OrElse sqlType = 11 OrElse sqlType = 93 Then
                Dim dt As DateTime
                If DateTime.TryParse(s, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then Return dt
            End If
            Return s
        End Function

        ''' <summary>Binds one input parameter; its buffers are freed by the caller after execution.</summary>
        Private Sub Bind(st As IntPtr, num As UShort, v As Object, buffers As List(Of IntPtr))
            Dim data As Byte(), ct, sqlType As Short, size As Long = 0
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                data = Nothing : ct = -8 : sqlType = 12 : size = 1
            ElseIf TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then
                data = BitConverter.GetBytes(CInt(v)) : ct = 4 : sqlType = 4
            ElseIf TypeOf v Is Long Then
                data = BitConverter.GetBytes(CLng(v)) : ct = -25 : sqlType = -5
            ElseIf TypeOf v Is Double OrElse TypeOf v Is Single Then
                data = BitConverter.GetBytes(CDbl(v)) : ct = 8 : sqlType = 8
            ElseIf TypeOf v Is Boolean Then
                data = {If(CBool(v), 1, 0)} : ct = -7 : sqlType = -7
            ElseIf TypeOf v Is Byte() Then
                data = v : ct = -2 : sqlType = -3 : size = Math.Max(1, data.Length)
            Else
                Dim s As String
                If TypeOf v Is DateTime Then
                    s = CDate(v).ToString(If(CDate(v).Millisecond = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff"), Globalization.CultureInfo.InvariantCulture)
                ElseIf TypeOf v Is Decimal Then
                    s = CDec(v).ToString(Globalization.CultureInfo.InvariantCulture)
                Else
                    s = CStr(v)
                End If
                data = Encoding.Unicode.GetBytes(s) : ct = -8 : sqlType = 12 : size = Math.Max(1, s.Length)
            End If
            Dim p = Marshal.AllocHGlobal(If(data Is Nothing, 0, data.Length) + 2) : buffers.Add(p)
            Dim ind = Marshal.AllocHGlobal(8) : buffers.Add(ind)
            If data IsNot Nothing Then Marshal.Copy(data, 0, p, data.Length)
            Marshal.WriteInt64(ind, If(data Is Nothing, -1L, data.Length))
            Check(SQLBindParameter(st, num, 1, ct, sqlType, size, 0, p, If(data Is Nothing, 0, data.Length), ind), STMT, st)
        End Sub

        Private Shared Sub Check(rc As Short, t As Short, h As IntPtr)
            ' Return code 1 (SQL_SUCCESS_WITH_INFO) passes without a trace: its warnings are kept
            ' nowhere, whereas ADO collects them in the connection's Errors collection.
            If rc <> 0 AndAlso rc <> 1 Then Throw Failure(t, h)
        End Sub

        Private Shared Function Failure(t As Short, h As IntPtr) As COMException
            Dim msg As New StringBuilder, state(11) As Byte, text(2047) As Byte, native As Integer, len As Short
            For i As Short = 1 To 10
                Dim rc = SQLGetDiagRecW(t, h, i, state, native, text, 1024, len)
                If rc <> 0 AndAlso rc <> 1 Then Exit For
                msg.Append(If(msg.Length > 0, " ", "") & Encoding.Unicode.GetString(text, 0, Math.Min(len, 1023) * 2))
            Next
            ' Up to ten diagnostic records are joined into one message under one HRESULT, whereas
            ' ADO lists each record separately in the connection's Errors collection.
            Return New COMException(If(msg.Length = 0, "ODBC call failed.", msg.ToString), &H80004005)
        End Function
    End Class
End Namespace
