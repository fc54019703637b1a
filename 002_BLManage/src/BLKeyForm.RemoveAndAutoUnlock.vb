' Removes BitLocker key protectors and turns auto-unlock on or off for one volume, and keeps the
' key form's buttons and context menu in step with the list selection. Each action handler asks
' for confirmation, binds a fresh Win32_EncryptableVolume WMI object from m_volID, and invokes
' DeleteKeyProtector, EnableAutoUnlock or DisableAutoUnlock. It then turns the returned code into
' a message box and calls ReloadKeys. The selection handler decides which buttons are enabled from
' the selected item's Tag and Group, the conversion status read through m_qoj, and the condition
' on mf and rw; SyncMenu then copies those states onto the menu items. m_qoj, mf and rw must
' therefore be set before the list selection first changes.
Imports System.Management
Imports System.Runtime.InteropServices
Imports ixnono.mb

Partial Public Class BLKeyForm
    Inherits System.Windows.Forms.Form

    Private addTPMToolStripMenuItem As ToolStripMenuItem
    Private backupADToolStripMenuItem As ToolStripMenuItem
    Private bakUpKeyPackToolStripMenuItem As ToolStripMenuItem
    Private addCertToolStripMenuItem As ToolStripMenuItem
    Private disableAutoUnLockToolStripMenuItem As ToolStripMenuItem
    Private toolStripSeparator1 As ToolStripSeparator
    Private autoUnLockToolStripMenuItem As ToolStripMenuItem
    Private deleteToolStripMenuItem As ToolStripMenuItem
    Private changeToolStripMenuItem As ToolStripMenuItem
    Private addToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' SyncMenu pairs button1 with add, button2 with change, button3 with delete, button5 with
    ''' enabling auto-unlock and button6 with disabling it, copying each button's Enabled state to
    ''' its menu item.
    ''' </summary>
    Private button6 As Button
    Private button5 As Button
    Private button3 As Button
    Private button2 As Button
    Private button1 As Button
    ''' <summary>
    ''' Volume object behind the Qoj property. On Windows versions above 6.1, Button3Click and
    ''' ListViewEx1SelectedIndexChanged read its ConversionStatus and ProtectionStatus, so it must
    ''' be assigned before either runs there.
    ''' </summary>
    Dim m_qoj As ManagementObject
    ''' <summary>
    ''' When True and button6 is disabled, a selection change recomputes button5 from the selected
    ''' item's group; otherwise button5 keeps whatever state it already had.
    ''' </summary>
    Dim exkflg As Boolean

