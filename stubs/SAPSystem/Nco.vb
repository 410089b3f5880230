' Stand-in for the SAP .NET Connector (namespace SAP.Middleware.Connector): the members mitatix calls, served by SAPSystem.Core.
Imports SAPSystem

Namespace SAP.Middleware.Connector

    ''' <summary>
    ''' The exception classes carry only a message, and RfcAbapException puts its key in front of
    ''' that message. GetDestination keeps one destination per NAME, in any case, for the life of
    ''' the process, and replaces its parameters with a copy on every call. Ping, CreateFunction and
    ''' Invoke each log on again through Core. The LogonFailure kinds PARAMETER and COMMUNICATION
    ''' map to their own exceptions, and any other kind maps to RfcLogonException. An
    ''' ArgumentException from a function, parameter or table lookup becomes
    ''' RfcInvalidParameterException. Tables, rows and fields are views over the FunctionCall's
    ''' data, so a table taken before Invoke shows the rows that Core.Run fills. Row and element
    ''' indexes are 0-based here, unlike the 1-based SAP.Functions stub.
    ''' </summary>
    Public Class RfcBaseException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>Logon data missing, or an unknown destination, function or parameter.</summary>
    Public Class RfcInvalidParameterException
        Inherits RfcBaseException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>Host or system number not reached.</summary>
    Public Class RfcCommunicationException
        Inherits RfcBaseException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>Client, user or password refused.</summary>
    Public Class RfcLogonException
        Inherits RfcBaseException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>A classic exception raised by the function module; Key is its name (e.g. TABLE_NOT_AVAILABLE).</summary>
    Public Class RfcAbapException
        Inherits RfcBaseException
        Public ReadOnly Property Key As String
        Public Sub New(key As String, message As String)
            MyBase.New(key & ": " & message)
            Me.Key = key
        End Sub
    End Class

    ''' <summary>Logon parameters by name (NAME USER PASSWD CLIENT ASHOST SYSNR LANG ...); a missing one reads "".</summary>
    Public Class RfcConfigParameters
        Inherits Dictionary(Of String, String)
        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub
        Default Public Shadows Property Item(key As String) As String
            Get
                Dim v As String = Nothing
                Return If(TryGetValue(key, v), v, "")
            End Get
            Set(value As String)
                MyBase.Item(key) = value
            End Set
        End Property
    End Class

    Public Class RfcDestinationManager
        Private Shared ReadOnly destinations As New Dictionary(Of String, RfcDestination)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>The destination named by NAME, now holding a copy of these parameters.</summary>
        Public Shared Function GetDestination(parameters As RfcConfigParameters) As RfcDestination
            Dim name As String = parameters("NAME")
            If name = "" Then Throw New RfcInvalidParameterException("Parameter NAME is missing")
            If Not destinations.ContainsKey(name) Then destinations(name) = New RfcDestination
            destinations(name).Parameters = New RfcConfigParameters
            For Each p In parameters
                destinations(name).Parameters(p.Key) = p.Value
            Next
            Return destinations(name)
        End Function
    End Class

    Public Class RfcDestination
        Friend Parameters As RfcConfigParameters

        ''' <summary>Logs on with the parameters; throws a subclass of RfcBaseException when that fails.</summary>
        Public Sub Ping()
            Try
                Core.Logon(Parameters("ASHOST"), Parameters("SYSNR"), Parameters("CLIENT"), Parameters("USER"), Parameters("PASSWD"))
            Catch ex As LogonFailure
                Select Case ex.Kind
                    Case "PARAMETER" : Throw New RfcInvalidParameterException(ex.Message)
                    Case "COMMUNICATION" : Throw New RfcCommunicationException(ex.Message)
                    Case Else : Throw New RfcLogonException(ex.Message)
                End Select
            End Try
        End Sub

        Public ReadOnly Property Repository As RfcRepository
            Get
                Return New RfcRepository(Me)
            End Get
        End Property
    End Class

    Public Class RfcRepository
        Private ReadOnly destination As RfcDestination

        Friend Sub New(destination As RfcDestination)
            Me.destination = destination
        End Sub

        Public Function CreateFunction(name As String) As IRfcFunction
            destination.Ping()
            Try
                Return New RfcFunction(New FunctionCall(name))
            Catch ex As ArgumentException
                Throw New RfcInvalidParameterException(ex.Message)
            End Try
        End Function
    End Class

    Public Class RfcElementMetadata
        Public ReadOnly Property Name As String
        Public ReadOnly Property NucLength As Integer
        Friend Sub New(c As Column)
            Name = c.Name
            NucLength = c.IntLength
        End Sub
    End Class

    Public Interface IRfcFunction
        Sub SetValue(name As String, value As Object)
        Function GetTable(name As String) As IRfcTable
        ''' <summary>Runs the function module; tables fetched before are filled in place.</summary>
        Sub Invoke(destination As RfcDestination)
    End Interface

    Public Interface IRfcTable
        Sub Append()
        ReadOnly Property RowCount As Integer
        ReadOnly Property ElementCount As Integer
        Default ReadOnly Property Item(index As Integer) As IRfcStructure
        Function GetElementMetadata(index As Integer) As RfcElementMetadata
    End Interface

    Public Interface IRfcStructure
        Default ReadOnly Property Item(index As Integer) As IRfcField
        Sub SetValue(index As Integer, value As Object)
        Sub SetValue(name As String, value As Object)
        Function GetValue(index As Integer) As Object
        Function GetValue(name As String) As Object
        Function GetString(name As String) As String
    End Interface

    Public Interface IRfcField
        Function GetValue() As Object
    End Interface

    Friend Class RfcFunction
        Implements IRfcFunction
        Private ReadOnly c As FunctionCall

        Friend Sub New(c As FunctionCall)
            Me.c = c
        End Sub

        Public Sub SetValue(name As String, value As Object) Implements IRfcFunction.SetValue
            Try
                c.SetParam(name, value)
            Catch ex As ArgumentException
                Throw New RfcInvalidParameterException(ex.Message)
            End Try
        End Sub

        Public Function GetTable(name As String) As IRfcTable Implements IRfcFunction.GetTable
            Try
                Return New RfcTable(c.Table(name))
            Catch ex As ArgumentException
                Throw New RfcInvalidParameterException(ex.Message)
            End Try
        End Function

        Public Sub Invoke(destination As RfcDestination) Implements IRfcFunction.Invoke
            destination.Ping()
            Try
                Core.Run(c)
            Catch ex As AbapException
                Throw New RfcAbapException(ex.Key, ex.Message)
            End Try
        End Sub
    End Class

    Friend Class RfcTable
        Implements IRfcTable
        Private ReadOnly d As TableData

        Friend Sub New(d As TableData)
            Me.d = d
        End Sub

        Public Sub Append() Implements IRfcTable.Append
            d.Append()
        End Sub

        Public ReadOnly Property RowCount As Integer Implements IRfcTable.RowCount
            Get
                Return d.Rows.Count
            End Get
        End Property

        Public ReadOnly Property ElementCount As Integer Implements IRfcTable.ElementCount
            Get
                Return d.Columns.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As IRfcStructure Implements IRfcTable.Item
            Get
                Return New RfcStructure(d, d.Rows(index))
            End Get
        End Property

        Public Function GetElementMetadata(index As Integer) As RfcElementMetadata Implements IRfcTable.GetElementMetadata
            Return New RfcElementMetadata(d.Columns(index))
        End Function
    End Class

    ''' <summary>A table row.</summary>
    Friend Class RfcStructure
        Implements IRfcStructure
        Private ReadOnly d As TableData, row As Object()

        Friend Sub New(d As TableData, row As Object())
            Me.d = d
            Me.row = row
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As IRfcField Implements IRfcStructure.Item
            Get
                Return New RfcField(row, d.Index(index))
            End Get
        End Property

        Public Sub SetValue(index As Integer, value As Object) Implements IRfcStructure.SetValue
            d.SetCell(row, index, value)
        End Sub

        Public Sub SetValue(name As String, value As Object) Implements IRfcStructure.SetValue
            d.SetCell(row, name, value)
        End Sub

        Public Function GetValue(index As Integer) As Object Implements IRfcStructure.GetValue
            Return row(d.Index(index))
        End Function

        Public Function GetValue(name As String) As Object Implements IRfcStructure.GetValue
            Return row(d.Index(name))
        End Function

        Public Function GetString(name As String) As String Implements IRfcStructure.GetString
            Return CStr(GetValue(name))
        End Function
    End Class

    Friend Class RfcField
        Implements IRfcField
        Private ReadOnly row As Object(), index As Integer

        Friend Sub New(row As Object(), index As Integer)
            Me.row = row
            Me.index = index
        End Sub

        Public Function GetValue() As Object Implements IRfcField.GetValue
            Return row(index)
        End Function
    End Class

End Namespace
