' Stand-in for the SAP GUI RFC control "SAP.Functions" (late-bound; rows and columns 1-based), served by SAPSystem.Core.
Imports System.Dynamic
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace SAPSystem

    ''' <summary>
    ''' Add wraps a FunctionCall in a function object whose Exports, Tables, rows and cells all read
    ''' and write that one call's data, so values set before Call are its inputs and tables filled
    ''' by Core.Run are read back afterwards. Call returns False with Exception NOT_LOGGED_ON unless
    ''' Connection holds this stub's Connection and that connection is logged on; an AbapException
    ''' becomes its key, again with False. Tables returns the same table object for a name each
    ''' time, while each Rows or Item access builds a fresh wrapper over the shared row arrays.
    ''' Connection keeps only its fixed set of logon properties and refuses any other name. It
    ''' unwraps objects through their Value property until a string or value type remains, and
    ''' stores Nothing and DBNull as "". Logon that is not silent shows the dialog again with the
    ''' failure message until logon succeeds or the user cancels.
    ''' </summary>
    <ProgId("SAP.Functions")>
    Public Class Functions
        ''' <summary>The logon connection the functions are called over.</summary>
        Public Property Connection As Object = New Connection

        ''' <summary>A new function object of the named module (any case); throws for an unknown module.</summary>
        Public Function Add(name As String) As Object
            Dim f As New RfcFunctionObject(Me, New FunctionCall(name))
            Return f
        End Function

        Public Sub RemoveAll()
        End Sub
    End Class

    Public Class RfcFunctionObject
        Private ReadOnly owner As Functions, c As FunctionCall
        Private ReadOnly tabs As New Dictionary(Of String, RfcTableObject)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(owner As Functions, c As FunctionCall)
            Me.owner = owner
            Me.c = c
        End Sub

        ''' <summary>The ABAP exception of the last Call, "" when it went fine.</summary>
        Public Property Exception As String = ""

        Public Function Exports(name As String) As RfcParameter
            If Not c.Params.ContainsKey(name) Then Throw New ArgumentException("Function module " & c.Name & " has no parameter " & name)
            Return New RfcParameter(c, name)
        End Function

        Public Function Tables(name As String) As RfcTableObject
            If Not tabs.ContainsKey(name) Then tabs(name) = New RfcTableObject(c.Table(name))
            Return tabs(name)
        End Function

        ''' <summary>Runs the module over the control's connection; False with Exception set when it fails.</summary>
        Public Function [Call]() As Boolean
            Exception = ""
            Dim con As Connection = TryCast(owner.Connection, Connection)
            If con Is Nothing OrElse Not con.LoggedOn Then
                Exception = "NOT_LOGGED_ON"
                Return False
            End If
            Try
                Core.Run(c)
                Return True
            Catch ex As AbapException
                Exception = ex.Key
                Return False
            End Try
        End Function
    End Class

    Public Class RfcParameter
        Private ReadOnly c As FunctionCall, name As String

        Friend Sub New(c As FunctionCall, name As String)
            Me.c = c
            Me.name = name
        End Sub

        Public Property Value As Object
            Get
                Return c.Params(name)
            End Get
            Set(v As Object)
                c.SetParam(name, v)
            End Set
        End Property
    End Class

    Public Class RfcTableObject
        Private ReadOnly d As TableData

        Friend Sub New(d As TableData)
            Me.d = d
        End Sub

        Public ReadOnly Property Rows As RfcRows
            Get
                Return New RfcRows(d)
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return d.Rows.Count
            End Get
        End Property

        Public ReadOnly Property ColumnCount As Integer
            Get
                Return d.Columns.Count
            End Get
        End Property

        ''' <summary>The columns in order (Name, IntLength).</summary>
        Public ReadOnly Property Columns As List(Of Column)
            Get
                Return d.Columns
            End Get
        End Property
    End Class

    Public Class RfcRows
        Private ReadOnly d As TableData

        Friend Sub New(d As TableData)
            Me.d = d
        End Sub

        Public Function Add() As RfcRow
            Return New RfcRow(d, d.Append())
        End Function

        Public Sub RemoveAll()
            d.Rows.Clear()
        End Sub

        ''' <summary>Row by 1-based number.</summary>
        Default Public ReadOnly Property Item(index As Integer) As RfcRow
            Get
                Return New RfcRow(d, d.Rows(index - 1))
            End Get
        End Property
    End Class

    Public Class RfcRow
        Private ReadOnly d As TableData, row As Object()

        Friend Sub New(d As TableData, row As Object())
            Me.d = d
            Me.row = row
        End Sub

        ''' <summary>Value by column name or 1-based column number.</summary>
        Public Property Value(column As Object) As Object
            Get
                Return row(d.Index(Col(column)))
            End Get
            Set(v As Object)
                d.SetCell(row, Col(column), v)
            End Set
        End Property

        Private Shared Function Col(column As Object) As Object
            Return If(TypeOf column Is String, column, CObj(CInt(column) - 1))
        End Function
    End Class

    ''' <summary>
    ''' The logon connection: late-bound properties User Password Client SystemNumber ApplicationServer Language
    ''' SNC SNCName SNCQuality Destination GatewayHost GatewayService GroupName GroupSelection HostName
    ''' MessageServer SAPRouter System SystemID (an object with a Value, e.g. a recordset field, stands for
    ''' its value), Logon and Logoff.
    ''' </summary>
    Public Class Connection
        Inherits DynamicObject
        Private ReadOnly values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend LoggedOn As Boolean

        Public Sub New()
            For Each n As String In "User Password Client SystemNumber ApplicationServer Language SNCName SNCQuality Destination GatewayHost GatewayService GroupName GroupSelection HostName MessageServer SAPRouter System SystemID".Split(" "c)
                values(n) = ""
            Next
            values("SNC") = False
        End Sub

        Public Overrides Function TryGetMember(binder As GetMemberBinder, ByRef result As Object) As Boolean
            Return values.TryGetValue(binder.Name, result)
        End Function

        Public Overrides Function TrySetMember(binder As SetMemberBinder, value As Object) As Boolean
            If Not values.ContainsKey(binder.Name) Then Return False
            Item(binder.Name) = value
            Return True
        End Function

        Friend Property Item(name As String) As Object
            Get
                Return values(name)
            End Get
            Set(value As Object)
                Do While value IsNot Nothing AndAlso Not TypeOf value Is String AndAlso Not TypeOf value Is DBNull AndAlso Not value.GetType.IsValueType
                    value = CallByName(value, "Value", CallType.Get)
                Loop
                values(name) = If(value Is Nothing OrElse TypeOf value Is DBNull, "", value)
            End Set
        End Property

        ''' <summary>Logs on with the properties; unless silent, asks for the logon data first. False when refused or cancelled.</summary>
        Public Function Logon(hWnd As Object, silent As Boolean) As Boolean
            LoggedOn = False
            Dim message As String = ""
            Do
                If Not silent AndAlso Not LogonDialog.Ask(Me, message) Then Return False
                Try
                    Core.Logon(Item("ApplicationServer"), Item("SystemNumber"), Item("Client"), Item("User"), Item("Password"))
                    LoggedOn = True
                    Return True
                Catch ex As LogonFailure
                    If silent Then Return False
                    message = ex.Message
                End Try
            Loop
        End Function

        Public Sub Logoff()
            LoggedOn = False
        End Sub
    End Class

    ''' <summary>The logon dialog of Logon(0, False): system, system number, client, user, password, language.</summary>
    Friend Class LogonDialog
        Inherits Form
        Private Shared ReadOnly Keys As String() = {"ApplicationServer", "SystemNumber", "Client", "User", "Password", "Language"}
        Private Shared ReadOnly Captions As String() = {"Application server", "System number", "Client", "User", "Password", "Language"}

        Public Shared Function Ask(con As Connection, message As String) As Boolean
            Using f As New LogonDialog
                f.Name = "SAPLogonDialog"
                f.Text = "SAP Logon"
                f.FormBorderStyle = FormBorderStyle.FixedDialog
                f.StartPosition = FormStartPosition.CenterScreen
                f.ClientSize = New Drawing.Size(320, 250)
                Dim boxes As New List(Of TextBox)
                For i As Integer = 0 To Keys.Length - 1
                    f.Controls.Add(New Label With {.Text = Captions(i), .Left = 12, .Top = 15 + i * 28, .Width = 120})
                    Dim t As New TextBox With {.Name = "TextBox" & Keys(i), .Text = Convert.ToString(con.Item(Keys(i))), .Left = 140, .Top = 12 + i * 28, .Width = 165}
                    If Keys(i) = "Password" Then t.UseSystemPasswordChar = True
                    boxes.Add(t)
                    f.Controls.Add(t)
                Next
                f.Controls.Add(New Label With {.Name = "LabelMessage", .Text = message, .Left = 12, .Top = 182, .Width = 296, .ForeColor = Drawing.Color.DarkRed})
                Dim ok As New Button With {.Name = "ButtonOK", .Text = "OK", .Left = 140, .Top = 212, .DialogResult = DialogResult.OK}
                Dim cancel As New Button With {.Name = "ButtonCancel", .Text = "Cancel", .Left = 230, .Top = 212, .DialogResult = DialogResult.Cancel}
                f.Controls.AddRange({ok, cancel})
                f.AcceptButton = ok
                f.CancelButton = cancel
                If f.ShowDialog() <> DialogResult.OK Then Return False
                For i As Integer = 0 To Keys.Length - 1
                    con.Item(Keys(i)) = boxes(i).Text
                Next
                Return True
            End Using
        End Function
    End Class

End Namespace