''' <summary>
''' mf.rwdone is read in every SyncMenu call, so mf must be set before the form is shown.
''' </summary>
Friend rw As ixnono.sy.regwid
Friend mf As MainForm
''' <summary>
''' ANDed with button1's state to enable the add-certificate menu item, which SyncMenu shows only
''' when mf.rwdone, rw.nined and rw.lank_sp &gt;= 2 all hold.
''' </summary>
Dim crt As Boolean

    ''' <summary>
    ''' Win32_EncryptableVolume オブジェクトの取得・設定を行います。
    ''' </summary>
    Public Property Qoj() As ManagementObject
        Get
            Return m_qoj
        End Get
        Set(ByVal value As ManagementObject)
            ' Only the reference is stored; no button or menu state is refreshed, so a new status
            ' takes effect at the next selection change.
            m_qoj = value
        End Set
    End Property

    ''' <summary>
    ''' Deletes the selected protector after confirmation. When the list holds one item or none,
    ''' extra guards apply: on versions above 6.1 the removal may be refused, depending on the
    ''' volume's status, and otherwise a second confirmation warns that protection will be lost.
    ''' </summary>
    Sub Button3Click(sender As Object, e As EventArgs)
        '削除ボタン
        If sharedclass.msgboxex("ロック解除方式を削除しますか?", "削除すると、以後、この方式でロックを解除することができなくなります。", "", MessageBoxIcon.Warning, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Return

        'すべてのロック解除方式を削除するか
        If ListViewEx1.Items.Count <= 1 Then
            'Vistaでは切替操作行っていないときDisableられてる
            'Win8以降でDisableなのは復号途中の時だけ
            If Environment.OSVersion.Version.Major < 6 Or (Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor <= 1) Then
            Else
                ' Example: Windows 7 reports version 6.1 and skips these checks, while version 6.2
                ' or major version 10 reaches them. Statuses 3 and 5 are the two for which the
                ' message says removal waits for decryption to finish.
                If CUInt(m_qoj("ConversionStatus")) = 3 Or CUInt(m_qoj("ConversionStatus")) = 5 Then
                    sharedclass.msgboxex("復号化処理が完了次第削除されます。", "このロック解除方法は、復号化処理が完了するまで削除できません。復号化処理が正常に完了すると、自動で削除されます。手動で削除する必要はありません。", "", MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    ' Removal proceeds only if at least one of the two values is zero:
                    ' ConversionStatus 1 with ProtectionStatus 0 passes, while 1 with 1 is
                    ' refused.
                    If Not CUInt(m_qoj("ConversionStatus")) = 0 And Not CUInt(m_qoj("ProtectionStatus")) = 0 Then
                        '暗号化中、復号の要素ある場合おかしい
                        sharedclass.msgboxex("ロック解除方法を削除できません。", "このロック解除方法は、ボリュームのをロックを解除する唯一の方法です。削除するには、ボリュームの復号化を行う必要があります。", "", MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            End If

            '暗号操作行われていない場合
            If sharedclass.msgboxex("すべてのロック解除方式を削除しますか?", "すべてのロック解除方法を削除することにより、Bitlockerによる保護は無効となります。", "", MessageBoxIcon.Warning, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Return
        End If
        Try
            ' Uses the first selected item's Text as the protector ID; a nonzero return code goes
            ' to showRemoveErrMessage instead of throwing.
            Dim rret As UInt32 = RemoveProtecter(ListViewEx1.SelectedItems(0).Text)
            If rret <> 0 Then
                showRemoveErrMessage(rret)
            End If
        Catch wmie As ManagementException
            sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & wmie.Message, "", MessageBoxIcon.Error)
        Catch comexp As COMException
            ' &H80310059 without a suffix is a signed Integer literal, which matches the Integer
            ' ErrorCode. Any other COM error is rethrown, and ReloadKeys is then not reached.
            If comexp.ErrorCode = &H80310059 Then
                sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Error)
            Else
                Throw comexp
            End If
        End Try
        ' Runs after success and after handled errors alike, so the list is reloaded in both
        ' cases.
        ReloadKeys()
    End Sub

    ''' <summary>
    ''' ロック解除方式を削除します。
    ''' </summary>
    ''' <param name="ProtectorID">削除する方式のID</param>
    ''' <returns>エラーがある場合は0以外の値を返します。</returns>
    Public Function RemoveProtecter(ProtectorID As String) As UInt32
        ' m_volID is placed between single quotes in the WMI object path, each backslash doubled
        ' as the path syntax requires; a quote inside it would break the path. A fresh object is
        ' bound on each call; m_qoj is not used for the method call.
        Dim oc As ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)
        'Win32_EncryptableVolume.DeleteKeyProtector メソッド
        'http://msdn.microsoft.com/en-us/library/windows/desktop/dd732641(v=vs.85).aspx
        Dim inParams As ManagementBaseObject = oc.GetMethodParameters("DeleteKeyProtector")
        inParams("VolumeKeyProtectorID") = ProtectorID
        ' WMI failures surface here as ManagementException or COMException and propagate to the
        ' caller, which catches both.
        Dim outret As ManagementBaseObject = oc.InvokeMethod("DeleteKeyProtector", inParams, Nothing)
        ' ReturnValue is converted with CUInt, so codes with the high bit set, such as &H80310000,
        ' compare equal to the UI-suffixed constants in showRemoveErrMessage.
        RemoveProtecter = CUInt(outret("ReturnValue"))
    End Function

    ''' <summary>
    ''' ロック解除方式削除関数でのエラー表示用関数
    ''' </summary>
    ''' <param name="errno"></param>
    Public Sub showRemoveErrMessage(errno As UInt32)
        ' Zero and ERROR_NOT_FOUND both show nothing. Each listed BitLocker code gets its own
        ' message, and any other value falls through to the generic message at the end.
        If errno = 0 Then
        ElseIf errno = &H80310000UI Then
            '0x80310000	ロックされているボリュームの保護機能は削除できません。
            sharedclass.msgboxex("ロック中のため処理できませんでした。", "ボリュームがロックされているため、削除することができませんでした。", "", MessageBoxIcon.Error)
        ElseIf errno = &H8031001DUI Then
            '0x8031001D	このロック解除方法は、ボリュームのロックを解除する唯一の方法です。
            sharedclass.msgboxex("ロック解除方法を削除できません。", "このロック解除方法は、ボリュームのロックを解除する唯一の方法です。削除するには、ボリュームの復号化を行う必要があります。", "", MessageBoxIcon.Error)
        ElseIf errno = &H8031001FUI Then
            '0x8031001F	このロック解除方法は、自動ロック解除で使用されています。
            sharedclass.msgboxex("ロック解除方法を削除できません。", "このロック解除方法は、自動ロック解除で使用するロック解除方法です。削除するには、自動ロック解除を無効にする必要があります。", "", MessageBoxIcon.Error)
        ElseIf errno = &H80070015UI Then
            'ERROR_NOT_READY	21 (0x15)	デバイスの準備ができていません。
            sharedclass.msgboxex("デバイスの準備ができていません。", "処理中にデバイスが取り外されたか、あるいは、BitLockerの状態が異常です。", "", MessageBoxIcon.Error)
        ElseIf errno = &H8031005AUI Then
            '0x8031005A	この操作は、このOSの種類ではサポートされていません。
            sharedclass.msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf &
                                 "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8の場合は、Pro以上が必要です。", "", MessageBoxIcon.Error)
        ElseIf errno = &H80070490UI Then
            'ERROR_NOT_FOUND	1168 (0x490)	処理なしで終了
        ElseIf errno = &H80070013UI Then
            'ERROR_WRITE_PROTECT	19 (0x13)	このデバイスには書き込みできません。
            sharedclass.msgboxex("このデバイスには書き込みできません。", "指定されたボリュームは読み取り専用に設定されています。書き込みを伴う操作を実行できません。", "", MessageBoxIcon.Error)
        ElseIf errno = &H80310073UI Then
            '0x80310073	ロック解除方法に証明書が必要です。
            sharedclass.msgboxex("ロック解除方法に証明書が必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法に証明書が必須に設定されています。", "", MessageBoxIcon.Error)
        ElseIf errno = &H8031006BUI Then
            '0x8031006B	ポリシーによりパスワードが必要です。
            sharedclass.msgboxex("ロック解除方法にパスワードが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法にパスワード(任意の英数字)が必須に設定されています。", "", MessageBoxIcon.Error)
        ElseIf errno = &H8031005FUI Then
            '0x8031005F	ポリシーにより外部キーが必要です。
            sharedclass.msgboxex("ロック解除方法に外部キーが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法に外部キーが必須に設定されています。", "", MessageBoxIcon.Error)
        ElseIf errno = &H8031005DUI Then
            '0x8031005D	ポリシーにより回復パスワードが必要です。
            sharedclass.msgboxex("ロック解除方法に回復パスワードが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法に回復パスワード(48桁の数字)が必須に設定されています。", "", MessageBoxIcon.Error)
        ElseIf errno = &H80310061UI Then
            '0x80310061	ポリシーによりTPM+PINが必要です。
            sharedclass.msgboxex("ロック解除方法にTPM+PINが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法にTPM+PINが必須に設定されています。", "", MessageBoxIcon.Error)
        ElseIf errno = &H80310063UI Then
            '0x80310063	ポリシーによりTPM+Keyが必要です。
            sharedclass.msgboxex("ロック解除方法にTPM+Keyが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法にTPM+Keyが必須に設定されています。", "", MessageBoxIcon.Error)
        ElseIf errno = &H80310065UI Then
            '0x80310065	ポリシーによりTPM+Key+PINが必要です。
            sharedclass.msgboxex("ロック解除方法にTPM+Key+PINが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法にTPM+Key+PINが必須に設定されています。", "", MessageBoxIcon.Error)
        ElseIf errno = &H80310067UI Then
            '0x80310067	ポリシーによりTPMのみが必要です。
            sharedclass.msgboxex("ロック解除方法にTPMのみが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法にTPMのみが必須に設定されています。", "", MessageBoxIcon.Error)
        Else
            ' errno.ToString prints the code in decimal, so 0x80310001 appears as 2150694913,
            ' followed by the text from MainForm.GetErrMsg.
            sharedclass.msgboxex("問題が発生したため処理できませんでした。", "エラー:" & errno.ToString & "が発生しました。" & vbCrLf & MainForm.GetErrMsg(errno), "", MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the enabled state of the add, change, delete and auto-unlock buttons from the
    ''' current selection, then mirrors them onto the menu. button6 is only read here, never
    ''' changed.
    ''' </summary>
    Sub ListViewEx1SelectedIndexChanged(sender As Object, e As EventArgs)
        '変換状態が不明のときはキー追加を含む変更操作ガード
        If Environment.OSVersion.Version.Major < 6 Or
           (Environment.OSVersion.Version.Major = 6 And
            Environment.OSVersion.Version.Minor <= 1) Then
        Else
            ' On versions up to 6.1 this check is skipped, and button1 keeps its current state.
            Select Case CUInt(m_qoj("ConversionStatus"))
                ' For the UInt32.MaxValue (0xFFFFFFFF) state, all four editing
                ' buttons are turned off and the method returns early. SyncMenu still runs first, so
                ' the menu matches.
                Case UInteger.MaxValue
                    button1.Enabled = False
                    button2.Enabled = False
                    button3.Enabled = False
                    button5.Enabled = False
                    SyncMenu()
                    Exit Sub
                Case Else
                    ' Any other status re-enables adding, which undoes an earlier MaxValue
                    ' lockout.
                    button1.Enabled = True
            End Select
        End If


        ' Exactly one selected item is required. With none or several, change, delete and
        ' auto-unlock are all disabled below.
        If ListViewEx1.SelectedItems.Count = 1 Then
            '変更ボタンとキー削除ボタンは使ったらアカン時がある
            button3.Enabled = True
            ' Change starts disabled and is turned on only by the Tag checks below, so an item
            ' tagged "NG" can be deleted but never changed.
            button2.Enabled = False

            If Not CType(ListViewEx1.SelectedItems(0).Tag, String) = "NG" Then

                ' Tags starting with "TPM" allow change only under the mf/rw condition; every
                ' other tag allows it unconditionally.
                If CType(ListViewEx1.SelectedItems(0).Tag, String).StartsWith("TPM") Then
                    ' AndAlso makes sure rw is read only when mf.rwdone is True. mf itself must
                    ' never be Nothing here. The same condition is used in SyncMenu and must stay in
                    ' step with it.
                    If mf.rwdone AndAlso rw.nined AndAlso rw.lank_sp >= 2 Then
                        button2.Enabled = True
                    End If
                Else
                    button2.Enabled = True
                End If

            End If

            ' Groups are compared by reference with Is, so the list must hold at least three
            ' groups or Groups(2) throws.
            If Not button6.Enabled And exkflg Then
                '外部キーの場合のみ自動ロック解除可能
                If ListViewEx1.SelectedItems(0).Group Is ListViewEx1.Groups(2) Then
                    button5.Enabled = True
                Else
                    button5.Enabled = False
                End If
            End If
        Else
            button2.Enabled = False
            button3.Enabled = False
            button5.Enabled = False
        End If

        ' SyncMenu copies the button states into the menu, so it has to run after every button change
        ' above.
        SyncMenu()
    End Sub

    ''' <summary>
    ''' Sets menu visibility and copies button states onto the menu. Selection-dependent items are
    ''' hidden when nothing is selected. The certificate, TPM and backup items appear only when
    ''' mf.rwdone, rw.nined and rw.lank_sp &gt;= 2 all hold.
    ''' </summary>
    Private Sub SyncMenu()
        If ListViewEx1.SelectedItems.Count = 0 Then
            changeToolStripMenuItem.Visible = False
            deleteToolStripMenuItem.Visible = False
            autoUnLockToolStripMenuItem.Visible = False
            toolStripSeparator1.Visible = False
            bakUpKeyPackToolStripMenuItem.Visible = False
            ' With no selection, both backup items are hidden and disabled here. With a selection,
            ' their state is decided in the conditional block further down.
            bakUpKeyPackToolStripMenuItem.Enabled = False
            backupADToolStripMenuItem.Visible = False
            backupADToolStripMenuItem.Enabled = False
        Else
            changeToolStripMenuItem.Visible = True
            deleteToolStripMenuItem.Visible = True
            autoUnLockToolStripMenuItem.Visible = True
            toolStripSeparator1.Visible = True
        End If
        ' The add item mirrors button1 whether or not anything is selected.
        addToolStripMenuItem.Enabled = button1.Enabled

        If mf.rwdone AndAlso rw.nined AndAlso rw.lank_sp >= 2 Then
            addCertToolStripMenuItem.Enabled = button1.Enabled And crt
            addCertToolStripMenuItem.Visible = True

            ' For an "OS" volume the TPM item is visible and enabled regardless of button1 or the
            ' selection.
            If type = "OS" Then
                addTPMToolStripMenuItem.Visible = True
                addTPMToolStripMenuItem.Enabled = True
            Else
                ' For volumes whose type is not "OS", the TPM entry appears only if Shift is held,
                ' and is enabled only if Ctrl is held, at the moment SyncMenu runs.
                addTPMToolStripMenuItem.Visible = My.Computer.Keyboard.ShiftKeyDown
                addTPMToolStripMenuItem.Enabled = My.Computer.Keyboard.CtrlKeyDown

            End If

            ' With a selection, both backup items become visible; with none they keep the hidden,
            ' disabled state set at the top.
            If ListViewEx1.SelectedItems.Count <> 0 Then
                bakUpKeyPackToolStripMenuItem.Visible = True
                backupADToolStripMenuItem.Visible = True
                'ボタンの状態はリスト選択で設定されている
                If ListViewEx1.SelectedItems(0).Group Is ListViewEx1.Groups(2) Or
                   ListViewEx1.SelectedItems(0).Group Is ListViewEx1.Groups(3) Then
                    ' Key-package backup follows the delete button for groups 2 and 3, while AD
                    ' backup also needs group 3. For example, a group 2 item with delete enabled
                    ' gets key-package backup only.
                    bakUpKeyPackToolStripMenuItem.Enabled = button3.Enabled
                    backupADToolStripMenuItem.Enabled = button3.Enabled And ListViewEx1.SelectedItems(0).Group Is ListViewEx1.Groups(3)
                Else
                    bakUpKeyPackToolStripMenuItem.Enabled = False
                    backupADToolStripMenuItem.Enabled = False
                End If
            End If
        Else
            ' When the condition fails, all four gated items are hidden and disabled regardless of
            ' the selection.
            addCertToolStripMenuItem.Visible = False
            addCertToolStripMenuItem.Enabled = False
            addTPMToolStripMenuItem.Visible = False
            addTPMToolStripMenuItem.Enabled = False
            bakUpKeyPackToolStripMenuItem.Visible = False
            bakUpKeyPackToolStripMenuItem.Enabled = False
            backupADToolStripMenuItem.Visible = False
            backupADToolStripMenuItem.Enabled = False
        End If
        ' These copies are unconditional, so the change, delete and auto-unlock items follow their
        ' buttons even while hidden, and the disable item follows button6.
        changeToolStripMenuItem.Enabled = button2.Enabled
        deleteToolStripMenuItem.Enabled = button3.Enabled
        autoUnLockToolStripMenuItem.Enabled = button5.Enabled
        disableAutoUnLockToolStripMenuItem.Enabled = button6.Enabled
    End Sub

    Sub Button4Click(sender As Object, e As EventArgs)
        ' Only calls ReloadKeys; no WMI method is invoked here.
        ReloadKeys()
    End Sub

    ''' <summary>
    ''' Enables auto-unlock with the selected protector's ID after confirmation. On success, button5
    ''' and button6 are swapped straight away, before ReloadKeys runs.
    ''' </summary>
    Sub Button5Click(sender As Object, e As EventArgs)
        '自動ロック解除を有効
        If sharedclass.msgboxex("自動ロック解除を有効にしますか?", "選択されている外部キーを用いて、自動ロック解除を有効にします。以後、OSを起動すると自動でロックが解除されます。", "", MessageBoxIcon.None, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Return
        Try
            Dim oc As ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)
            'オブジェクトのin/outパラメタ取得
            'In parameters for the method
            Dim inParams As ManagementBaseObject = oc.GetMethodParameters("EnableAutoUnlock")
            ' Requires a selected item; the selection handler enables button5 only for a single
            ' selected item in group 2.
            inParams("VolumeKeyProtectorID") = ListViewEx1.SelectedItems(0).Text
            Dim outret As ManagementBaseObject = oc.InvokeMethod("EnableAutoUnlock", inParams, Nothing)
            ' Only a zero return changes button state here; every nonzero code just shows a
            ' message before the reload.
            Select Case CUInt(outret("ReturnValue"))
                Case 0
                    button5.Enabled = False
                    button6.Enabled = True
                Case &H80310000UI '0x80310000	ボリュームがロックされている
                    sharedclass.msgboxex("ロック中のため処理できませんでした。", "ボリュームがロックされているため、処理することができませんでした。", "", MessageBoxIcon.Error)
                Case &H8031001FUI '0x8031001F	自動ロック解除はすでに有効
                    sharedclass.msgboxex("自動ロック解除はすで有効です", "自動ロック解除はすでに有効になっています。処理を実行する必要はありません。", "", MessageBoxIcon.Error)
                Case &H80310019UI '0x80310019	自動ロック解除を設定できないドライブ
                    sharedclass.msgboxex("自動ロック解除を設定することはできません。", "オペレーティングシステムドライブは自動ロック解除を設定することはできません。また、リムーバブルドライブには、現在対応しておりません。", "", MessageBoxIcon.Error)

                Case &H80070015UI 'ERROR_NOT_READY	21 (0x15)	デバイスの準備ができていません。
                    sharedclass.msgboxex("デバイスの準備ができていません。", "処理中にデバイスが取り外されたか、あるいは、BitLockerの状態が異常です。", "", MessageBoxIcon.Error)
                Case &H80310020UI '0x80310020	OSボリュームが暗号化されていない
                    sharedclass.msgboxex("OSが暗号化されていません。", "OSボリュームが暗号化されていないため、処理を実行できません。先にOSボリュームを暗号化してください。", "", MessageBoxIcon.Error)
                Case &H8031005AUI '0x8031005A	この操作は、このOSの種類ではサポートされていません。
                    sharedclass.msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf &
                                         "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8の場合は、Pro以上が必要です。", "", MessageBoxIcon.Error)
                ' ERROR_NOT_FOUND shows no message, the same as in showRemoveErrMessage.
                Case &H80070490UI 'ERROR_NOT_FOUND	1168 (0x490)	処理なしで終了
                Case Else
                    ' ReturnValue is converted twice, once for the decimal text and once for
                    ' GetErrMsg; both read the same value.
                    sharedclass.msgboxex("問題が発生したため処理できませんでした。", "エラー:" & CType(outret("ReturnValue"), UInt32).ToString & "が発生しました。" & vbCrLf & MainForm.GetErrMsg(CUInt(outret("ReturnValue"))), "", MessageBoxIcon.Error)
            End Select

        Catch wmie As ManagementException
            sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & wmie.Message, "", MessageBoxIcon.Error)
        Catch comexp As COMException
            If comexp.ErrorCode = &H80310059 Then
                sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Error)
            Else
                Throw comexp
            End If
        End Try
        ReloadKeys()
    End Sub

    ''' <summary>
    ''' Disables auto-unlock for the volume. DisableAutoUnlock takes no input, so Nothing is passed
    ''' for its parameters. Unlike Button5Click, success leaves the buttons untouched, and only
    ''' ReloadKeys follows.
    ''' </summary>
    Sub Button6Click(sender As Object, e As EventArgs)
        If sharedclass.msgboxex("自動ロック解除を無効にしますか?", "無効にすると、以後、自動でロックを解除することができなくなります。ロックを解除する場合は、設定されている" & _
                           "ほかのロック解除方法を使用する必要があります。", "", MessageBoxIcon.Warning, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Return
        '完全暗号化完了 and 設定データ数１ and 外部キー and 自動ロック解除
        '設定されている方式が自動ロック解除
        If ListViewEx1.Items.Count <= 1 Then
            ' When the list holds one item or none, a second confirmation is required.
            ' MessageBoxDefaultButton.Button2 makes No the default of the YesNo box, so pressing
            ' Enter cancels.
            If sharedclass.msgboxex("外部キーのバックアップはありますか?", "現在設定されているロック解除方法は自動ロック解除用の外部キーが唯一のものです。" & vbCrLf & "自動ロック" & _
                               "解除を無効にすると、この外部キーのコピーがコンピュータのレジストリから削除されます。バックアップコピーがない場合、二度とロックを解除できず、データを失う可能性があります。" &
                               vbCrLf & "これを避けるためにも、外部キーのバックアップを取るか、別のロック解除方法を追加することを強く推奨します。" & vbCrLf &
                               "このまま続行し、現在設定されている外部キーのバックアップがない場合は、すべてのデータを失います。本当によろしいでしょうか。", "", MessageBoxIcon.Warning, MessageBoxButtons.YesNo,
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Return
            End If
        End If


        Try
            Dim oc As ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)
            Dim outret As ManagementBaseObject = oc.InvokeMethod("DisableAutoUnlock", Nothing, Nothing)
            ' Zero shows nothing. The handled codes match Button5Click, except that 0x80310017
            ' takes the place of 0x8031001F and 0x80310020 has no case of its own.
            Select Case CUInt(outret("ReturnValue"))
                Case 0
                Case &H80310000UI '0x80310000	ボリュームがロックされている
                    sharedclass.msgboxex("ロック中のため処理できませんでした。", "ボリュームがロックされているため、処理することができませんでした。", "", MessageBoxIcon.Error)
                Case &H80310017UI '0x80310017	自動ロック解除はすでに無効
                    sharedclass.msgboxex("自動ロック解除はすでに無効です", "自動ロック解除はすでに無効になっています。処理を実行する必要はありません。", "", MessageBoxIcon.Error)
                Case &H80310019UI '0x80310019	自動ロック解除を設定できないドライブ
                    sharedclass.msgboxex("自動ロック解除を設定することはできません。", "オペレーティングシステムドライブは自動ロック解除を設定することはできません。", "", MessageBoxIcon.Error)

                Case &H80070015UI 'ERROR_NOT_READY	21 (0x15)	デバイスの準備ができていません。
                    sharedclass.msgboxex("デバイスの準備ができていません。", "処理中にデバイスが取り外されたか、あるいは、BitLockerの状態が異常です。", "", MessageBoxIcon.Error)
                Case &H8031005AUI '0x8031005A	この操作は、このOSの種類ではサポートされていません。
                    sharedclass.msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf &
                                         "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8の場合は、Pro以上が必要です。", "", MessageBoxIcon.Error)
                Case &H80070490UI 'ERROR_NOT_FOUND	1168 (0x490)	処理なしで終了
                Case Else
                    sharedclass.msgboxex("問題が発生したため処理できませんでした。", "エラー:" & CType(outret("ReturnValue"), UInt32).ToString & "が発生しました。" & vbCrLf & MainForm.GetErrMsg(CUInt(outret("ReturnValue"))), "", MessageBoxIcon.Error)
            End Select

        Catch wmie As ManagementException
            sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & wmie.Message, "", MessageBoxIcon.Error)
        Catch comexp As COMException
            If comexp.ErrorCode = &H80310059 Then
                sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Error)
            Else
                Throw comexp
            End If
        End Try

        ReloadKeys()
    End Sub

    ''' <summary>
    ''' Assigned only in the Shown handler, so it is Nothing until the form first appears.
    ''' </summary>
    Dim ma As MenuStripAnimation
    Sub BLKeyFormShown(sender As Object, e As EventArgs)

        ' A new instance is built from this form each time Shown fires, replacing any earlier one.
        ma = New ixnono.mb.MenuStripAnimation(Me)
        ma.Uan = True
        ma.UseN = True

    End Sub
End Class
