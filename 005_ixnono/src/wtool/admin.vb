Namespace wtool

    ''' <summary>
    ''' 管理者権限に関する道具。
    ''' </summary>
    Public Module admin

        ''' <summary>
        ''' 現在のユーザーが管理者として実行しているとき True。
        ''' </summary>
        Public Function IsAdmin() As Boolean
            ' WindowsIdentity.GetCurrent reads this process's token, so under User Account Control
            ' an administrator running without elevation gets False here.
            Dim p As New Security.Principal.WindowsPrincipal(Security.Principal.WindowsIdentity.GetCurrent())
            Return p.IsInRole(Security.Principal.WindowsBuiltInRole.Administrator)
        End Function

        ''' <summary>
        ''' exePath のプログラムを管理者権限で起動する。利用者が昇格を拒んだ(ERROR_CANCELLED)ときは何もしない。
        ''' </summary>
        Public Sub StartAdmin(ByVal exePath As String)
            Dim psi As New Diagnostics.ProcessStartInfo(exePath)
            psi.UseShellExecute = True
            ' The runas verb works only through the shell, which is why UseShellExecute is True;
            ' it makes Windows show the elevation prompt.
            psi.Verb = "runas"
            Try
                ' Only error 1223 is swallowed, so any other Win32Exception, such as a missing
                ' file, still reaches the caller.
                Diagnostics.Process.Start(psi)
            Catch ex As ComponentModel.Win32Exception When ex.NativeErrorCode = 1223
            End Try
        End Sub

    End Module

End Namespace
