Imports System.Reflection
Imports System.Security
Imports System.Security.Cryptography
Imports System.Management


''' <summary>
''' 版本处理
''' </summary>
Public Module Ver

End Module
