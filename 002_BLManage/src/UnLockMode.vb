''' <summary>
''' 软件解密类型
''' </summary>
Public Enum UnLockMode As Integer
    ''' <summary>
    ''' Zero is the default for an unassigned UnLockMode, so unset means None.
    ''' </summary>
    None = 0
    Password = 1
    ExmentalKey = 2
    RecovoryPW = 3
End Enum
