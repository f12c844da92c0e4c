' Stand-in for ADO (ADODB): the option values the program passes and the field types it reads.
Namespace ADODB

    Public Enum CursorTypeEnum As Integer
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum As Integer
        adLockReadOnly = 1
    End Enum

    Public Enum CommandTypeEnum As Integer
        adCmdUnspecified = -1
    End Enum

    Public Enum ConnectOptionEnum As Integer
        adConnectUnspecified = -1
    End Enum

    ' The type of a field (Field.Type).
    Public Enum DataTypeEnum As Integer
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adCurrency = 6
        adDate = 7
        adBoolean = 11
        adVariant = 12
        adDecimal = 14
        adUnsignedTinyInt = 17
        adBigInt = 20
        adChar = 129
        adWChar = 130
        adNumeric = 131
        adDBDate = 133
        adDBTimeStamp = 135
        adVarChar = 200
        adLongVarChar = 201
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum

End Namespace
