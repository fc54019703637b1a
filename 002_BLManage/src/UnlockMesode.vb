' Pairs an unlock mode with a string and flag; the constructor always starts the flag False.
Imports ixnono.util
Imports System.Management

Public Structure UnlockMesode
    Dim Mode As UnLockMode

    Dim str As String

    Dim flg As Boolean

    Dim flname As String

    Public Sub New(m As UnLockMode, s As String)
        Mode = m
        str = s
        flg = False

    End Sub

End Structure
