' Stand-in for ADO (Microsoft ActiveX Data Objects, COM library ADODB): Command with ? parameters bound by position.
Namespace ADODB

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdUnknown
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = DataTypeEnum.adEmpty, Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
        End Function

        ''' <summary>Runs CommandText with the appended parameters' values (converted to their types) for its ? markers, in order.</summary>
        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional ByRef Parameters As Object = Nothing, Optional Options As Integer = -1) As Recordset
            If ActiveConnection Is Nothing Then Throw AdoError(3709)
            ' The Parameters and Options arguments are ignored in this stub; in ADO, a Parameters
            ' array passed to Execute supplies the values in place of the appended ones.
            Return ActiveConnection.Run(CommandText, Me.Parameters.List.Select(Function(p) Coerce(p.Value, p.Type)).ToList, RecordsAffected)
        End Function
    End Class

    Public Class Parameters
        Friend ReadOnly List As New List(Of Parameter)

        Public Sub Append(Parameter As Object)
            List.Add(Parameter)
        End Sub
    End Class

    Public Class Parameter
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property Direction As ParameterDirectionEnum
        Public Property Size As Integer
        Public Property Value As Object
    End Class
End Namespace
