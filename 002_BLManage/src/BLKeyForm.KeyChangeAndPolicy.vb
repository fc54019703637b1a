' Manages BitLocker key protectors and PINs on the volume in m_volID through the WMI class
' Win32_EncryptableVolume, and shows a message for each failure code. The WMI methods return the
' call's ReturnValue. After a ManagementException, or a COM error showing that another process is
' busy with BitLocker, they show a message and return 25. checkAndRemoveProtectoers uses the
' listViewEx1 groups to clear the way for a new protector type. tempAllowRemove and
' tempbackAllowRemove share the backup fields and tempChanged, so the restore must follow the
' change.
Imports Microsoft.Win32
Imports System
Imports System.Management
Imports System.Media
Imports System.Windows.Forms
Imports System.Runtime.InteropServices


Partial Public Class BLKeyForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each field holds either a boxed Integer read from the FVE policy key or Nothing when that
    ''' value was absent.
    ''' </summary>
    Private bakUseTPM, bakUseTPMPIN, bakUseTPMKey, bakUseTPMKeyPIN As Object
    ''' <summary>
    ''' True from the moment tempAllowRemove starts overwriting policy values until
    ''' tempbackAllowRemove has written all four back.
    ''' </summary>
    Private tempChanged As Boolean


    ''' <summary>
    ''' newid is assigned only when the WMI call returns output, so on either error path it keeps
    ''' whatever value the caller passed in.
    ''' </summary>
    Public Function changeExKey(oldid As String, ByRef newid As String) As UInteger
        Try
            ' Backslashes in the volume ID are doubled to fit the quoted WMI object path, so a
            ' DeviceID of "\\?\X\" is written as "\\\\?\\X\\".
            Dim m As New Management.ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" + m_volID.Replace("\", "\\") + "'", Nothing)
            Dim inParams As Management.ManagementBaseObject = m.GetMethodParameters("ChangeExternalKey")
            inParams("VolumeKeyProtectorID") = oldid

            Dim outParams As Management.ManagementBaseObject = m.InvokeMethod("ChangeExternalKey", inParams, Nothing)
            ' newid is read before ReturnValue, so it is set even when the return code is nonzero.
            newid = CStr(outParams("NewVolumeKeyProtectorID"))
            Return CType((outParams("ReturnValue")), UInteger)

        Catch excep As System.Management.ManagementException
            ixnono.mb.sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " + excep.Message, , MessageBoxIcon.Error)
            Return 25
        Catch c2e As COMException
            ' The hex literal is a signed Integer in VB, so it compares directly with the signed
            ' ErrorCode.
            If c2e.ErrorCode = &H80310059 Then
                ixnono.mb.sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", _
                                           "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", , MessageBoxIcon.Error)
            Else
                ' Any other COM error is not shown here and reaches the caller.
                Throw c2e
            End If
            Return 25
        End Try

    End Function

   
    ''' <summary>
    ''' Returns True when the caller may go on to add a protector of this type. type is used as an
    ''' index into listViewEx1.Groups. Without noCheck, holding Shift and Ctrl returns True at once.
    ''' With noCheck, the confirmation dialog is skipped.
    ''' </summary>
    Function checkAndRemoveProtectoers(ByVal type As Integer, Optional ByVal noCheck As Boolean = False) As Boolean
        '各種削除
        If Not noCheck And My.Computer.Keyboard.ShiftKeyDown() And My.Computer.Keyboard.CtrlKeyDown() Then
            '緊急モード
            Return True
        End If

        ' An empty group means there is nothing to replace.
        If Me.listViewEx1.Groups(type).Items.Count = 0 Then
            Return True
        ElseIf Me.listViewEx1.Groups(type).Items.Count = 1 Then
            ' AndAlso skips the dialog when noCheck is set. Answering No leaves the existing
            ' protector in place.
            If Not noCheck AndAlso ixnono.mb.sharedclass.msgboxex("ロック解除方式を置き換えますか?", _
                           "設定しようとしている方式と同じロック解除方式がすでに存在しています。" + vbCrLf + _
                           "このロック解除方式は1つしか設定できないため、新たにロック解除方式を設定するには、既存の同じ方式を削除する必要があります。" + vbCrLf + _
                           "設定済みの既存のロック解除方式を削除し、新しい方式を追加してもよろしいでしょうか。", , MessageBoxIcon.Exclamation, MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.No Then
                Return False
            End If

            Try
                ' The item's Text is passed as the identifier of the protector to remove.
                Dim x As UInteger = Me.RemoveProtecter(Me.listViewEx1.Groups(type).Items(0).Text)
                'ok ,already removed
                If x = 0 Or x = &H80070490UI Then
                    Return True
                Else
                    ' Any other return code is reported and blocks the addition.
                    Me.showRemoveErrMessage(x)
                    Return False
                End If
               

            Catch excep As System.Management.ManagementException
                ixnono.mb.sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " + excep.Message, , MessageBoxIcon.Error)
                Return False
            Catch c2e As COMException
                If c2e.ErrorCode = &H80310059 Then
                    ixnono.mb.sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", _
                                               "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", , MessageBoxIcon.Error)
                Else
                    Throw c2e
                End If
                Return False
            End Try


        Else
            'They should remove it manually....
            ixnono.mb.sharedclass.msgboxex("すでに指定の形式は存在しています。", "指定のロック解除方式は、すでに存在しています。削除してからやり直してください。", , MessageBoxIcon.Exclamation)
            ' When a group has two or more entries, none is removed automatically.
            Return False

        End If
    End Function


    ''' <summary>
    ''' Returns 0 without calling WMI when mf.rwdone is false or the licence check fails. After a
    ''' WMI error or a busy volume, whose message it has shown, it returns 25.
    ''' </summary>
    Public Function ChangePin(Protecter As String, pin As String) As UInteger

        If Not Me.mf.rwdone Then
            Return 0
        End If
        If Not Me.rw.nined OrElse Me.rw.lank_sp < 2 Then
            ixnono.mb.sharedclass.msgboxex("ライセンスされていません", "このソフトウェアは、この機能を使用するようにライセンスされていません。", , System.Windows.Forms.MessageBoxIcon.Error)
            Return 0
        End If


        Try

            ' The object path is built the same way as in changeExKey.
            Dim m As New Management.ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" + m_volID.Replace("\", "\\") + "'", Nothing)
            Dim inParams As Management.ManagementBaseObject = m.GetMethodParameters("ChangePIN")
            inParams("VolumeKeyProtectorID") = Protecter
            ' The PIN is passed unchecked. WMI enforces character and length rules and reports
            ' them as the codes that showChangePinError maps.
            inParams("NewPIN") = pin
            Dim outParams As Management.ManagementBaseObject = m.InvokeMethod("ChangePIN", inParams, Nothing)

            ' A nonzero ReturnValue is returned without a message being shown here.
            Return CType((outParams("ReturnValue")), UInteger)

        Catch excep As System.Management.ManagementException
            ixnono.mb.sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " + excep.Message, , MessageBoxIcon.Error)
            Return 25

        Catch c2e As COMException
            If c2e.ErrorCode = &H80310059 Then
                ixnono.mb.sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", _
                                           "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", _
                                           , MessageBoxIcon.Error)
                ' Unlike changeExKey, this method returns inside the If, and only after the busy
                ' message.
                Return 25
            Else
                Throw c2e
            End If


        End Try
    End Function


    ''' <summary>
    ''' Maps a save-key return code to a message. Codes it does not list are shown as a decimal
    ''' number, with MainForm.GetErrMsg's text appended. For example, &amp;H80310000 prints as
    ''' 2150694912.
    ''' </summary>
    Sub showSaveKeyError(x As UInteger)
        If x = &H80310000UI Then
            ixnono.mb.sharedclass.msgboxex("ロック中のため処理できませんでした。", "ボリュームがロックされているため、外部キーまたは起動キーを保存することができませんでした。", , System.Windows.Forms.MessageBoxIcon.Error)
        ElseIf x = &H80070003UI Then
            ixnono.mb.sharedclass.msgboxex("保存場所が見つかりませんでした。", "保存場所が見つからなかったため、外部キーまたは起動キーを保存することができませんでした。", , System.Windows.Forms.MessageBoxIcon.Error)
        ElseIf x = &H80070490UI Then

            ixnono.mb.sharedclass.msgboxex("指定されたロック解除方法は見つかりません。", "ほかのプログラムでこのロック解除方法が変更・削除されたため、処理を実行できませんでした。", , System.Windows.Forms.MessageBoxIcon.Error)
        Else
            ixnono.mb.sharedclass.msgboxex("問題が発生したため処理できませんでした。", "外部キーまたは起動キーを保存している間にエラー:" + x.ToString() + "が発生しました。" + vbCrLf + MainForm.GetErrMsg(x), , System.Windows.Forms.MessageBoxIcon.Error)
        End If

    End Sub


    ''' <summary>
    ''' Maps the return code of a PIN change to a message. It adds cases for a PIN that is not
    ''' numeric only and for a PIN of the wrong length.
    ''' </summary>
    Sub showChangePinError(x As UInteger)
        If x = &H80310000UI Then
            ixnono.mb.sharedclass.msgboxex("ロック中のため処理できませんでした。", "ボリュームがロックされているため、起動キーを保存することができませんでした。", , System.Windows.Forms.MessageBoxIcon.Error)
        ElseIf x = &H80070490UI Then
            ixnono.mb.sharedclass.msgboxex("指定されたロック解除方法は見つかりません。", "ほかのプログラムでこのロック解除方法が変更・削除されたため、処理を実行できませんでした。", , System.Windows.Forms.MessageBoxIcon.Error)
        ElseIf x = &H8031009AUI Then
            ixnono.mb.sharedclass.msgboxex("PINは数字しか使えません。", "現在の設定では、PINには数字しか使用できません。数字のみを指定してやり直してください。", , System.Windows.Forms.MessageBoxIcon.Error)
        ElseIf x = &H80310068UI Then
            ixnono.mb.sharedclass.msgboxex("PINの長さの要件を満たしていません。", "指定されたPINは、短すぎるか、長すぎます。文字数を調節して、やり直してください。", , System.Windows.Forms.MessageBoxIcon.Error)
        Else
            ixnono.mb.sharedclass.msgboxex("問題が発生したため処理できませんでした。", "PINを変更している間にエラー:" + x.ToString() + "が発生しました。" + vbCrLf + MainForm.GetErrMsg(x), , System.Windows.Forms.MessageBoxIcon.Error)
        End If

    End Sub


    ''' <summary>
    ''' Passes the same two checks as ChangePin. It then saves the four FVE policy values and sets
    ''' each one to 2, whatever it held before.
    ''' </summary>
    Private Sub tempAllowRemove()

        If Not Me.mf.rwdone Then
            Return
        End If
        If Not Me.rw.nined OrElse Me.rw.lank_sp < 2 Then
            ixnono.mb.sharedclass.msgboxex("ライセンスされていません", "このソフトウェアは、この機能を使用するようにライセンスされていません。", , System.Windows.Forms.MessageBoxIcon.Error)
            Return
        End If


        'temp allow remove...
        Dim key As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\FVE", True)
        ' If the policy key does not exist, nothing is saved and tempChanged stays False, so the
        ' later restore does nothing.
        If key Is Nothing Then
            Return
        End If

        ' An absent setting is backed up as Nothing, so the restore deletes it again. A value that
        ' is not a number throws here, before anything is changed.
        bakUseTPM = If(key.GetValue("UseTPM") Is Nothing, Nothing, CObj(CInt(key.GetValue("UseTPM"))))
        bakUseTPMPIN = If(key.GetValue("UseTPMPIN") Is Nothing, Nothing, CObj(CInt(key.GetValue("UseTPMPIN"))))
        bakUseTPMKey = If(key.GetValue("UseTPMKey") Is Nothing, Nothing, CObj(CInt(key.GetValue("UseTPMKey"))))
        bakUseTPMKeyPIN = If(key.GetValue("UseTPMKeyPIN") Is Nothing, Nothing, CObj(CInt(key.GetValue("UseTPMKeyPIN"))))

        ' The flag is set before any write, so if a write fails partway the restore still puts
        ' back what was saved.
        Me.tempChanged = True

        key.SetValue("UseTPM", 2, Microsoft.Win32.RegistryValueKind.DWord)
        key.SetValue("UseTPMPIN", 2, Microsoft.Win32.RegistryValueKind.DWord)
        key.SetValue("UseTPMKey", 2, Microsoft.Win32.RegistryValueKind.DWord)
        key.SetValue("UseTPMKeyPIN", 2, Microsoft.Win32.RegistryValueKind.DWord)

        ' The key is closed only on this path. The early returns above happen before it is opened
        ' or when it is Nothing.
        key.Close()

    End Sub

    ''' <summary>
    ''' Writes the backed-up values back as DWords and deletes those that were absent. It runs
    ''' only after tempAllowRemove changed them, and clearing tempChanged makes a repeated call do
    ''' nothing.
    ''' </summary>
    Private Sub tempbackAllowRemove()
        If Not Me.tempChanged Then
            Return
        End If

        ' If the key has disappeared, the method returns with tempChanged still True, so a later
        ' call tries the restore again.
        Dim key As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\FVE", True)
        If key Is Nothing Then
            Return
        End If

        ' DeleteValue with False does not throw when the value is already missing.
        If Me.bakUseTPM Is Nothing Then key.DeleteValue("UseTPM", False) Else key.SetValue("UseTPM", Me.bakUseTPM, Microsoft.Win32.RegistryValueKind.DWord)
        If Me.bakUseTPMPIN Is Nothing Then key.DeleteValue("UseTPMPIN", False) Else key.SetValue("UseTPMPIN", Me.bakUseTPMPIN, Microsoft.Win32.RegistryValueKind.DWord)
        If Me.bakUseTPMKey Is Nothing Then key.DeleteValue("UseTPMKey", False) Else key.SetValue("UseTPMKey", Me.bakUseTPMKey, Microsoft.Win32.RegistryValueKind.DWord)
        If Me.bakUseTPMKeyPIN Is Nothing Then key.DeleteValue("UseTPMKeyPIN", False) Else key.SetValue("UseTPMKeyPIN", Me.bakUseTPMKeyPIN, Microsoft.Win32.RegistryValueKind.DWord)

        key.Close()

        ' The flag is cleared only after all four values have been written back.
        Me.tempChanged = False
    End Sub

End Class
