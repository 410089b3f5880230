' Stand-in for an SAP system: logon check and the function modules mitatix calls, over plain text files.
'
' Data folder: %SAPSYSTEM_DATA%, else the folder "data" beside SAPSystem.dll. Every file holds lines of
' values separated by ";" (values are trimmed and cannot contain ";"); blank lines and lines starting
' with "#" are skipped.
'   system.txt         host;NAME | sysnr;NN | client;NNN;TEXT | user;CLIENT;USER;PASSWORD
'                      (host and user compare case-insensitively, the password case-sensitively)
'   tables/NAME.txt    one SAP table: field;NAME;TYPE;LENGTH;TEXT (in order) and row;VALUE;VALUE;...
'                      TYPE is an ABAP type letter (C N D T I P F); dates yyyymmdd, times hhmmss, numbers 1234.50
'   queries/WS.txt     query area of workspace WS ("standard.txt" for the blank workspace, "G.txt" for G):
'                      usergroup;NAME;TEXT
'                      query;NAME;TEXT;TABLE;FIELD,FIELD,...   (a query of the user group above, with its output fields)
'                      select;SELNAME;KIND;FIELD;TEXT          (selection field of the query above, KIND S or P)
'                      variant;NAME;TEXT                       (variant of the query above)
'                      criterion;SELNAME;SIGN;OPTION;LOW;HIGH  (stored criterion of the variant above)
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace SAPSystem

    ''' <summary>A classic ABAP exception raised by a function module (Key as in the module's interface).</summary>
    Friend Class AbapException
        Inherits Exception
        Public ReadOnly Key As String
        Public Sub New(key As String, text As String)
            MyBase.New(text)
            Me.Key = key
        End Sub
    End Class

    ''' <summary>A failed logon. Kind: "PARAMETER" (logon data missing), "COMMUNICATION" (host/system number), "LOGON".</summary>
    Friend Class LogonFailure
        Inherits Exception
        Public ReadOnly Kind As String
        Public Sub New(kind As String, text As String)
            MyBase.New(text)
            Me.Kind = kind
        End Sub
    End Class

    ''' <summary>A column of a function module table.</summary>
    Public Class Column
        Public ReadOnly Name As String
        Public ReadOnly IntLength As Integer
        Friend ReadOnly IsInt As Boolean
        Friend Sub New(name As String, length As Integer, isInt As Boolean)
            Me.Name = name : IntLength = length : Me.IsInt = isInt
        End Sub
    End Class

    ''' <summary>A table parameter: columns and rows of values (String, or Integer for integer columns; never Nothing).</summary>
    Friend Class TableData
        Public ReadOnly Columns As New List(Of Column)
        Public ReadOnly Rows As New List(Of Object())

        ''' <summary>0-based column index from a name or a 0-based number.</summary>
        Public Function Index(col As Object) As Integer
            Dim i As Integer
            If TypeOf col Is String Then
                i = Columns.FindIndex(Function(c) c.Name.Equals(CStr(col), StringComparison.OrdinalIgnoreCase))
            Else
                i = CInt(col)
            End If
            If i < 0 OrElse i >= Columns.Count Then Throw New ArgumentException("Unknown column " & CStr(col))
            Return i
        End Function

        Public Function Append() As Object()
            Dim row(Columns.Count - 1) As Object
            For i As Integer = 0 To row.Length - 1
                row(i) = If(Columns(i).IsInt, CObj(0), "")
            Next
            Rows.Add(row)
            Return row
        End Function

        Public Sub SetCell(row As Object(), col As Object, value As Object)
            Dim i As Integer = Index(col)
            If value Is Nothing OrElse TypeOf value Is DBNull Then value = ""
            row(i) = If(Columns(i).IsInt, CObj(CInt(Val(CStr(value)))), CStr(value))
        End Sub

        Public Sub AddRow(ParamArray values As Object())
            Dim row As Object() = Append()
            For i As Integer = 0 To values.Length - 1
                SetCell(row, i, values(i))
            Next
        End Sub
    End Class

    ''' <summary>One call of a function module: its scalar parameters and its tables.</summary>
    Friend Class FunctionCall
        Public ReadOnly Name As String
        Public ReadOnly Params As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly Tables As New Dictionary(Of String, TableData)(StringComparer.OrdinalIgnoreCase)

        ' Interfaces: NAME|scalar parameters|TABLE(COLUMN:length for text, COLUMN#length for integers)
        Private Shared ReadOnly Interfaces As String() = {
            "RFC_READ_TABLE|QUERY_TABLE NO_DATA ROWSKIPS ROWCOUNT|OPTIONS(TEXT:72) FIELDS(FIELDNAME:30 OFFSET:6 LENGTH:6 TYPE:1 FIELDTEXT:60) DATA(WA:512)",
            "EM_GET_NUMBER_OF_ENTRIES||IT_TABLES(TABNAME:30 TABROWS#10)",
            "RSAQ_REMOTE_USERGROUP_CATALOG|WORKSPACE WITH_SYSTEM_OBJECTS|USERGROUPCATALOG(NUM:12 TEXT:60)",
            "RSAQ_REMOTE_QUERY_CATALOG|WORKSPACE GENERIC_QUERYNAME GENERIC_USERGROUP GENERIC_FUNCAREA WITH_SYSTEM_OBJECTS|QUERYCATALOG(NUM:12 QUERY:14 QTEXT:60 CLAS:30)",
            "RSAQ_REMOTE_QUERY_CALL_CATALOG|WORKSPACE GENERIC_QUERYNAME GENERIC_USERGROUP WITH_SYSTEM_OBJECTS|QUERYCATALOG(NUM:12 QUERY:14 VARIANT:14 VTEXT:60)",
            "RSAQ_REMOTE_QUERY_CALL|WORKSPACE QUERY USERGROUP VARIANT DBACC SKIP_SELSCREEN DATA_TO_MEMORY EXTERNAL_PRESENTATION|SELECTION_TABLE(SELNAME:8 KIND:1 SIGN:1 OPTION:2 LOW:45 HIGH:45) LISTDESC(FNAME:30 FDESC:60 FTYP:1 FLEN#6) LDATA(LINE:1000)",
            "RSAQ_REMOTE_QUERY_FIELDLIST|WORKSPACE QUERY USERGROUP|FIELDS(QUERY:14 POS#6 TABNAME:30 FTEXT:60 FNAME:30 FTYP:1 FLEN#6) SEL_FIELDS(KIND:1 SELNAME:8 FNAME:30 FTEXT:60 TABNAME:30 FTYP:1 FLEN#6)"}

        Public Sub New(functionName As String)
            Name = If(functionName, "").Trim.ToUpperInvariant
            Dim def As String = Interfaces.FirstOrDefault(Function(d) d.StartsWith(Name & "|"))
            ' Only the function modules listed in Interfaces exist in this stub, each with only
            ' the parameters and tables listed there. A real SAP system offers many more modules,
            ' and any other name throws ArgumentException here. RFC_READ_TABLE in SAP also has a
            ' DELIMITER parameter, which SetParam in this stub rejects with ArgumentException.
            If def Is Nothing Then Throw New ArgumentException("Function module " & Name & " does not exist")
            Dim parts As String() = def.Split("|"c)
            For Each p As String In parts(1).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                Params(p) = ""
            Next
            For Each m As Match In Regex.Matches(parts(2), "(\w+)\(([^)]*)\)")
                Dim t As New TableData
                For Each c As Match In Regex.Matches(m.Groups(2).Value, "(\w+)([:#])(\d+)")
                    t.Columns.Add(New Column(c.Groups(1).Value, CInt(c.Groups(3).Value), c.Groups(2).Value = "#"))
                Next
                Tables(m.Groups(1).Value) = t
            Next
        End Sub

        Public Sub SetParam(paramName As String, value As Object)
            If Not Params.ContainsKey(paramName) Then Throw New ArgumentException("Function module " & Name & " has no parameter " & paramName)
            Params(paramName) = If(value Is Nothing OrElse TypeOf value Is DBNull, "", value)
        End Sub

        Public Function Param(paramName As String) As String
            Return CStr(Params(paramName)).Trim
        End Function

        Public Function Table(tableName As String) As TableData
            If Not Tables.ContainsKey(tableName) Then Throw New ArgumentException("Function module " & Name & " has no table " & tableName)
            Return Tables(tableName)
        End Function
    End Class

    Friend Class SapTable
        Public Name As String
        Public ReadOnly Fields As New List(Of String()) ' name, type, length, text
        Public ReadOnly Rows As New List(Of String())

        Public Function Field(fieldName As String, abapKey As String) As Integer
            Dim i As Integer = Fields.FindIndex(Function(f) f(0).Equals(fieldName.Trim, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New AbapException(abapKey, "Field " & fieldName & " does not exist in table " & Name)
            Return i
        End Function

        ''' <summary>Length of a field as the query lists it (external dates dd.mm.yyyy, times hh:mm:ss).</summary>
        Public Function OutLength(i As Integer, external As Boolean) As Integer
            If external AndAlso Fields(i)(1) = "D" Then Return 10
            If external AndAlso Fields(i)(1) = "T" Then Return 8
            Return CInt(Fields(i)(2))
        End Function
    End Class

    Friend Class SapQuery
        Public Group, Name, Text, Table As String
        Public Output As String()
        Public ReadOnly Selects As New List(Of String()) ' selname, kind, field, text
        Public ReadOnly Variants As New List(Of SapVariant)
    End Class

    Friend Class SapVariant
        Public Name, Text As String
        Public ReadOnly Criteria As New List(Of String()) ' selname, sign, option, low, high
    End Class

    Friend Module Core

        Public Function DataFolder() As String
            Dim d As String = Environment.GetEnvironmentVariable("SAPSYSTEM_DATA")
            If String.IsNullOrEmpty(d) Then d = Path.Combine(Path.GetDirectoryName(GetType(Core).Assembly.Location), "data")
            Return d
        End Function

        ''' <summary>The value lines of a data file (none when the file is missing), padded to at least 6 values.</summary>
        Private Function Lines(file As String) As List(Of String())
            Dim result As New List(Of String())
            If Not IO.File.Exists(file) Then Return result
            For Each l As String In IO.File.ReadAllLines(file)
                If l.Trim = "" OrElse l.TrimStart.StartsWith("#") Then Continue For
                Dim v As New List(Of String)(l.Split(";"c).Select(Function(x) x.Trim))
                Do While v.Count < 6 : v.Add("") : Loop
                v(0) = v(0).ToLowerInvariant
                result.Add(v.ToArray)
            Next
            Return result
        End Function

        ''' <summary>Table file by name (case-insensitive), or Nothing.</summary>
        Public Function LoadTable(name As String) As SapTable
            Dim dir As String = Path.Combine(DataFolder(), "tables")
            If name.Trim = "" OrElse Not Directory.Exists(dir) Then Return Nothing
            Dim file As String = Directory.GetFiles(dir, "*.txt").FirstOrDefault(Function(f) Path.GetFileNameWithoutExtension(f).Equals(name.Trim, StringComparison.OrdinalIgnoreCase))
            If file Is Nothing Then Return Nothing
            Dim t As New SapTable With {.Name = name.Trim.ToUpperInvariant}
            For Each v As String() In Lines(file)
                If v(0) = "field" Then t.Fields.Add({v(1).ToUpperInvariant, v(2).ToUpperInvariant, v(3), v(4)})
                If v(0) = "row" Then t.Rows.Add(v.Skip(1).Concat(Enumerable.Repeat("", t.Fields.Count)).Take(t.Fields.Count).ToArray)
            Next
            Return t
        End Function

        ''' <summary>All queries of a workspace's query area, with their user group.</summary>
        Private Function LoadArea(workspace As String, ByRef groups As List(Of String())) As List(Of SapQuery)
            Dim ws As String = If(workspace.Trim = "", "standard", workspace.Trim)
            Dim queries As New List(Of SapQuery)
            groups = New List(Of String())
            Dim q As SapQuery = Nothing, va As SapVariant = Nothing
            For Each v As String() In Lines(Path.Combine(DataFolder(), "queries", ws & ".txt"))
                Select Case v(0)
                    Case "usergroup" : groups.Add({v(1), v(2)})
                    Case "query"
                        q = New SapQuery With {.Group = groups.Last()(0), .Name = v(1), .Text = v(2), .Table = v(3),
                            .Output = v(4).Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) x.Trim.ToUpperInvariant).ToArray}
                        queries.Add(q)
                    Case "select" : q.Selects.Add({v(1), v(2), v(3).ToUpperInvariant, v(4)})
                    Case "variant"
                        va = New SapVariant With {.Name = v(1), .Text = v(2)}
                        q.Variants.Add(va)
                    Case "criterion" : va.Criteria.Add({v(1), v(2), v(3), v(4), v(5)})
                End Select
            Next
            Return queries
        End Function

        ''' <summary>Checks logon data against system.txt; throws LogonFailure.</summary>
        Public Sub Logon(host As Object, sysnr As Object, client As Object, user As Object, password As Object)
            Dim h As String = Convert.ToString(host).Trim, s As String = Convert.ToString(sysnr).Trim
            Dim c As String = Convert.ToString(client).Trim, u As String = Convert.ToString(user).Trim
            If h = "" OrElse s = "" OrElse c = "" OrElse u = "" Then Throw New LogonFailure("PARAMETER", "Logon data incomplete (host, system number, client and user are needed)")
            Dim sys As List(Of String()) = Lines(Path.Combine(DataFolder(), "system.txt"))
            Dim value = Function(key As String) sys.Where(Function(v) v(0) = key).Select(Function(v) v(1)).FirstOrDefault
            Dim sysOk As Boolean = If(IsNumeric(s) AndAlso IsNumeric(value("sysnr")), Val(s) = Val(value("sysnr")), s = value("sysnr"))
            If Not h.Equals(value("host"), StringComparison.OrdinalIgnoreCase) OrElse Not sysOk Then
                Throw New LogonFailure("COMMUNICATION", "Partner '" & h & "' with system number " & s & " not reached")
            End If
            If Not sys.Any(Function(v) v(0) = "client" AndAlso v(1) = c) Then Throw New LogonFailure("LOGON", "Client " & c & " is not available in this system")
            If Not sys.Any(Function(v) v(0) = "user" AndAlso v(1) = c AndAlso v(2).Equals(u, StringComparison.OrdinalIgnoreCase) AndAlso v(3) = Convert.ToString(password)) Then
                Throw New LogonFailure("LOGON", "Name or password is incorrect (repeat logon)")
            End If
        End Sub

        ''' <summary>Runs the function module on its parameters; results go into the call's tables.</summary>
        Public Sub Run(f As FunctionCall)
            Select Case f.Name
                Case "RFC_READ_TABLE" : ReadTable(f)
                Case "EM_GET_NUMBER_OF_ENTRIES"
                    For Each r As Object() In f.Table("IT_TABLES").Rows
                        Dim t As SapTable = LoadTable(CStr(r(0)))
                        r(1) = If(t Is Nothing, 0, t.Rows.Count)
                    Next
                Case "RSAQ_REMOTE_USERGROUP_CATALOG"
                    Dim groups As List(Of String()) = Nothing
                    LoadArea(f.Param("WORKSPACE"), groups)
                    Clear(f, "USERGROUPCATALOG")
                    For Each g As String() In groups
                        f.Table("USERGROUPCATALOG").AddRow(g(0), g(1))
                    Next
                Case "RSAQ_REMOTE_QUERY_CATALOG"
                    Clear(f, "QUERYCATALOG")
                    For Each q As SapQuery In Catalog(f)
                        If Matches(q.Table, f.Param("GENERIC_FUNCAREA")) Then f.Table("QUERYCATALOG").AddRow(q.Group, q.Name, q.Text, q.Table)
                    Next
                Case "RSAQ_REMOTE_QUERY_CALL_CATALOG"
                    Clear(f, "QUERYCATALOG")
                    For Each q As SapQuery In Catalog(f)
                        For Each va As SapVariant In q.Variants
                            f.Table("QUERYCATALOG").AddRow(q.Group, q.Name, va.Name, va.Text)
                        Next
                    Next
                Case "RSAQ_REMOTE_QUERY_FIELDLIST" : QueryFields(f)
                Case "RSAQ_REMOTE_QUERY_CALL" : QueryCall(f)
            End Select
        End Sub

        Private Sub Clear(f As FunctionCall, tableName As String)
            f.Table(tableName).Rows.Clear()
        End Sub

        ''' <summary>Generic name with * (any text) and + (one character); blank means all.</summary>
        Private Function Matches(value As String, pattern As String, Optional blankIsAll As Boolean = True) As Boolean
            If pattern = "" AndAlso blankIsAll Then Return True
            Dim rx As String = "^" & Regex.Escape(pattern).Replace("\*", ".*").Replace("\+", ".") & "$"
            Return Regex.IsMatch(value.TrimEnd, rx, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End Function

        Private Function Catalog(f As FunctionCall) As IEnumerable(Of SapQuery)
            Return LoadArea(f.Param("WORKSPACE"), Nothing).Where(Function(q) Matches(q.Group, f.Param("GENERIC_USERGROUP")) AndAlso Matches(q.Name, f.Param("GENERIC_QUERYNAME")))
        End Function

        Private Function Table(name As String) As SapTable
            Dim t As SapTable = LoadTable(name)
            If t Is Nothing Then Throw New AbapException("TABLE_NOT_AVAILABLE", "Table " & name & " does not exist")
            Return t
        End Function

        ' ---------------------------------------------------------------- RFC_READ_TABLE
        Private Sub ReadTable(f As FunctionCall)
            Dim t As SapTable = Table(f.Param("QUERY_TABLE"))
            Dim fields As TableData = f.Table("FIELDS"), data As TableData = f.Table("DATA")
            Dim idx As New List(Of Integer)
            For Each r As Object() In fields.Rows
                If CStr(r(0)).Trim <> "" Then idx.Add(t.Field(CStr(r(0)), "FIELD_NOT_VALID"))
            Next
            If idx.Count = 0 Then idx.AddRange(Enumerable.Range(0, t.Fields.Count))
            fields.Rows.Clear()
            Dim offset As Integer = 0
            For Each i As Integer In idx
                Dim fd As String() = t.Fields(i)
                fields.AddRow(fd(0), offset.ToString("000000"), CInt(fd(2)).ToString("000000"), fd(1), fd(3))
                offset += CInt(fd(2))
            Next
            data.Rows.Clear()
            If f.Param("NO_DATA").ToUpperInvariant = "X" Then Return
            If offset > 512 Then Throw New AbapException("DATA_BUFFER_EXCEEDED", "The selected fields do not fit into 512 characters")
            Dim where As Func(Of String(), Boolean)
            Try
                where = Condition.Compile(String.Join(" ", f.Table("OPTIONS").Rows.Select(Function(r) CStr(r(0)))), t)
            Catch ex As FormatException
                Throw New AbapException("OPTION_NOT_VALID", ex.Message)
            End Try
            Dim skip As Integer = CInt(Val(f.Param("ROWSKIPS"))), count As Integer = CInt(Val(f.Param("ROWCOUNT")))
            Dim hits = t.Rows.Where(where).Skip(skip)
            If count > 0 Then hits = hits.Take(count)
            For Each r As String() In hits
                Dim wa As New StringBuilder
                For Each i As Integer In idx
                    Dim len As Integer = CInt(t.Fields(i)(2))
                    wa.Append(Left(r(i), len).PadRight(len))
                Next
                data.AddRow(wa.ToString)
            Next
        End Sub

        ''' <summary>Compares a field value with a literal by the field's type (numbers numerically, dates in either format).</summary>
        Public Function Compare(type As String, value As String, literal As String) As Integer
            If "IPF".Contains(type) Then
                Dim a, b As Decimal
                If Decimal.TryParse(If(value.Trim = "", "0", value), NumberStyles.Any, CultureInfo.InvariantCulture, a) AndAlso
                   Decimal.TryParse(literal, NumberStyles.Any, CultureInfo.InvariantCulture, b) Then Return a.CompareTo(b)
            End If
            ' In an RFC_READ_TABLE condition, SAP compares a date column with the literal as text
            ' in its internal yyyymmdd form. This stub also turns a dd.mm.yyyy literal into that
            ' form, so such a literal can match rows that SAP would not return.
            If type = "D" Then literal = Regex.Replace(literal.Trim, "^(\d\d)\.(\d\d)\.(\d{4})$", "$3$2$1")
            Return Math.Sign(String.CompareOrdinal(value.TrimEnd, literal.TrimEnd))
        End Function

        ''' <summary>Truth of a comparison result for an ABAP operator (= <> < > <= >= or EQ NE LT GT LE GE).</summary>
        Public Function Holds(op As String, c As Integer) As Boolean
            Select Case op.ToUpperInvariant
                Case "=", "EQ" : Return c = 0
                Case "<>", "NE" : Return c <> 0
                Case "<", "LT" : Return c < 0
                Case ">", "GT" : Return c > 0
                Case "<=", "LE" : Return c <= 0
                Case ">=", "GE" : Return c >= 0
            End Select
            Throw New FormatException("Unknown operator " & op)
        End Function

        ' ---------------------------------------------------------------- SAP Query
        Private Function FindQuery(f As FunctionCall, patterns As Boolean) As SapQuery
            Dim groups As List(Of String()) = Nothing
            Dim queries As List(Of SapQuery) = LoadArea(f.Param("WORKSPACE"), groups)
            If Not groups.Any(Function(g) Matches(g(0), f.Param("USERGROUP"), patterns)) Then Throw New AbapException("NO_USERGROUP", "User group " & f.Param("USERGROUP") & " does not exist")
            Dim q As SapQuery = queries.FirstOrDefault(Function(x) Matches(x.Group, f.Param("USERGROUP"), patterns) AndAlso Matches(x.Name, f.Param("QUERY"), patterns))
            If q Is Nothing Then Throw New AbapException("NO_QUERY", "Query " & f.Param("QUERY") & " does not exist in user group " & f.Param("USERGROUP"))
            Return q
        End Function

        Private Sub QueryFields(f As FunctionCall)
            Dim q As SapQuery = FindQuery(f, True)
            Dim t As SapTable = Table(q.Table)
            Clear(f, "FIELDS") : Clear(f, "SEL_FIELDS")
            For p As Integer = 0 To q.Output.Length - 1
                Dim i As Integer = t.Field(q.Output(p), "NO_QUERY")
                f.Table("FIELDS").AddRow(q.Name, p + 1, t.Name, t.Fields(i)(3), t.Fields(i)(0), t.Fields(i)(1), t.OutLength(i, True))
            Next
            For Each s As String() In q.Selects
                Dim i As Integer = t.Field(s(2), "NO_QUERY")
                f.Table("SEL_FIELDS").AddRow(s(1), s(0), t.Fields(i)(0), If(s(3) = "", t.Fields(i)(3), s(3)), t.Name, t.Fields(i)(1), t.OutLength(i, True))
            Next
        End Sub

        Private Sub QueryCall(f As FunctionCall)
            Dim q As SapQuery = FindQuery(f, False)
            Dim t As SapTable = Table(q.Table)
            Dim conditions As New List(Of Func(Of String(), Boolean))
            If f.Param("VARIANT") <> "" Then
                Dim va As SapVariant = q.Variants.FirstOrDefault(Function(x) x.Name.Equals(f.Param("VARIANT"), StringComparison.OrdinalIgnoreCase))
                If va Is Nothing Then Throw New AbapException("NO_VARIANT", "Variant " & f.Param("VARIANT") & " does not exist for query " & q.Name)
                conditions.AddRange(Ranges(q, t, va.Criteria))
            End If
            conditions.AddRange(Ranges(q, t, f.Table("SELECTION_TABLE").Rows.Select(Function(r) {CStr(r(0)), CStr(r(2)), CStr(r(3)), CStr(r(4)), CStr(r(5))})))
            Dim external As Boolean = f.Param("EXTERNAL_PRESENTATION").ToUpperInvariant = "X"
            Dim outIdx As Integer() = q.Output.Select(Function(o) t.Field(o, "NO_QUERY")).ToArray
            Clear(f, "LISTDESC") : Clear(f, "LDATA")
            For Each i As Integer In outIdx
                f.Table("LISTDESC").AddRow(t.Fields(i)(0), t.Fields(i)(3), t.Fields(i)(1), t.OutLength(i, external))
            Next
            Dim hits = t.Rows.Where(Function(r) conditions.All(Function(c) c(r)))
            If Val(f.Param("DBACC")) > 0 Then hits = hits.Take(CInt(Val(f.Param("DBACC"))))
            ' LDATA: per value "lll:value" followed by "," (";" after a record's last value), "/" at the end.
            Dim ldata As New StringBuilder
            For Each r As String() In hits
                For k As Integer = 0 To outIdx.Length - 1
                    Dim v As String = r(outIdx(k)).Trim
                    If external AndAlso t.Fields(outIdx(k))(1) = "D" Then v = Regex.Replace(v, "^(\d{4})(\d\d)(\d\d)$", "$3.$2.$1")
                    If external AndAlso t.Fields(outIdx(k))(1) = "T" Then v = Regex.Replace(v, "^(\d\d)(\d\d)(\d\d)$", "$1:$2:$3")
                    ldata.Append(v.Length.ToString("000")).Append(":").Append(v).Append(If(k = outIdx.Length - 1, ";", ","))
                Next
            Next
            If ldata.Length > 0 Then ldata.Append("/")
            For p As Integer = 0 To ldata.Length - 1 Step 1000
                f.Table("LDATA").AddRow(ldata.ToString(p, Math.Min(1000, ldata.Length - p)))
            Next
        End Sub

        ''' <summary>One condition per selection name: some I row holds (or there is none) and no E row holds.</summary>
        Private Function Ranges(q As SapQuery, t As SapTable, rows As IEnumerable(Of String())) As IEnumerable(Of Func(Of String(), Boolean))
            Dim result As New List(Of Func(Of String(), Boolean))
            For Each g In rows.GroupBy(Function(r) r(0).Trim.ToUpperInvariant)
                Dim sel As String() = q.Selects.FirstOrDefault(Function(s) s(0).Equals(g.Key, StringComparison.OrdinalIgnoreCase))
                If sel Is Nothing Then Throw New AbapException("INVALID_SELECTION", "Selection " & g.Key & " does not exist in query " & q.Name)
                Dim i As Integer = t.Field(sel(2), "NO_QUERY"), type As String = t.Fields(i)(1)
                Dim incl As New List(Of Func(Of String, Boolean)), excl As New List(Of Func(Of String, Boolean))
                For Each r As String() In g
                    Dim test As Func(Of String, Boolean) = RangeTest(type, r(2).Trim.ToUpperInvariant, r(3), r(4))
                    If r(1).Trim.ToUpperInvariant = "E" Then excl.Add(test) Else incl.Add(test)
                Next
                result.Add(Function(row) (incl.Count = 0 OrElse incl.Any(Function(x) x(row(i)))) AndAlso Not excl.Any(Function(x) x(row(i))))
            Next
            Return result
        End Function

        Private Function RangeTest(type As String, opt As String, low As String, high As String) As Func(Of String, Boolean)
            Select Case opt
                Case "", "EQ", "NE", "GT", "GE", "LT", "LE"
                    Return Function(v) Holds(If(opt = "", "EQ", opt), Compare(type, v, low))
                Case "BT" : Return Function(v) Compare(type, v, low) >= 0 AndAlso Compare(type, v, high) <= 0
                Case "NB" : Return Function(v) Not (Compare(type, v, low) >= 0 AndAlso Compare(type, v, high) <= 0)
                ' In ABAP, # in a CP pattern escapes the next character. Matches gives # no
                ' special meaning, so it only matches a literal #.
                Case "CP" : Return Function(v) Matches(v, low.Trim, False)
                Case "NP" : Return Function(v) Not Matches(v, low.Trim, False)
            End Select
            Throw New AbapException("INVALID_SELECTION", "Selection option " & opt & " is not valid")
        End Function
    End Module

    ''' <summary>ABAP WHERE condition of RFC_READ_TABLE: comparisons, LIKE, AND/OR/NOT, parentheses; FormatException when invalid.</summary>
    Friend Class Condition
        Private ReadOnly tokens As New List(Of String)
        Private pos As Integer
        Private table As SapTable

        ''' <summary>
        ''' Only comparisons, LIKE, NOT LIKE, AND, OR, NOT and parentheses are parsed. Open SQL in
        ''' SAP also accepts forms such as BETWEEN and IN; here these end in FormatException, which
        ''' ReadTable turns into OPTION_NOT_VALID.
        ''' </summary>
        Public Shared Function Compile(text As String, t As SapTable) As Func(Of String(), Boolean)
            Dim c As New Condition With {.table = t}
            For Each m As Match In Regex.Matches(text, "'(?:[^']|'')*'|<=|>=|<>|[=<>()]|[^\s'()<>=]+|\S")
                c.tokens.Add(m.Value)
            Next
            If c.tokens.Count = 0 Then Return Function(r) True
            Dim f As Func(Of String(), Boolean) = c.OrPart()
            If c.pos < c.tokens.Count Then Throw New FormatException("Unexpected '" & c.tokens(c.pos) & "' in the condition")
            Return f
        End Function

        Private Function Peek() As String
            Return If(pos < tokens.Count, tokens(pos).ToUpperInvariant, "")
        End Function

        Private Function Take() As String
            If pos >= tokens.Count Then Throw New FormatException("The condition ends too early")
            pos += 1
            Return tokens(pos - 1)
        End Function

        Private Function OrPart() As Func(Of String(), Boolean)
            Dim a As Func(Of String(), Boolean) = AndPart()
            Do While Peek() = "OR"
                pos += 1
                Dim l As Func(Of String(), Boolean) = a, r As Func(Of String(), Boolean) = AndPart()
                a = Function(row) l(row) OrElse r(row)
            Loop
            Return a
        End Function

        Private Function AndPart() As Func(Of String(), Boolean)
            Dim a As Func(Of String(), Boolean) = NotPart()
            Do While Peek() = "AND"
                pos += 1
                Dim l As Func(Of String(), Boolean) = a, r As Func(Of String(), Boolean) = NotPart()
                a = Function(row) l(row) AndAlso r(row)
            Loop
            Return a
        End Function

        Private Function NotPart() As Func(Of String(), Boolean)
            If Peek() = "NOT" Then
                pos += 1
                Dim a As Func(Of String(), Boolean) = NotPart()
                Return Function(row) Not a(row)
            End If
            If Peek() = "(" Then
                pos += 1
                Dim a As Func(Of String(), Boolean) = OrPart()
                If Take() <> ")" Then Throw New FormatException("')' expected")
                Return a
            End If
            Dim i As Integer
            Try
                i = table.Field(Take(), "")
            Catch ex As AbapException
                Throw New FormatException(ex.Message)
            End Try
            Dim type As String = table.Fields(i)(1)
            Dim op As String = Take().ToUpperInvariant, negate As Boolean = False
            If op = "NOT" Then negate = True : op = Take().ToUpperInvariant
            Dim lit As String = Literal(Take())
            If op = "LIKE" Then
                Dim rx As String = "^" & Regex.Escape(lit).Replace("%", ".*").Replace("_", ".") & "$"
                Return Function(row) Regex.IsMatch(row(i).TrimEnd, rx, RegexOptions.Singleline) Xor negate
            End If
            If negate Then Throw New FormatException("LIKE expected after NOT")
            Core.Holds(op, 0) ' rejects an unknown operator now, not per row
            Return Function(row) Core.Holds(op, Core.Compare(type, row(i), lit))
        End Function

        ''' <summary>
        ''' Open SQL in SAP also allows a column name on the right side of a comparison. In this
        ''' stub only a quoted text or a number is accepted there, and anything else throws
        ''' FormatException.
        ''' </summary>
        Private Function Literal(token As String) As String
            If token.Length >= 2 AndAlso token.StartsWith("'") AndAlso token.EndsWith("'") Then Return token.Substring(1, token.Length - 2).Replace("''", "'")
            Dim d As Decimal
            If Decimal.TryParse(token, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return token
            Throw New FormatException("Literal expected instead of " & token)
        End Function
    End Class

End Namespace
