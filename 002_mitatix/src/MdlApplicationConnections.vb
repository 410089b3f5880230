Imports ADODB

Module MdlApplicationConnections
    ''' <summary>
    ''' Declared at module level, so the recordset outlives any single procedure call.
    ''' </summary>
    Dim LrsTableApplicationConnections As Recordset

    Dim TableToDelete As ADODB.Recordset


End Module
