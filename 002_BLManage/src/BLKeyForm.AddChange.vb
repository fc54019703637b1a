' Adds or changes BitLocker unlock methods (key protectors) on one volume by calling
' Win32_EncryptableVolume methods through WMI, and turns each return code into a Japanese message
' box. Both button handlers take the user's choice from AddorChangeKeyForm, branch on the
' protector kind, and call the WMI helpers SaveExKey and changePW. Failures flow into ShowErrorPW,
' which falls back to ShowErrorAdd, which can in turn offer tpmerr. Every WMI object here is bound
' to the volume named by m_volID, so that field must hold the volume's DeviceID before any handler
' runs. A handler that gets past its dialog and does not rethrow ends with ReloadKeys.
Imports ixnono.mb
Imports ixnono.mb.sharedclass
Imports UtilSuiteTools
Imports System.Management
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Partial Public Class BLKeyForm
    Inherits Form
    ''' <summary>
    ''' Lists the volume's protectors. Button2Click reads the selected row's Tag as the protector
    ''' kind and its Text as the protector ID. It uses sub-item 2 as the recovery-password value and
    ''' sub-item 3 as the friendly name.
    ''' </summary>
    Private listViewEx1 As ListViewEx
    ''' <summary>
    ''' DeviceID of the Win32_EncryptableVolume instance. Each backslash is doubled when it is
    ''' spliced into a WMI object path, because that path's string syntax requires it.
    ''' </summary>
    Private m_volID As String
    ''' <summary>
    ''' Passed to AddorChangeKeyForm as CheckMode. The brackets are needed because Type is a
    ''' reserved word in Visual Basic.
    ''' </summary>
    Private [type] As String
    ''' <summary>
    ''' Adds a new protector. The dialog starts from a blank UnlockMesode with mode None, and its
    ''' Unlock is read back only when the dialog returns OK. Any mode other than the three handled
    ''' below only reloads the list.
    ''' </summary>
    Public Sub Button1Click(sender As Object, e As EventArgs)
        Dim fc As New AddorChangeKeyForm()
        fc.Unlock = New UnlockMesode(UnLockMode.None, "")
        fc.CheckMode = Me.[type]
        If (fc.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
            Return
        End If
        ' m is the dialog's final choice: str carries the passphrase, the external-key save path
        ' or the recovery password, depending on Mode, and flname carries the friendly name.
        Dim m = fc.Unlock
        Select Case m.Mode
            Case UnLockMode.Password
                Try
                    ' The DeviceID is quoted with single quotes and each backslash is doubled, so
                    ' a DeviceID starting with \\?\ appears as \\\\?\\ inside the path.
                    Dim manObj As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.m_volID.Replace("\", "\\") & "'", Nothing)
                    Dim inParams As ManagementBaseObject = manObj.GetMethodParameters("ProtectKeyWithPassphrase")
                    inParams("Passphrase") = m.str
                    ' FriendlyName is optional; an empty name leaves the parameter unset instead
                    ' of sending an empty string.
                    If (m.flname <> "") Then
                        inParams("FriendlyName") = m.flname
                    End If
                    Dim outParams As ManagementBaseObject = manObj.InvokeMethod("ProtectKeyWithPassphrase", inParams, Nothing)
                    ' CUInt converts ReturnValue so that it matches the UInteger HRESULT literals
                    ' in the cases.
                    Select Case CUInt(outParams("ReturnValue"))
                        Case 0UI
                            Me.listViewEx1.SelectedIndices.Clear()
                            msgboxex("パスワードを追加しました。", "入力したパスワードを安全な場所に保存してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。", "", MessageBoxIcon.Information)
                        ' The warning text reads this code as a password protector already being
                        ' present. Because only one is allowed, the user is offered to change it
                        ' instead; any answer but Yes leaves the inner Select and goes on to the
                        ' reload.
                        Case &H80310031UI
                            If (msgboxex("パスワードを変更しますか?", "パスワードでのロック解除方法は、既に追加されています。そのため、新たにパスワードを追加することはできません。ただし、パスワードを変更することは可能です。パスワードを変更した場合、現在登録されているパスワードは使用できなくなり、代わりに今回登録したパスワードが利用できるようになります。", "", MessageBoxIcon.Warning, MessageBoxButtons.YesNo) <> System.Windows.Forms.DialogResult.Yes) Then
                                Exit Select
                            End If
                            ' Finds the existing password protector by asking for protectors of
                            ' type 8. The first returned ID is given to changePW, which shows its
                            ' own outcome.
                            inParams = manObj.GetMethodParameters("GetKeyProtectors")
                            inParams("KeyProtectorType") = 8
                            outParams = manObj.InvokeMethod("GetKeyProtectors", inParams, Nothing)
                            Me.changePW(m.str, CStr(outParams("VolumeKeyProtectorID")(0)))
                        ' Unlisted codes go through ShowErrorPW, which handles the
                        ' password-specific codes and hands the rest to ShowErrorAdd.
                        Case Else
                            Me.ShowErrorPW(CUInt(outParams("ReturnValue")))
                    End Select
                    Exit Select
                Catch e1 As ManagementException
                    ' A ManagementException is shown with its message, and the handler still
                    ' continues to ReloadKeys.
                    msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " + e1.Message, "", MessageBoxIcon.Hand)
                    Exit Select
                Catch e2 As COMException
                    ' Only COMException &H80310059 is handled; its message says another process is
                    ' running a BitLocker operation. Any other COM error is rethrown and skips
                    ' ReloadKeys. The hex literal is a signed 32-bit Integer in Visual Basic, so
                    ' it compares directly with ErrorCode.
                    If e2.ErrorCode <> &H80310059 Then
                        Throw e2
                    End If
                    msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Hand)
                    Exit Select
                End Try

            ' External key: the protector is created first. Only then, if m.str holds a path, is
            ' the key file written there by SaveExKey using the new protector's ID.
            Case UnLockMode.ExmentalKey
                Try
                    Dim manObj As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.m_volID.Replace("\", "\\") & "'", Nothing)
                    Dim inParams As ManagementBaseObject = manObj.GetMethodParameters("ProtectKeyWithExternalKey")
                    If (m.flname <> "") Then inParams("FriendlyName") = m.flname
                    Dim outParams As ManagementBaseObject = manObj.InvokeMethod("ProtectKeyWithExternalKey", inParams, Nothing)
                    Select Case CUInt(outParams("ReturnValue"))
                        Case 0
                            ' An empty m.str means no save location was chosen. The protector
                            ' still exists, but the message warns that it is saved nowhere and
                            ' cannot unlock the volume until it is saved or used for auto-unlock.
                            If (m.str <> "") Then
                                ' SaveExKey returns &H19 after it has already shown its own error
                                ' or busy message, so that case adds nothing here.
                                Dim l As UInteger = Me.SaveExKey(m.str, CStr(outParams("VolumeKeyProtectorID")))
                                Select Case l
                                    Case &H19UI
                                        Exit Select
                                    Case 0UI
                                        listViewEx1.SelectedIndices.Clear()
                                        msgboxex("外部キーを追加・保存しました。", "この外部キーを安全な場所に保管してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。", "", MessageBoxIcon.Asterisk)
                                    Case Else
                                        Me.showSaveKeyError(l)
                                End Select
                            Else
                                msgboxex("外部キーを追加しました。", "追加された外部キーはどこにも保存されていません。そのため、そのままではロック解除に使用することはできません。後で外部キーを保存するか、自動ロック解除を構成する必要があります。", "", MessageBoxIcon.Asterisk)
                            End If
                            Exit Select

                        Case Else
                            ' Add failures go straight to ShowErrorAdd, skipping the passphrase
                            ' checks in ShowErrorPW.
                            Me.ShowErrorAdd(CUInt(outParams("ReturnValue")))
                            Exit Select
                    End Select
                Catch e1 As ManagementException
                    msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " + e1.Message, "", MessageBoxIcon.Hand)
                Catch e2 As COMException
                    If e2.ErrorCode <> &H80310059 Then
                        Throw e2
                    End If
                    msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Hand)
                End Try

            ' Recovery password: an empty m.str leaves NumericalPassword unset, so the method's
            ' own default applies. The password actually stored is then read back with
            ' GetKeyProtectorNumericalPassword so it can be shown.
            Case UnLockMode.RecovoryPW
                Try
                    Dim manObj As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.m_volID.Replace("\", "\\") & "'", Nothing)
                    Dim inParams As ManagementBaseObject = manObj.GetMethodParameters("ProtectKeyWithNumericalPassword")
                    If (m.str <> "") Then inParams("NumericalPassword") = m.str
                    If (m.flname <> "") Then inParams("FriendlyName") = m.flname
                    Dim outParams As ManagementBaseObject = manObj.InvokeMethod("ProtectKeyWithNumericalPassword", inParams, Nothing)
                    If CUInt(outParams("ReturnValue")) = 0UI Then
                        inParams = manObj.GetMethodParameters("GetKeyProtectorNumericalPassword")
                        ' The ID returned by the add call becomes the lookup key. The success
                        ' message reads the ID back from this inParams, because the lookup
                        ' overwrites outParams.
                        inParams("VolumeKeyProtectorID") = outParams("VolumeKeyProtectorID")
                        outParams = manObj.InvokeMethod("GetKeyProtectorNumericalPassword", inParams, Nothing)
                        Select Case CUInt(outParams("ReturnValue"))
                            Case 0UI
                                Me.listViewEx1.SelectedIndices.Clear()
                                msgboxex("回復パスワードを追加しました。", "ID:" & CStr(inParams("VolumeKeyProtectorID")) & vbCrLf & "回復パスワード:" & CStr(outParams("NumericalPassword")) & vbCrLf & vbCrLf & "この回復パスワードを安全な場所に保存してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。" & vbCrLf & "なお、[Ctrl]+[C]でこのメッセージをコピーできます。", "", MessageBoxIcon.Asterisk)
                            ' The protector was already added at this point. Only reading the
                            ' password back failed, which the message for this code attributes to
                            ' the volume being locked.
                            Case &H80310000UI
                                msgboxex("ロック中のため処理できませんでした。", "回復パスワードは追加されましたが、ボリュームがロックされているため、追加された回復パスワードを取得することができませんでした。", "", MessageBoxIcon.Hand)
                            Case Else
                                msgboxex("問題が発生したため処理できませんでした。", "追加された回復パスワードを取得している間にエラー:" & (CUInt(outParams("ReturnValue"))).ToString() & "が発生しました。" & vbCrLf & MainForm.GetErrMsg(CUInt(outParams("ReturnValue"))), "", MessageBoxIcon.Hand)
                        End Select
                    Else
                        ' This code, which the message describes as a badly formatted recovery
                        ' password, gets its own text ahead of the generic add errors.
                        If CUInt(outParams("ReturnValue")) = &H80310035UI Then
                            msgboxex("回復パスワードが正しくないため追加できませんでした。", "入力された回復パスワードは、正しいフォーマットではありませんでした。", "", MessageBoxIcon.Hand)
                        Else
                            Me.ShowErrorAdd(CUInt(outParams("ReturnValue")))
                        End If
                    End If
                Catch e1 As ManagementException
                    msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " + e1.Message, "", MessageBoxIcon.Hand)
                Catch e2 As COMException
                    If e2.ErrorCode <> &H80310059 Then
                        Throw e2
                    End If
                    msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Hand)
                End Try
        End Select
        ' Reached after every mode and outcome that was not rethrown, including a declined change
        ' prompt and reported errors.
        Me.ReloadKeys()
    End Sub
    ''' <summary>
    ''' Return convention for callers: 0 means saved, &amp;H19 means a WMI error or busy message was
    ''' already shown and nothing more is needed, and any other value is a WMI code for showSaveKeyError.
    ''' </summary>
    Public Function SaveExKey(ByVal path As String, ByVal VolumeKeyProtectorID As String) As UInteger
        Try
            Dim manObj As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.m_volID.Replace("\", "\\") & "'", Nothing)
            Dim inParams As ManagementBaseObject = manObj.GetMethodParameters("SaveExternalKeyToFile")
            ' The ID must name an external-key protector already on the volume. Button1Click
            ' passes the ID it just created; Button2Click passes the selected row's ID or the one
            ' produced by changeExKey.
            inParams("VolumeKeyProtectorID") = VolumeKeyProtectorID
            ' path is the dialog's str value, used unchanged as the location of the key file.
            inParams("Path") = path
            Dim outParams As ManagementBaseObject = manObj.InvokeMethod("SaveExternalKeyToFile", inParams, Nothing)
            Return CUInt(outParams("ReturnValue"))
        Catch e1 As ManagementException
            msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " + e1.Message, "", MessageBoxIcon.Hand)
            Return &H19UI
        Catch e2 As COMException
            If e2.ErrorCode <> &H80310059 Then
                Throw e2
            End If
            msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Hand)
            Return &H19UI
        End Try
    End Function
    ''' <summary>
    ''' Checks the passphrase-specific codes (per the messages: too short, too simple, barred by
    ''' policy, unsupported on the OS volume, conflict with a TPM protector). Everything else goes
    ''' to ShowErrorAdd with TPMUsed left False.
    ''' </summary>
    Public Sub ShowErrorPW(ByVal errcode As UInteger)
        If errcode = &H80310080UI Then
            msgboxex("パスワードの長さの要件を満たしていません。", "指定されたパスワードは、短すぎます。もう少し長いパスワードを指定して、やり直してください。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H80310081UI Then
            msgboxex("パスワードの複雑さの要件を満たしていません。", "指定されたパスワードは、単純すぎます。もう少し複雑なパスワードを指定して、やり直してください。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H8031006AUI Then
            msgboxex("パスワードの使用は許可されていませんでした。", "お使いのPCのグループポリシーが、パスワードの使用を禁止しています。ほかの方法を指定してください。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H8031006DUI Then
            msgboxex("パスワードの使用は許可されていませんでした。", "このバージョンのWindowsでは、OSボリュームは、パスワードでのロック解除ができません。ほかの方法を指定してください。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H803100ABUI Then
            msgboxex("TPMとパスワードの併用はできません。", "すでにTPMを利用するロック解除方法が存在するため、パスワードのロック解除方式を追加できません。起動時にパスワードの入力を求める場合は、TPM+PINのロック解除方式を使用します。", "", MessageBoxIcon.Hand)
        Else
            Me.ShowErrorAdd(errcode)
        End If
    End Sub
    ''' <summary>
    ''' Maps the codes shared by add and change operations to messages. An unknown code shows its
    ''' decimal value plus MainForm.GetErrMsg's text; for example, &amp;H80310000 would print as
    ''' 2150694912. TPMUsed matters only for &amp;H8028400F, and every caller in this file leaves it
    ''' False.
    ''' </summary>
    Public Sub ShowErrorAdd(ByVal errcode As UInteger, Optional ByVal TPMUsed As Boolean = False)
        If errcode = &H80310000UI Then
            msgboxex("ロック中のため処理できませんでした。", "ボリュームがロックされているため、処理することができませんでした。先にロックを解除する必要があります。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H80070057UI Then
            msgboxex("ロック解除方法の指定が正しくないため処理できませんでした。", "指定されたロック解除方法は、正しく指定されていませんでした。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H8031005AUI Then
            msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf & "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8またはそれ以降の場合は、Pro以上が必要です。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H80070570UI Then
            msgboxex("BitLockerで使用するファイルが壊れています。", "このドライブに存在するBitLocker関係のファイルが壊れているため、処理を実行できませんでした。チェックディスクを実行すると問題が解決するかもしれません。 ", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H80070015UI Then
            msgboxex("デバイスの準備ができていません。", "処理中にデバイスが取り外されたか、あるいは、BitLockerの状態が異常です。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H80070490UI Then
            msgboxex("指定されたロック解除方法は見つかりません。", "ほかのプログラムでこのロック解除方法が変更・削除されたため、処理を実行できませんでした。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H80070013UI Then
            msgboxex("このデバイスには書き込みできません。", "指定されたボリュームは読み取り専用に設定されています。書き込みを伴う操作を実行できません。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H8028400FUI Then
            ' With TPMUsed False, the missing-TPM code becomes an offer, through tpmerr, to allow
            ' BitLocker without a TPM.
            If Not TPMUsed Then
                tpmerr()
            Else
                msgboxex("互換性のあるTPMがありません。", "TPMが装着されていないため、このロック解除方式を追加することができません。TPMを使用しないロック解除方式の使用を検討してください。", "", MessageBoxIcon.Hand)
            End If
        ElseIf errcode = &H80310078UI Then
            msgboxex("お使いのPCのグループポリシーは暗号化を禁止しています。", "このドライブの暗号化(BitLockerを有効にする)を行うには、グループポリシーの変更が必要です。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H8031005CUI Then
            msgboxex("回復パスワードの使用は許可されていませんでした。", "お使いのPCのグループポリシーが、回復パスワード(48桁の数字)の使用を禁止しています。ほかの方法を指定してください。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H8031005EUI Then
            msgboxex("外部キーの使用は許可されていませんでした。", "お使いのPCのグループポリシーが、外部キーの使用を禁止しています。ほかの方法を指定してください。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H803100AFUI Then
            msgboxex("グループポリシーはソフトウェアベースの暗号化を禁止しています。", "このドライブはハードウェアベースのドライブ暗号化に対応していません。ソフトウェアベースでこのドライブの暗号化(BitLockerを有効にする)を行うには、グループポリシーの変更が必要です。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H80310092UI Then
            msgboxex("お使いのPCのグループポリシーが競合しています。", "グループポリシーの設定に問題があるため、処理を実行することができません。この処理を完了するには、グループポリシーの変更が必要です。", "", MessageBoxIcon.Hand)
        ElseIf errcode = &H8031005BUI Then
            msgboxex("お使いのPCのグループポリシーが競合しています。", "グループポリシーの設定に問題があるため、処理を実行することができません。この処理を完了するには、グループポリシーの変更が必要です。", "", MessageBoxIcon.Hand)
        Else
            msgboxex("問題が発生したため処理できませんでした。", "エラー:" & errcode.ToString() & "が発生しました。" & vbCrLf & MainForm.GetErrMsg(errcode), "", MessageBoxIcon.Hand)
        End If
    End Sub
    ''' <summary>
    ''' Shared, so it needs no form instance. Any answer other than No writes EnableBDEWithNoTPM and
    ''' UseAdvancedStartup as DWORD 1 under the FVE policy key in HKLM. The user must then repeat
    ''' the add, as the final message says.
    ''' </summary>
    Public Shared Sub tpmerr()
        If msgboxex("TPMなしでBitLockerを利用しますか?", "このPCには、BitLockerで利用可能なTPMが装着されていません。そのため、このままではOSボリュームのBitLockerを利用できません。" + vbCrLf + "このPCにおいてOSボリュームでBitLockerを利用する場合は、TPMのないPCでBitLockerを利用できるように構成する必要があります。" + vbCrLf + "このソフトウェアで、この設定を簡単に行うことが可能です。" + vbCrLf + "[はい]を選択すると、このPCでTPMなしのBitLockerを利用できるように構成します。[いいえ]で構成を中止します。" + vbCrLf + "なお、TPMなしのBitLockerを利用できるように構成した後は、再度ロック解除方式の追加の操作を行う必要があります。", "", MessageBoxIcon.Warning, MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.No Then
            Return
        End If
        ' OpenSubKey with writable True returns Nothing when the key is absent, so CreateSubKey,
        ' which also opens the key for writing, is the fallback.
        Dim reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\FVE", True)
        If reg Is Nothing Then
            reg = Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\FVE")
        End If
        reg.SetValue("EnableBDEWithNoTPM", 1, RegistryValueKind.DWord)
        reg.SetValue("UseAdvancedStartup", 1, RegistryValueKind.DWord)
        reg.Close()
        msgboxex("TPMなしでBitLockerが利用できるようになりました。", "ロック解除方式の追加の操作をやり直し、正常にロック解除方式が追加できることを確認してください。", "", MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Replaces the passphrase of protector pid with pw through ChangePassphrase. Code
    ''' &amp;H8031001D is reported, per its message, as needing an unlock method other than the
    ''' password. Other codes go through ShowErrorPW. Nothing is reloaded here; both callers reload
    ''' afterwards.
    ''' </summary>
    Public Sub changePW(ByVal pw As String, ByVal pid As String)
        Try
            Dim manObj As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.m_volID.Replace("\", "\\") & "'", Nothing)
            Dim inParams As ManagementBaseObject = manObj.GetMethodParameters("ChangePassphrase")
            inParams("VolumeKeyProtectorID") = pid
            inParams("NewPassphrase") = pw
            Dim outParams As ManagementBaseObject = manObj.InvokeMethod("ChangePassphrase", inParams, Nothing)
            Select Case CUInt(outParams("ReturnValue"))
                Case 0
                    msgboxex("パスワードを変更しました。", "変更後のパスワードを安全な場所に保存してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。", "", MessageBoxIcon.Information)
                Case &H8031001DUI
                    msgboxex("パスワードを変更できません。", "パスワードを変更するには、パスワード以外のロック解除方法が設定されている必要があります。", "", MessageBoxIcon.Hand)
                Case Else
                    Me.ShowErrorPW(CUInt(outParams("ReturnValue")))
            End Select
        Catch e1 As ManagementException
            msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " + e1.Message, "", MessageBoxIcon.Hand)
        Catch e2 As COMException
            If Not e2.ErrorCode = &H80310059 Then Throw e2
            msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Hand)
        End Try
    End Sub
    ''' <summary>
    ''' Changes the selected protector and needs a selected row, since SelectedItems(0) throws when
    ''' none is selected. The Tag decides the path: TPM and TPMA rows go to addOrChangeTPM with the
    ''' row's ID and return, unknown tags return, and the other kinds prefill an UnlockMesode for
    ''' the dialog.
    ''' </summary>
    Public Sub Button2Click(sender As Object, e As EventArgs)
        Dim a As New UnlockMesode()
        a.flname = Me.listViewEx1.SelectedItems(0).SubItems(3).Text
        Dim s = CStr(Me.listViewEx1.SelectedItems(0).Tag)
        If s = "Recv" Then
            a.Mode = UnLockMode.RecovoryPW
            a.str = Me.listViewEx1.SelectedItems(0).SubItems(2).Text
        ElseIf s = "PW" Then
            a.Mode = UnLockMode.Password
        ElseIf s = "EXK" Then
            a.Mode = UnLockMode.ExmentalKey
        ElseIf s = "TPM" Then
            addOrChangeTPM(Me.listViewEx1.SelectedItems(0).Text)
            Return
        ElseIf s = "TPMA" Then
            addOrChangeTPM(Me.listViewEx1.SelectedItems(0).Text)
            Return
        Else
            Return
        End If

        Dim f As New AddorChangeKeyForm()
        f.Unlock = a
        f.CheckMode = Me.[type]

        If (f.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
            Return
        End If
        ' ShowDialog is modal, so the row whose Tag is read again here is the same one read before
        ' the dialog.
        Select Case CStr(Me.listViewEx1.SelectedItems(0).Tag)
            Case "PW"
                ' For passwords, the row's Text is used directly as the protector ID, so no
                ' GetKeyProtectors lookup is needed as in Button1Click.
                Me.changePW(f.Unlock.str, Me.listViewEx1.SelectedItems(0).Text)
            Case "EXK"
                ' flg True saves the existing external key to f.Unlock.str without regenerating
                ' it. False first replaces the key through changeExKey and then saves the new one
                ' if a path was given.
                If f.Unlock.flg Then
                    Dim saveResult As UInteger = Me.SaveExKey(f.Unlock.str, Me.listViewEx1.SelectedItems(0).Text)
                    Select Case saveResult
                        Case &H19UI
                            Exit Select
                        Case 0UI
                            listViewEx1.SelectedIndices.Clear()
                            msgboxex("外部キーを保存しました。", "この外部キーを安全な場所に保管してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。", "", MessageBoxIcon.Asterisk)
                        Case Else
                            Me.showSaveKeyError(saveResult)
                    End Select
                Else
                    ' newid starts empty and is passed to changeExKey. After a 0 result, its value
                    ' is used as the replacement protector's ID for SaveExKey.
                    Dim newid = ""
                    Dim result As UInteger = Me.changeExKey(Me.listViewEx1.SelectedItems(0).Text, newid)
                    Select Case result
                        Case 0
                            If (f.Unlock.str <> "") Then
                                result = Me.SaveExKey(f.Unlock.str, newid)
                                Select Case result
                                    Case &H19UI
                                        Exit Select
                                    Case 0UI
                                        listViewEx1.SelectedIndices.Clear()
                                        msgboxex("外部キーを変更・保存しました。", "この外部キーを安全な場所に保管してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。", "", MessageBoxIcon.Asterisk)
                                    Case Else
                                        Me.showSaveKeyError(result)
                                End Select
                            Else
                                msgboxex("外部キーを変更しました。", "変更後の外部キーはどこにも保存されていません。使用するには、あとで保存する必要があります。", "", MessageBoxIcon.Asterisk)
                            End If
                            Exit Select
                        Case &H8031001DUI
                            msgboxex("外部キーを変更できません。", "外部キーを変更するには、ほかのロック解除方法が設定されている必要があります。", "", MessageBoxIcon.Hand)
                            Exit Select
                        ' Per its message, this protector is the one auto-unlock uses and cannot
                        ' be changed until auto-unlock is turned off, though the current key can
                        ' still be saved.
                        Case &H8031001FUI
                            msgboxex("ロック解除方法を変更できません。", "このロック解除方法は、自動ロック解除で使用するロック解除方法です。変更するには、自動ロック解除を無効にする必要があります。なお、この外部キーを再生成せずに現在の外部キーを保存することはできます。", "", MessageBoxIcon.Hand)
                            Exit Select
                        ' &H19 from changeExKey is treated the same as from SaveExKey: no further
                        ' message is shown here.
                        Case &H19UI
                            Exit Select
                        Case Else
                            Me.ShowErrorAdd(result)
                            Exit Select
                    End Select
                End If
        End Select
        ' Runs whatever the outcome once the dialog returned OK and nothing was rethrown.
        Me.ReloadKeys()
    End Sub
End Class
