' Edits an existing TPM-based BitLocker key protector on the volume in m_volID, or adds a new one,
' by calling methods of the Win32_EncryptableVolume WMI class in the
' root\CIMV2\Security\MicrosoftVolumeEncryption namespace. When a protector ID is given, its type,
' friendly name, validation profile and any external key are read first. TPMKeyForm is then shown,
' set up for that type, and the user's choices pick either an in-place edit (change the PIN,
' change or save the startup key) or a full replacement. A replacement runs
' checkAndRemoveProtectoers inside a Try/Finally that always ends with tempbackAllowRemove, then
' calls the matching ProtectKeyWith* method. ReloadKeys refreshes the list after most paths, and
' TPMProtector supplies a profile when nothing is being edited.
Imports System.Management
Imports System.IO
Imports System.Runtime.InteropServices
Imports ixnono.mb.sharedclass

Partial Public Class BLKeyForm
    Inherits Form

#Region "暗号化キー添加ルーチン"

    ''' <summary>
    ''' Read only when no protector ID is passed. A non-empty value is the ID of a protector whose
    ''' platform validation profile seeds the new protector's profile.
    ''' </summary>
    Private TPMProtector As String

    ''' <summary>
    ''' An empty protectID means add a new TPM protector. A non-empty one names the existing
    ''' protector to change or replace, and decides which dialog options are locked.
    ''' </summary>
    Public Sub addOrChangeTPM(Optional ByVal protectID As String = "")

        ' When mf.rwdone is False, the method returns at once with no message and no WMI call.
        If mf.rwdone = False Then Exit Sub

        ' Both conditions must hold to continue. For example, rw.nined True with rw.lank_sp 1
        ' still shows the error and stops before any WMI access.
        If rw.nined = False OrElse rw.lank_sp < 2 Then
            msgboxex("ライセンスされていません", "このソフトウェアは、この機能を使用するようにライセンスされていません。", "", MessageBoxIcon.Error)
            Exit Sub
        End If

        ' An empty protectorID skips the whole lookup block below, so pType stays 0 and the dialog
        ' opens with its own defaults.
        Dim protectorID As String = ""
        If protectID <> "" Then protectorID = protectID

        'GetKeyProtectorType
        Dim pType As Integer = 0
        ' PCR7 and external stay Nothing unless a lookup succeeds. The add calls further down set
        ' the matching WMI parameters only when they are non-Nothing, so a failed lookup falls
        ' back to the WMI method's defaults rather than an empty array.
        Dim PCR7 As Byte()
        Dim external As Byte()
        'GetKeyProtectorFriendlyName
        Dim fName As String

        PCR7 = Nothing
        external = Nothing
        fName = ""

        If protectorID <> "" Then
            Try
                ' Backslashes in the volume ID are doubled because a WMI object path puts DeviceID
                ' inside a quoted string literal where a backslash is an escape. For example,
                ' \\?\Volume{x}\ becomes \\\\?\\Volume{x}\\.
                Dim _wmiObject As ManagementObject = _
                    New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", _
                                         "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)

                Dim inParams As ManagementBaseObject = _
                    _wmiObject.GetMethodParameters("GetKeyProtectorType")

                inParams("VolumeKeyProtectorID") = protectorID

                Dim outParams As ManagementBaseObject = _
                    _wmiObject.InvokeMethod("GetKeyProtectorType", inParams, Nothing)

                ' The type is the key to everything that follows. When GetKeyProtectorType fails,
                ' no friendly name, profile or key is read, and only the not-found return below is
                ' handled; any other failure leaves pType 0 and carries on.
                If CType(outParams("ReturnValue"), UInt32) = 0 Then

                    ' Each branch below reads only what a replacement of that kind can reuse: the
                    ' validation profile for every TPM type, and the external key as well for the
                    ' two startup-key types.
                    pType = CInt(outParams("KeyProtectorType"))

                    inParams = _wmiObject.GetMethodParameters("GetKeyProtectorFriendlyName")

                    inParams("VolumeKeyProtectorID") = protectorID

                    outParams = _
                        _wmiObject.InvokeMethod("GetKeyProtectorFriendlyName", inParams, Nothing)
                    'GetKeyProtectorFriendlyNameによるフレンドリ名の取得
                    Select Case CType(outParams("ReturnValue"), UInt32)
                        Case 0 'Success
                            ' fName pre-fills the dialog. It stays empty if the call fails, and in
                            ' that case no FriendlyName is passed to the add methods unless the
                            ' user types one.
                            fName = CStr(outParams("FriendlyName"))
                        Case &H80310000UI
                        Case Else
                    End Select
                    'GetKeyProtectorFriendlyName終了

                    Select Case pType
                        Case Win32.PROTECTOR_TYPE.PROTECT_TPM
                            inParams = _wmiObject.GetMethodParameters("GetKeyProtectorPlatformValidationProfile")

                            inParams("VolumeKeyProtectorID") = protectorID

                            outParams = _wmiObject.InvokeMethod("GetKeyProtectorPlatformValidationProfile", inParams, Nothing)

                            If CType(outParams("ReturnValue"), UInt32) = 0 Then
                                PCR7 = CType(outParams("PlatformValidationProfile"), Byte())
                            End If
                        Case Win32.PROTECTOR_TYPE.PROTECT_TPM_PIN
                            inParams = _wmiObject.GetMethodParameters("GetKeyProtectorPlatformValidationProfile")

                            inParams("VolumeKeyProtectorID") = protectorID

                            outParams = _wmiObject.InvokeMethod("GetKeyProtectorPlatformValidationProfile", inParams, Nothing)

                            If CType(outParams("ReturnValue"), UInt32) = 0 Then
                                PCR7 = CType(outParams("PlatformValidationProfile"), Byte())
                            End If
                        ' For startup-key protectors the external key is read first and the
                        ' profile second. Each read sets its variable only on a zero return, so
                        ' one can succeed while the other fails.
                        Case Win32.PROTECTOR_TYPE.PROTECT_EXTERNAL
                            inParams = _wmiObject.GetMethodParameters("GetKeyProtectorExternalKey")

                            inParams("VolumeKeyProtectorID") = protectorID

                            outParams = _wmiObject.InvokeMethod("GetKeyProtectorExternalKey", inParams, Nothing)

                            Select Case CType(outParams("ReturnValue"), UInt32)
                                Case 0 'Success
                                    ' Keeping the old key bytes lets a replacement protector reuse
                                    ' the same startup key, passed through the ExternalKey
                                    ' parameter later on.
                                    external = CType(outParams("ExternalKey"), Byte())
                                Case &H80310000UI
                                Case Else
                            End Select

                            inParams = _wmiObject.GetMethodParameters("GetKeyProtectorPlatformValidationProfile")

                            inParams("VolumeKeyProtectorID") = protectorID

                            outParams = _wmiObject.InvokeMethod("GetKeyProtectorPlatformValidationProfile", inParams, Nothing)

                            If CType(outParams("ReturnValue"), UInt32) = 0 Then
                                PCR7 = CType(outParams("PlatformValidationProfile"), Byte())
                            End If
                        Case Win32.PROTECTOR_TYPE.PROTECT_TPM_EXTERNAL
                            inParams = _wmiObject.GetMethodParameters("GetKeyProtectorExternalKey")

                            inParams("VolumeKeyProtectorID") = protectorID

                            outParams = _wmiObject.InvokeMethod("GetKeyProtectorExternalKey", inParams, Nothing)

                            Select Case CType(outParams("ReturnValue"), UInt32)
                                Case 0 'Success
                                    external = CType(outParams("ExternalKey"), Byte())
                                Case &H80310000UI
                                Case Else
                            End Select

                            inParams = _wmiObject.GetMethodParameters("GetKeyProtectorPlatformValidationProfile")

                            inParams("VolumeKeyProtectorID") = protectorID

                            outParams = _wmiObject.InvokeMethod("GetKeyProtectorPlatformValidationProfile", inParams, Nothing)

                            If CType(outParams("ReturnValue"), UInt32) = 0 Then
                                PCR7 = CType(outParams("PlatformValidationProfile"), Byte())
                            End If
                        Case Else
                            ' Any type outside the four TPM kinds is reset to 0. The dialog then
                            ' gets no locked settings, no in-place edit branch matches, and the
                            ' form's UsePin and UseKey alone pick which protector is added.
                            pType = 0
                    End Select

                Else
                    ' Going by the message shown, this return means the protector is gone. The
                    ' list is reloaded so the stale entry disappears, and nothing else is done.
                    If CType(outParams("ReturnValue"), UInt32) = &H80070490UI Then
                        msgboxex("指定されたロック解除方法は見つかりません。", "ほかのプログラムでこのロック解除方法が変更・削除されたため、処理を実行できませんでした。", "", MessageBoxIcon.Error)
                        'キーの再読み込み
                        '更新
                        ReloadKeys()
                        Exit Sub
                    End If
                End If
            Catch e As ManagementException
                ' WMI errors end the method after a reload. Errors of other kinds are not caught
                ' here and propagate to the caller.
                msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & e.Message, "", MessageBoxIcon.Error)
                ReloadKeys()
                Exit Sub
            Catch ex As FileNotFoundException
                ' A FileNotFoundException is treated as the drive no longer being there, so the
                ' whole form closes instead of reloading keys.
                msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End Try
        End If
        'TPM追加なら
        If protectorID = "" And TPMProtector <> "" Then
            ' Adding a new protector while another TPM protector exists copies that protector's
            ' profile into PCR7. The new protector is then added with the same platform validation
            ' profile instead of the WMI default.
            Try
                Dim _wmiObject As ManagementObject = _
                    New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", _
                                         "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)

                Dim inParams As ManagementBaseObject = _
                    _wmiObject.GetMethodParameters("GetKeyProtectorPlatformValidationProfile")

                inParams("VolumeKeyProtectorID") = TPMProtector

                Dim outParams As ManagementBaseObject = _
                    _wmiObject.InvokeMethod("GetKeyProtectorPlatformValidationProfile", inParams, Nothing)

                ' On a nonzero return PCR7 keeps its earlier value, Nothing on this path, and the
                ' add proceeds without a profile.
                If CType(outParams("ReturnValue"), UInt32) = 0 Then
                    PCR7 = CType(outParams("PlatformValidationProfile"), Byte())
                End If
            Catch e As ManagementException
                msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & e.Message, "", MessageBoxIcon.Error)
                ReloadKeys()
                Exit Sub
            Catch ex As FileNotFoundException
                msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End Try
        End If
        Dim frm As TPMKeyForm = New TPMKeyForm
        frm.CheckMode = type
        ' Every known type locks the friendly name and the protector type, and presets UseKey and
        ' UsePin to match the existing protector. With pType 0 none of these are set.
        Select Case pType
            Case Win32.PROTECTOR_TYPE.PROTECT_TPM '「パスワード追加」
                frm.UseKey = False
                frm.UsePin = False
                frm.FriendNameReadOnly = True
                frm.NoChangeType = True
            Case Win32.PROTECTOR_TYPE.PROTECT_TPM_PIN '「パスワード変更・追加」
                frm.UseKey = False
                frm.UsePin = True
                frm.FriendNameReadOnly = True
                frm.NoChangeType = True
            Case Win32.PROTECTOR_TYPE.PROTECT_EXTERNAL '「起動キー追加・変更」
                frm.UseKey = True
                frm.UsePin = False
                frm.FriendNameReadOnly = True
                frm.NoChangeType = True
            Case Win32.PROTECTOR_TYPE.PROTECT_TPM_EXTERNAL '「パスワード・起動キー追加・変更」
                frm.UseKey = True
                frm.UsePin = True
                frm.FriendNameReadOnly = True
                frm.NoChangeType = True
        End Select

        frm.FriendName = fName
        ' Any result other than OK abandons the operation before anything on the volume is
        ' changed.
        If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        ' This Select handles edits that keep the existing protector. Branches that do not Exit
        ' Sub fall through to the replacement logic further down.
        Select Case pType
            ' The only outcome short of a replacement is "nothing chosen". Any other combination
            ' falls through and replaces the protector.
            Case Win32.PROTECTOR_TYPE.PROTECT_TPM '「パスワード追加」
                '「TPM追加」発生時
                If Not frm.UsePin And Not frm.UseKey Then
                    msgboxex("なにも変更されませんでした。", "変更がないため、処理は実行されていません。", "", MessageBoxIcon.Information)
                    Exit Sub
                End If
            ' With the PIN kept and no key added, only the PIN is changed in place. This path
            ' returns without ReloadKeys because the protector's ID and type are unchanged.
            Case Win32.PROTECTOR_TYPE.PROTECT_TPM_PIN '「パスワード変更・追加」
                '「PIN(TPM) and PIN(Recovery)」発生時（PINの変更）
                If frm.UsePin And Not frm.UseKey Then
                    Dim ra As UInt32 = ChangePin(protectorID, frm.InputedPIN)
                    If ra = 0 Then
                        msgboxex("PINを変更しました。", "PINは忘れないように管理してください。", "", MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        showChangePinError(ra)
                        Exit Sub
                    End If
                End If
            ' With NoCreateKey set, the existing startup key is only written out to KeySavePath
            ' under the current protector ID. No new key is generated and the volume is not
            ' changed.
            Case Win32.PROTECTOR_TYPE.PROTECT_EXTERNAL '「起動キー追加・変更」
                '「File(無し)」発生時
                If Not frm.UsePin And frm.UseKey And frm.NoCreateKey = True Then
                    Dim ra As UInt32 = SaveExKey(frm.KeySavePath, protectorID)
                    ' A return of &H19 gets no message, the same as the cancel case that the
                    ' comments further down mark.
                    If ra = &H19 Then
                        Exit Sub
                    ElseIf ra = 0 Then
                        msgboxex("起動キーを保存しました。", _
                                 "この起動キーを安全な場所に保管してください。", "", MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        showSaveKeyError(ra)
                        Exit Sub
                    End If
                ElseIf Not frm.UsePin And frm.UseKey Then '「File(External Key)」発生時（起動キーの変更）
                    Dim newid As String = ""
                    ' The startup key is regenerated first. newid, as changeExKey leaves it, is
                    ' the ID passed to SaveExKey, since the old key no longer unlocks the volume.
                    Dim ra As UInt32 = changeExKey(protectorID, newid)
                    If ra = 0 Then
                        'この時点でロック解除方法は保存されていない。（だが、キーが変わっているため、古いキーでは解除できなくなっている）
                        If frm.KeySavePath <> "" Then
                            'USBやFDにコピー。
                            ra = SaveExKey(frm.KeySavePath, newid)
                            If ra = &H19 Then
                                '操作がキャンセルされたなら
                            ElseIf ra = 0 Then
                                ' The list selection is cleared after a successful save, and
                                ' ReloadKeys below rebuilds the list.
                                listViewEx1.SelectedIndices.Clear()
                                msgboxex("起動キーを変更・保存しました。", _
                                         "この起動キーを安全な場所に保管してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。", "", MessageBoxIcon.Information)
                            Else
                                showSaveKeyError(ra)
                            End If
                        Else
                            'USBにコピーの要求が無いなら
                            'この操作だけでは、キーの保存を行っていないことに注意させる。
                            msgboxex("起動キーを変更しました。", "変更後の起動キーはどこにも保存されていません。使用するには、あとで保存する必要があります。", "", MessageBoxIcon.Information)
                        End If
                    ElseIf ra = &H8031001DUI Then
                        ' Going by the message, this return means the key cannot be changed unless
                        ' some other unlock method exists.
                        msgboxex("起動キーを変更できません。", "起動キーを変更するには、ほかのロック解除方法が設定されている必要があります。", "", MessageBoxIcon.Error)
                    ElseIf ra = &H19 Then
                        '何もしない
                    Else
                        ShowErrorAdd(ra, False)
                    End If
                    '必要なら、画面を更新
                    ReloadKeys()
                    Exit Sub
                End If
            ' Two in-place variants exist here. In the first the key is only saved, in the second
            ' the key is regenerated, and both can also change the PIN.
            Case Win32.PROTECTOR_TYPE.PROTECT_TPM_EXTERNAL '「パスワード・起動キー追加・変更」
                '「TPM and PIN(Recovery)」発生時
                If frm.UsePin And frm.UseKey And frm.NoCreateKey = True Then
                    Dim keySaved As Boolean = False
                    Dim pinc As Boolean = False
                    ' An empty InputedPIN means the PIN is left as it is. A ChangePin failure
                    ' shows its error but does not stop the key save that follows.
                    If frm.InputedPIN <> "" Then
                        Dim ra As UInt32 = ChangePin(protectorID, frm.InputedPIN)
                        If ra = 0 Then
                            pinc = True
                        Else
                            showChangePinError(ra)
                        End If
                    End If
                    ' An empty KeySavePath means the key file is not written, and keySaved stays
                    ' False.
                    If frm.KeySavePath <> "" Then
                        Dim ra As UInt32 = SaveExKey(frm.KeySavePath, protectorID)
                        If ra = &H19 Then
                        ElseIf ra = 0 Then
                            keySaved = True
                        Else
                            showSaveKeyError(ra)
                        End If
                    End If
                    ' The message reflects only what succeeded. For example, a PIN change that
                    ' returns 0 with an empty KeySavePath gives pinc True and keySaved False, so
                    ' only the PIN message appears. If neither succeeds, no success message is
                    ' shown and only the earlier error boxes remain.
                    If keySaved = True And pinc = True Then
                        msgboxex("起動キーを保存し、PINを変更しました。", _
                                 "PINとこの起動キーを安全な場所に保管してください。", "", MessageBoxIcon.Information)
                    ElseIf keySaved = True Then
                        msgboxex("起動キーを保存しました。", _
                                 "この起動キーを安全な場所に保管してください。", "", MessageBoxIcon.Information)
                    ElseIf pinc = True Then
                        msgboxex("PINを変更しました。", "PINは忘れないように管理してください。", "", MessageBoxIcon.Information)
                    End If
                    ' Like the PIN-only change, this path ends without ReloadKeys because the
                    ' protector ID does not change.
                    Exit Sub
                ElseIf frm.UsePin And frm.UseKey Then 'TPM and PIN(Recovery) and File(External Key)発生時（PINの変更・起動キーの追加・変更）
                    Dim keySaved As Boolean = False
                    Dim pinc As Boolean = False
                    Dim keyc As Boolean = False
                    ' newid starts as the current ID, but it is read only after changeExKey
                    ' returns 0.
                    Dim newid As String = protectorID
                    Dim ra As UInt32

                    If frm.InputedPIN <> "" Then
                        ra = ChangePin(protectorID, frm.InputedPIN)
                        If ra = 0 Then
                            pinc = True
                        Else
                            showChangePinError(ra)
                        End If
                    End If

                    ' The key change runs whatever the PIN outcome was. A failed ChangePin still
                    ' leads to a key change, and the messages below describe each combination
                    ' separately.
                    ra = changeExKey(protectorID, newid)
                    If ra = 0 Then
                        keyc = True
                        If frm.KeySavePath <> "" Then
                            ra = SaveExKey(frm.KeySavePath, newid)
                            If ra = &H19 Then
                            Else
                                If ra = 0 Then
                                    listViewEx1.SelectedIndices.Clear()
                                    keySaved = True
                                Else
                                    showSaveKeyError(ra)
                                End If
                            End If
                        End If
                    ElseIf ra = &H8031001DUI Then
                        msgboxex("起動キーを変更できません。", "起動キーを変更するには、ほかのロック解除方法が設定されている必要があります。", "", MessageBoxIcon.Error)
                    ElseIf ra = &H19 Then
                        '何もしない
                    Else
                        ShowErrorAdd(ra, False)
                    End If
                    ' keyc separates the message sets. With a new key but no saved file, the user
                    ' is told the key exists nowhere yet. Without a key change, only a PIN success
                    ' is reported.
                    If keyc Then
                        If keySaved = True And pinc = True Then
                            msgboxex("起動キーを変更・保存し、PINを変更しました。", _
                                     "PINとこの起動キーを安全な場所に保管してください。", "", MessageBoxIcon.Information)
                        ElseIf keySaved = True Then
                            msgboxex("起動キーを変更・保存しました。", _
                                     "この起動キーを安全な場所に保管してください。", "", MessageBoxIcon.Information)
                        ElseIf pinc = True Then
                            msgboxex("起動キーとPINを変更しました。", _
                                     "PINは忘れないように管理してください。変更後の起動キーはどこにも保存されていません。使用するには、あとで保存する必要があります。", "", MessageBoxIcon.Information)
                        Else
                            msgboxex("起動キーを変更しました。", _
                                     "変更後の起動キーはどこにも保存されていません。使用するには、あとで保存する必要があります。", "", MessageBoxIcon.Information)
                        End If
                    Else
                        If pinc = True Then
                            msgboxex("PINを変更しました。", "PINは忘れないように管理してください。なお、起動キーは変更・保存されていません。", "", MessageBoxIcon.Information)
                        End If
                    End If
                    '必要なら、画面を更新
                    ReloadKeys()
                    Exit Sub
                End If
        End Select

        ' Replacement path. UsePin and UseKey together choose one of four WMI methods: both gives
        ' TPMAndPINAndStartupKey, PIN only gives TPMAndPIN, key only gives TPMAndStartupKey, and
        ' neither gives plain TPM. For example, editing a PROTECT_TPM protector and ticking only
        ' the PIN lands in the TPMAndPIN branch.
        If frm.UsePin Then
            If frm.UseKey Then
                Dim tempallowr As Boolean = False
                ' The second argument to checkAndRemoveProtectoers is True only when the protector
                ' being edited already has the target type, meaning a same-type replacement. Only
                ' this branch also calls tempAllowRemove beforehand.
                If pType = Win32.PROTECTOR_TYPE.PROTECT_TPM_EXTERNAL Then
                    tempallowr = True
                    tempAllowRemove()
                End If
                ' The Finally makes tempbackAllowRemove run even when checkAndRemoveProtectoers
                ' returns False or throws. A False result stops the method before any protector is
                ' added.
                Try
                    If checkAndRemoveProtectoers( _
                        Win32.PROTECTOR_TYPE.PROTECT_TPM_EXTERNAL, tempallowr) = False Then Exit Sub
                Finally
                    tempbackAllowRemove()
                End Try

                ' A fresh ManagementObject is built for the add, separate from the one used in the
                ' lookup.
                Try
                    'タスク開始

                    Dim _wmiObject As ManagementObject = _
                        New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", _
                                             "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)

                    Dim methodProtectkeywithtpmandpinandstartupkeyParam As ManagementBaseObject = _
                        _wmiObject.GetMethodParameters("ProtectKeyWithTPMAndPINAndStartupKey")

                    ' FriendlyName, PlatformValidationProfile and ExternalKey are set only when
                    ' there is a value, so unset ones take the WMI method's defaults. external
                    ' carries the old startup key when a startup-key protector is being replaced.
                    If frm.FriendName <> "" Then
                        methodProtectkeywithtpmandpinandstartupkeyParam("FriendlyName") = frm.FriendName
                    End If
                    If PCR7 IsNot Nothing Then
                        methodProtectkeywithtpmandpinandstartupkeyParam("PlatformValidationProfile") = PCR7
                    End If

                    If external IsNot Nothing Then
                        methodProtectkeywithtpmandpinandstartupkeyParam("ExternalKey") = external
                    End If

                    ' The PIN is always set on this path, even when empty, and its validity is
                    ' left to the WMI method's return value.
                    methodProtectkeywithtpmandpinandstartupkeyParam("PIN") = frm.InputedPIN

                    Dim outParams As ManagementBaseObject = _
                        _wmiObject.InvokeMethod("ProtectKeyWithTPMAndPINAndStartupKey", methodProtectkeywithtpmandpinandstartupkeyParam, Nothing)

                    Select Case CType(outParams("ReturnValue"), UInt32)
                        Case 0 'Success
                            If frm.KeySavePath <> "" Then
                                ' The new protector's ID comes from the call's own output, so the
                                ' saved key file matches the protector just created rather than
                                ' the one that was removed.
                                Dim ra As UInt32 = SaveExKey(frm.KeySavePath, CStr(outParams("VolumeKeyProtectorID")))
                                If ra = &H19 Then
                                ElseIf ra = 0 Then
                                    msgboxex("TPM+PIN+Keyを追加し、起動キーを保存しました。", "起動時にPINと起動キーが必要です。PINは忘れないようにしてください。起動キーを安全な場所に保管してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。", "", MessageBoxIcon.Information)
                                Else
                                    showSaveKeyError(ra)
                                End If
                            Else
                                msgboxex("TPM+PIN+Keyを追加しました。", "起動時にPINと起動キーが必要です。PINは忘れないようにしてください。追加された起動キーはどこにも保存されていません。そのため、そのままではロック解除に使用することはできません。後で起動キーを保存する必要があります。", "", MessageBoxIcon.Information)
                            End If
                        Case Else
                            ' A nonzero return goes to ShowErrorAdd with True, where the in-place
                            ' key changes above pass False.
                            ShowErrorAdd(CType(outParams("ReturnValue"), UInt32), True)
                    End Select
                Catch e As ManagementException
                    msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & e.Message, "", MessageBoxIcon.Error)
                Catch err As COMException
                    ' Going by the message, this COM error means another process is already
                    ' running a BitLocker operation. Any other COMException is rethrown to the
                    ' caller.
                    If err.ErrorCode = &H80310059 Then
                        msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", _
                                 "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Error)
                    Else
                        Throw err
                    End If
                End Try
            Else
                ' PIN-only replacement. The flag is True only when a TPM+PIN protector is being
                ' replaced by another TPM+PIN protector.
                Dim temppro As Boolean = False
                If pType = Win32.PROTECTOR_TYPE.PROTECT_TPM_PIN Then
                    temppro = True
                End If
                Try
                    If checkAndRemoveProtectoers( _
                        Win32.PROTECTOR_TYPE.PROTECT_TPM_PIN, temppro) = False Then Exit Sub
                Finally
                    tempbackAllowRemove()
                End Try

                ' No startup key is involved here, so external is not passed even if it was read.
                Try
                    'タスク開始

                    Dim _wmiObject As ManagementObject = _
                        New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", _
                                             "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)

                    Dim methodProtectkeywithtpmandpinParam As ManagementBaseObject = _
                        _wmiObject.GetMethodParameters("ProtectKeyWithTPMAndPIN")

                    If frm.FriendName <> "" Then
                        methodProtectkeywithtpmandpinParam("FriendlyName") = frm.FriendName
                    End If

                    If PCR7 IsNot Nothing Then
                        methodProtectkeywithtpmandpinParam("PlatformValidationProfile") = PCR7
                    End If

                    methodProtectkeywithtpmandpinParam("PIN") = frm.InputedPIN

                    Dim outParams As ManagementBaseObject = _
                        _wmiObject.InvokeMethod("ProtectKeyWithTPMAndPIN", methodProtectkeywithtpmandpinParam, Nothing)

                    Select Case CType(outParams("ReturnValue"), UInt32)
                        Case 0 'Success
                            msgboxex("TPM+PINを追加しました。", "起動時にPINが必要です。PINは忘れないようにしてください。", "", MessageBoxIcon.Information)
                        Case Else
                            ShowErrorAdd(CType(outParams("ReturnValue"), UInt32), True)
                    End Select
                Catch e As ManagementException
                    msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & e.Message, "", MessageBoxIcon.Error)
                Catch err As COMException
                    If err.ErrorCode = &H80310059 Then
                        msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", _
                                 "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Error)
                    Else
                        Throw err
                    End If
                End Try

            End If
        Else
            ' Startup-key-only replacement. It follows the same steps as the PIN+key branch but
            ' passes no PIN, and saves the key file under the ID returned by the add.
            If frm.UseKey Then
                Dim temppro As Boolean = False
                If pType = Win32.PROTECTOR_TYPE.PROTECT_EXTERNAL Then
                    temppro = True
                End If

                Try
                    If checkAndRemoveProtectoers( _
                        Win32.PROTECTOR_TYPE.PROTECT_EXTERNAL, temppro) = False Then Exit Sub
                Finally
                    tempbackAllowRemove()
                End Try

                Try
                    'タスク開始

                    Dim _wmiObject As ManagementObject = _
                        New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", _
                                             "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)

                    Dim methodProtectkeywithtpmandstartupkeyParam As ManagementBaseObject = _
                        _wmiObject.GetMethodParameters("ProtectKeyWithTPMAndStartupKey")

                    If frm.FriendName <> "" Then
                        methodProtectkeywithtpmandstartupkeyParam("FriendlyName") = frm.FriendName
                    End If

                    If PCR7 IsNot Nothing Then
                        methodProtectkeywithtpmandstartupkeyParam("PlatformValidationProfile") = PCR7
                    End If

                    If external IsNot Nothing Then
                        methodProtectkeywithtpmandstartupkeyParam("ExternalKey") = external
                    End If

                    Dim outParams As ManagementBaseObject = _
                        _wmiObject.InvokeMethod("ProtectKeyWithTPMAndStartupKey", methodProtectkeywithtpmandstartupkeyParam, Nothing)

                    Select Case CType(outParams("ReturnValue"), UInt32)
                        Case 0 'Success
                            If frm.KeySavePath <> "" Then
                                ' With an empty KeySavePath the protector is still added, and the
                                ' message warns that its key exists nowhere until it is saved.
                                Dim ra As UInt32 = SaveExKey(frm.KeySavePath, CStr(outParams("VolumeKeyProtectorID")))
                                If ra = &H19 Then
                                ElseIf ra = 0 Then
                                    msgboxex("TPM+Keyを追加し、起動キーを保存しました。", "起動時に起動キーが必要です。この起動キーを安全な場所に保管してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。", "", MessageBoxIcon.Information)
                                Else
                                    showSaveKeyError(ra)
                                End If
                            Else
                                msgboxex("TPM+Keyを追加しました。", "起動時に起動キーが必要です。追加された起動キーはどこにも保存されていません。そのため、そのままではロック解除に使用することはできません。後で起動キーを保存する必要があります。", "", MessageBoxIcon.Information)
                            End If
                        Case Else
                            ShowErrorAdd(CType(outParams("ReturnValue"), UInt32), True)
                    End Select
                Catch e As ManagementException
                    msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & e.Message, "", MessageBoxIcon.Error)
                Catch err As COMException
                    If err.ErrorCode = &H80310059 Then
                        msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", _
                                 "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Error)
                    Else
                        Throw err
                    End If
                End Try

            Else
                ' Plain TPM replacement. The flag is True only when an existing plain TPM
                ' protector is the one being edited.
                Dim temppro As Boolean = False
                If pType = Win32.PROTECTOR_TYPE.PROTECT_TPM Then
                    temppro = True
                End If

                Try
                    If checkAndRemoveProtectoers( _
                        Win32.PROTECTOR_TYPE.PROTECT_TPM, temppro) = False Then Exit Sub
                Finally
                    tempbackAllowRemove()
                End Try

                Try
                    'タスク開始

                    Dim _wmiObject As ManagementObject = _
                        New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", _
                                             "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)

                    ' Only the friendly name and profile can be passed. PCR7 keeps the previous
                    ' protector's profile, or the one from TPMProtector when adding.
                    Dim methodProtectkeywithtpmParam As ManagementBaseObject = _
                        _wmiObject.GetMethodParameters("ProtectKeyWithTPM")

                    If frm.FriendName <> "" Then
                        methodProtectkeywithtpmParam("FriendlyName") = frm.FriendName
                    End If

                    If PCR7 IsNot Nothing Then
                        methodProtectkeywithtpmParam("PlatformValidationProfile") = PCR7
                    End If


                    Dim outParams As ManagementBaseObject = _
                        _wmiObject.InvokeMethod("ProtectKeyWithTPM", methodProtectkeywithtpmParam, Nothing)

                    ' On success or failure alike, control reaches the final ReloadKeys so the
                    ' list shows whatever protectors now exist.
                    Select Case CType(outParams("ReturnValue"), UInt32)
                        Case 0 'Success
                            msgboxex("TPMを追加しました。", "通常起動時は何もせずにロックが解除されます。", "", MessageBoxIcon.Information)
                        Case Else
                            ShowErrorAdd(CType(outParams("ReturnValue"), UInt32), True)
                    End Select
                Catch e As ManagementException
                    msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & e.Message, "", MessageBoxIcon.Error)
                Catch err As COMException
                    If err.ErrorCode = &H80310059 Then
                        msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", _
                                 "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Error)
                    Else
                        Throw err
                    End If
                End Try
            End If
        End If
        'キーの再読み込み
        '更新
        ReloadKeys()
    End Sub

#End Region

End Class
