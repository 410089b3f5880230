' Stand-in for ADO (Microsoft ActiveX Data Objects, COM library ADODB): the enums the callers use, with ADO's numeric values.
Namespace ADODB

    Public Enum DataTypeEnum
        adEmpty = 0
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adCurrency = 6
        adDate = 7
        adBoolean = 11
        adDecimal = 14
        adTinyInt = 16
        adUnsignedTinyInt = 17
        adUnsignedSmallInt = 18
        adUnsignedInt = 19
        adBigInt = 20
        adUnsignedBigInt = 21
        adGUID = 72
        adBinary = 128
        adChar = 129
        adWChar = 130
        adNumeric = 131
        adDBDate = 133
        adDBTime = 134
        adDBTimeStamp = 135
        adVarNumeric = 139
        adVarChar = 200
        adLongVarChar = 201
        adVarWChar = 202
        adLongVarWChar = 203
        adVarBinary = 204
        adLongVarBinary = 205
    End Enum

    ''' <summary>
    ''' Only the members used here; ADO's CursorTypeEnum also has adOpenDynamic and adOpenStatic,
    ''' and recordsets here read all rows whatever type is passed.
    ''' </summary>
    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockOptimistic = 3
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum SchemaEnum
        adSchemaColumns = 4
        adSchemaIndexes = 12
        adSchemaTables = 20
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
        adCmdUnknown = 8
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum FieldAttributeEnum
        adFldUnspecified = -1
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum
End Namespace
