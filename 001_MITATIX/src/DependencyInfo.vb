''' <summary>
''' One file of the update list: FileName in the install folder, its Version, and AliasName, its
''' name on the update host (fetched as rootPath &amp; AliasName). Stored by XmlSerializer as
''' ArrayOfDependencyInfo/DependencyInfo/{FileName,Version,AliasName}; equal when all three are,
''' so List.Contains finds an unchanged file.
''' </summary>
Public Class DependencyInfo
    Public Property FileName As String
    Public Property Version As String
    Public Property AliasName As String

    Public Overrides Function Equals(obj As Object) As Boolean
        Dim other As DependencyInfo = TryCast(obj, DependencyInfo)
        Return other IsNot Nothing AndAlso String.Equals(FileName, other.FileName) AndAlso
            String.Equals(Version, other.Version) AndAlso String.Equals(AliasName, other.AliasName)
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return (FileName & "|" & Version & "|" & AliasName).GetHashCode()
    End Function
End Class
