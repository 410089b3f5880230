' Stand-in for ADO (Microsoft ActiveX Data Objects, COM library ADODB): Recordset, Fields, Field; every recordset is held in memory, detached from its connection.
Imports System.Text.RegularExpressions

Namespace ADODB

    ''' <summary>All rows are read at open: exact RecordCount, current row = first row. Edits are saved as in ADO's immediate
    ''' mode (on Update, on moving away, on the next AddNew): to the base table of an editable recordset, or kept in memory
    ''' for a recordset built from appended fields.</summary>
    Public Class Recordset
        Friend Rows As New List(Of Object())
        Private _pos As Integer, _open As Boolean
        Private _conn As Connection, _source As String, _params As IList(Of Object)
        Private _editable As Boolean, _table As String, _key As List(Of Integer)
        Private _changed As List(Of Integer), _old As Object(), _adding As Boolean

        Public Sub New()
            Fields = New Fields(Me)
        End Sub

        Public ReadOnly Property Fields As Fields

        ''' <summary>rs("name") / rs(0): the field, as Fields(index).</summary>
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Public Property ActiveConnection As Object
            Get
                Return _conn
            End Get
            Set(value As Object)
                _conn = value
            End Set
        End Property

        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer

        ''' <summary>
        ''' Always the exact count, since all rows are read at open, whereas ADO returns -1 when the
        ''' cursor cannot tell the count, as with a forward-only server cursor.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Check()
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Check()
                Return _pos >= Rows.Count
            End Get
        End Property

        ''' <summary>Open(sql) on ActiveConnection, Open(sql, conn, cursor, adLockOptimistic) editable, Open() on appended
        ''' fields: an empty in-memory editable recordset (Open() of a closed recordset that had a source runs it again).</summary>
        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            ' CursorType and Options are ignored: every recordset here reads all its rows at once
            ' and moves only forward by MoveNext or back to the start by MoveFirst.
            If _open Then Throw AdoError(3705)
            If ActiveConnection IsNot Nothing Then _conn = ActiveConnection
            Dim editable = LockType <> LockTypeEnum.adLockUnspecified AndAlso LockType <> LockTypeEnum.adLockReadOnly
            If Source IsNot Nothing AndAlso CStr(Source) <> "" Then
                _source = CStr(Source) : _params = Nothing
            ElseIf _source Is Nothing Then
                If Fields.List.Count = 0 Then Throw AdoError(3709)
                Rows.Clear()
                ' Opened editable whatever LockType is, unlike ADO, where a recordset built from
                ' appended fields and opened with the default read-only lock refuses AddNew and
                ' changes.
                Opened(Nothing, Nothing, Nothing, True)
                Return
            End If
            If _conn Is Nothing Then Throw AdoError(3709)
            Dim res = _conn.Run(_source, _params, Nothing)
            If Not res._open Then Return
            Fields.List.Clear()
            For Each f In res.Fields
                Fields.List.Add(New Field(Me, Fields.List.Count, f.Name, f.Type, f.DefinedSize))
            Next
            Rows = res.Rows
            Opened(_conn, _source, _params, editable)
            If editable Then
                Dim m = Regex.Match(_source, "\bFROM\s+(\[[^\]]+\]|""[^""]+""|`[^`]+`|[\w.$]+)", RegexOptions.IgnoreCase)
                If m.Success Then _table = m.Groups(1).Value Else _editable = False
            End If
        End Sub

        Public Sub Close()
            Check()
            If _changed IsNot Nothing Then Throw AdoError(3219)
            _open = False
            Rows = New List(Of Object())
        End Sub

        Public Sub MoveFirst()
            Check()
            Save()
            If Rows.Count = 0 Then Throw AdoError(3021)
            _pos = 0
        End Sub

        Public Sub MoveNext()
            Check()
            Save()
            If _pos >= Rows.Count Then Throw AdoError(3021)
            _pos += 1
        End Sub

        ''' <summary>Saves a pending edit, then appends an empty row that becomes the current one.</summary>
        Public Sub AddNew()
            ' Takes no field list or values, unlike ADO's AddNew(FieldList, Values); fields are
            ' set afterwards through Field.Value.
            Check()
            If Not _editable Then Throw AdoError(3251)
            Save()
            Dim row(Fields.List.Count - 1) As Object
            For i = 0 To row.Length - 1
                row(i) = DBNull.Value
            Next
            Rows.Add(row)
            _pos = Rows.Count - 1
            _adding = True
            _changed = New List(Of Integer)
        End Sub

        Public Sub Update()
            ' Takes no arguments, unlike ADO's Update(Fields, Values), and there is no
            ' CancelUpdate here, so only a successful Save clears a pending edit.
            Check()
            Save()
        End Sub

        Friend Sub Define(names As String(), types As DataTypeEnum(), Optional sizes As Long() = Nothing)
            Fields.List.Clear()
            For i = 0 To names.Length - 1
                Dim size = If(sizes Is Nothing, 0, sizes(i))
                If IsLongType(types(i)) OrElse size > Integer.MaxValue OrElse size < 0 Then size = Integer.MaxValue
                Fields.List.Add(New Field(Me, i, names(i), types(i), CInt(size)))
            Next
        End Sub

        Friend Function Opened(conn As Connection, source As String, params As IList(Of Object), editable As Boolean) As Recordset
            _conn = conn : _source = source : _params = params : _editable = editable
            _table = Nothing : _key = Nothing : _changed = Nothing : _adding = False
            _pos = 0 : _open = True
            Return Me
        End Function

        Friend Function GetValue(index As Integer) As Object
            Check()
            If _pos < 0 OrElse _pos >= Rows.Count Then Throw AdoError(3021)
            Return Rows(_pos)(index)
        End Function

        Friend Sub SetValue(index As Integer, value As Object)
            Check()
            If _pos < 0 OrElse _pos >= Rows.Count Then Throw AdoError(3021)
            If Not _editable Then Throw AdoError(3251)
            Dim converted = Coerce(value, Fields.List(index).Type)
            If _changed Is Nothing Then
                _old = CType(Rows(_pos).Clone(), Object())
                _changed = New List(Of Integer)
            End If
            Rows(_pos)(index) = converted
            If Not _changed.Contains(index) Then _changed.Add(index)
        End Sub

        Private Sub Check()
            If Not _open Then Throw AdoError(3704)
        End Sub

        ''' <summary>Writes the pending edit of the current row: INSERT for a new row, UPDATE ... WHERE by the primary key (or,
        ''' without one, by all old values) for an edited one. A failed write stays pending, as in ADO.</summary>
        Private Sub Save()
            If _changed Is Nothing Then Return
            If _table IsNot Nothing Then
                Dim row = Rows(_pos), values As New List(Of Object), names = Fields.List.Select(Function(f) Quote(f.Name)).ToArray
                If _adding Then
                    If _changed.Count = 0 Then
                        _conn.Run("INSERT INTO " & _table & " DEFAULT VALUES", Nothing, Nothing)
                    Else
                        values.AddRange(_changed.Select(Function(i) row(i)))
                        _conn.Run("INSERT INTO " & _table & " (" & String.Join(", ", _changed.Select(Function(i) names(i))) & ") VALUES (" &
                                  String.Join(", ", _changed.Select(Function(i) "?")) & ")", values, Nothing)
                    End If
                ElseIf _changed.Count > 0 Then
                    values.AddRange(_changed.Select(Function(i) row(i)))
                    Dim where As New List(Of String)
                    For Each i In If(Key.Count > 0, Key, Enumerable.Range(0, names.Length).ToList)
                        If IsDBNull(_old(i)) Then
                            where.Add(names(i) & " IS NULL")
                        Else
                            where.Add(names(i) & " = ?") : values.Add(_old(i))
                        End If
                    Next
                    Dim affected As Object = 0
                    _conn.Run("UPDATE " & _table & " SET " & String.Join(", ", _changed.Select(Function(i) names(i) & " = ?")) &
                              " WHERE " & String.Join(" AND ", where), values, affected)
                    If affected = 0 Then Throw New Runtime.InteropServices.COMException("Row cannot be located for updating. Some values may have been changed since it was last read.", &H80040E38)
                End If
            End If
            _changed = Nothing : _old = Nothing : _adding = False
        End Sub

        ''' <summary>Field indexes of the base table's primary key (empty when it has none or the recordset lacks one of them).</summary>
        Private ReadOnly Property Key As List(Of Integer)
            Get
                If _key Is Nothing Then
                    _key = New List(Of Integer)
                    For Each r In _conn.Link.Catalog("P", Nothing, Nothing, _table.Trim("["c, "]"c, """"c, "`"c)).Rows
                        Dim i = Fields.List.FindIndex(Function(f) String.Equals(f.Name, CStr(r(3)), StringComparison.OrdinalIgnoreCase))
                        If i < 0 Then _key.Clear() : Exit For
                        _key.Add(i)
                    Next
                End If
                Return _key
            End Get
        End Property

        Private Shared Function Quote(name As String) As String
            Return If(Regex.IsMatch(name, "^\w+$"), name, """" & name.Replace("""", """""") & """")
        End Function
    End Class

    Public Class Fields
        Implements IEnumerable(Of Field)
        Private ReadOnly _rs As Recordset
        Friend ReadOnly List As New List(Of Field)

        Friend Sub New(rs As Recordset)
            _rs = rs
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>Fields(0) is the first column; Fields("name") ignores case.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Dim i As Integer
                If TypeOf Index Is String Then
                    i = List.FindIndex(Function(f) String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Else
                    i = CInt(Index)
                End If
                If i < 0 OrElse i >= List.Count Then Throw AdoError(3265)
                Return List(i)
            End Get
        End Property

        ''' <summary>Adds a field to a recordset that is then opened without a source (in memory).</summary>
        Public Sub Append(Name As String, Type As DataTypeEnum, Optional DefinedSize As Integer = 0, Optional Attrib As FieldAttributeEnum = FieldAttributeEnum.adFldUnspecified, Optional FieldValue As Object = Nothing)
            ' Attrib and FieldValue are ignored here; the field is added with its name, type and
            ' size only.
            List.Add(New Field(_rs, List.Count, Name, Type, DefinedSize))
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Field) Implements IEnumerable(Of Field).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Field
        Private ReadOnly _rs As Recordset, _index As Integer

        Friend Sub New(rs As Recordset, index As Integer, name As String, type As DataTypeEnum, size As Integer)
            _rs = rs : _index = index : Me.Name = name : Me.Type = type : DefinedSize = size
        End Sub

        ''' <summary>The column name as the database gives it.</summary>
        Public ReadOnly Property Name As String
        Public ReadOnly Property Type As DataTypeEnum
        Public ReadOnly Property DefinedSize As Integer

        ''' <summary>The value in the current row (DBNull for NULL); there must be a current row.</summary>
        Public Property Value As Object
            Get
                Return _rs.GetValue(_index)
            End Get
            Set(value As Object)
                _rs.SetValue(_index, value)
            End Set
        End Property
    End Class
End Namespace
