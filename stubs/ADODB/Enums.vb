' Stand-in for ADO (ADODB): the option values the program passes.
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

End Namespace
