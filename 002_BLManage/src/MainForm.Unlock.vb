' Unlocks BitLocker volumes through the WMI Win32_EncryptableVolume class and turns failure codes
' into Japanese message boxes. The unlock button handler asks WMI which protector types the
' selected volume has. It then lets the user choose between certificate unlock and the key dialog,
' and passes the result to one of the unlock routines. Each routine opens its own WMI object from
' the device ID string. On success each routine shown here starts fvenotify.exe, and the handler
' reloads the drive list after each unlock attempt. Codes without a dedicated message fall back to
' system text from GetErrMsg.
Imports System.IO
Imports System.Text
Imports System.Management
Imports ixnono
Partial Public Class MainForm
	Inherits Form

	'エラーに応じたメッセージを表示します。
	Public Sub ShowError(ByVal errcode As UInteger)
		' Maps each known return code to a title and detail message, checked in order, so the
		' first equal branch wins. Adding a code means adding one more ElseIf before the final
		' Else.
		If errcode = &H80310000UI Then
			mb.sharedclass.msgboxex("ロック中のため処理できませんでした。", "ボリュームがロックされているため、処理を実行できません。先にロックを解除してください。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80070057UI Then
			mb.sharedclass.msgboxex("指定が正しくないため処理できませんでした。", "オプションの指定が正しくないため、処理が実行できませんでした。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H8031005AUI Then
			mb.sharedclass.msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf & "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8の場合は、Pro以上が必要です。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80070570UI Then
			mb.sharedclass.msgboxex("BitLockerで使用するファイルが壊れています。", "このドライブに存在するBitLocker関係のファイルが壊れているため、処理を実行できませんでした。[System Volume Information]フォルダを削除すると問題が解決するかもしれません。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80070015UI Then
			mb.sharedclass.msgboxex("デバイスの準備ができていません。", "処理中にデバイスが取り外されたか、あるいは、BitLockerの状態が異常です。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80310079UI Then
			mb.sharedclass.msgboxex("お使いのPCのグループポリシーは復号化を禁止しています。", "このドライブの復号化(BitLockerの無効化)を行うには、グループポリシーの変更が必要です。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80310078UI Then
			mb.sharedclass.msgboxex("お使いのPCのグループポリシーは暗号化を禁止しています。", "このドライブの暗号化を行うには、グループポリシーの変更が必要です。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80310077UI Then
			mb.sharedclass.msgboxex("お使いのPCのグループポリシーはBitLockerの使用を禁止しています。", "リムーバブルドライブでBitLockerを使用するには、グループポリシーの変更が必要です。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80310073UI Then
			mb.sharedclass.msgboxex("ロック解除方法に証明書が必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法に証明書が必須に設定されています。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H8031006BUI Then
			mb.sharedclass.msgboxex("ロック解除方法にパスワードが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法にパスワード(任意の英数字)が必須に設定されています。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H8031005FUI Then
			mb.sharedclass.msgboxex("ロック解除方法に外部キーが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法に外部キーが必須に設定されています。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H8031005DUI Then
			mb.sharedclass.msgboxex("ロック解除方法に回復パスワードが必要です。", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、ロック解除方法に回復パスワード(48桁の数字)が必須に設定されています。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80070547UI Then
			mb.sharedclass.msgboxex("回復パスワードをバックアップできません", "このPCのグループポリシーでは、この種類のドライブの暗号化を行う際、回復パスワードのバックアップが必須に設定されています。しかし、バックアップ用のドメインコントローラーへアクセスできないため、暗号化処理を実行できません。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H803100AFUI Then
			mb.sharedclass.msgboxex("お使いのPCのグループポリシーはソフトウェアベースの暗号化を禁止しています。", "ソフトウェアベースでこのドライブの暗号化(BitLockerを有効にする)を行うには、グループポリシーの変更が必要です。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80310092UI Then
			mb.sharedclass.msgboxex("お使いのPCのグループポリシーが競合しています。", "グループポリシーの設定に問題があるため、処理を実行することができません。この処理を完了するには、グループポリシーの変更が必要です。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H8031004EUI Then
			mb.sharedclass.msgboxex("再起動が必要です。", "BitLockerの暗号化処理を続行するには、システムチェックを行うために再起動が必要です。再起動中に、システムチェックが実行されます。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H8031003BUI Then
			mb.sharedclass.msgboxex("ロック解除方式がシステムチェックに対応していません。", "システムチェックを行うには、""外部キー""、""パスワード""またはTPMが含まれる解除方式が必要です。" & vbCrLf & "これら(および""回復PW"")以外の解除方式だけが設定されている場合、OSが起動できない状態になる可能性があります。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H80070013UI Then
			mb.sharedclass.msgboxex("このデバイスには書き込みできません。", "指定されたボリュームは読み取り専用に設定されています。書き込みを伴う操作を実行できません。", "", MessageBoxIcon.Error)
		ElseIf errcode = &H8028400FUI Then
			' This code is not shown as a message box here; it is handed to BLKeyForm.tpmerr,
			' which does its own reporting.
			BLManage.BLKeyForm.tpmerr()
		Else
			' Fallback for any other code. ToString prints the value in decimal, not hex, so for
			' example &H80000001 appears as 2147483649, followed by whatever system text GetErrMsg
			' finds for it.
			mb.sharedclass.msgboxex("問題が発生したため処理できませんでした。", "エラー:" & errcode.ToString() & "が発生しました。" & vbCrLf & GetErrMsg(errcode), "", MessageBoxIcon.Error)
		End If
	End Sub


    ''' <summary>
    ''' Returns the system description of a Win32/HRESULT code, or an empty string when
    ''' FormatMessage finds none. The builder is never written in that case.
    ''' </summary>
    Public Shared Function GetErrMsg(ByVal errNo As UInteger) As String
        Dim sMsg As New StringBuilder(1024)
        ' Language id 0 lets the system choose the language. The capacity passed caps the text at
        ' 1024 characters, so longer messages are cut off rather than overflowing the buffer.
        FormatMessage(FORMAT_MESSAGE_FROM_SYSTEM, IntPtr.Zero, errNo, 0, sMsg, sMsg.Capacity, IntPtr.Zero)
        Return sMsg.ToString
    End Function

	''' <summary>
	''' TickTimer、ドライブ一覧を更新し、ライセンスが有効か確認
	''' </summary>
	''' <param name="sender">オブジェクト</param>
	''' <param name="e">イベント</param>
	Public Sub Timer1Tick(ByVal sender As Object, ByVal e As EventArgs)
		' Refreshes the drive list first, so the licence check runs against the updated form state
		' on every tick.
		ReloadBitLocker()
		checkLic()
	End Sub
	
	'ロック解除ボタン　クリック
	Public Sub Button5Click(ByVal sender As Object, ByVal e As EventArgs)
		' Acts only when exactly one volume row is selected. With zero or several rows the click
		' does nothing.
		If Me.listViewEx1.SelectedItems.Count = 1 Then
			Dim WUI As New AddorChangeKeyForm
			WUI.UnLockModed = True
			' Becomes True only when WMI reports a public-key (certificate) protector, type 7
			' below. It decides whether the certificate option is offered.
			Dim canpublick As Boolean = False
			Try
				' Backslashes in the device ID are doubled because the WMI object path is a quoted
				' string literal in which a backslash is an escape character.
				Dim obj_EncryptableVolume As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.listViewEx1.SelectedItems(0).Text.Replace("\", "\\") & "'", Nothing)
				Dim objInParams As ManagementBaseObject = obj_EncryptableVolume.GetMethodParameters("IsKeyProtectorAvailable")
				' Type 0 asks whether the volume has any protector at all. If none exists the
				' handler warns and returns, because there is nothing to unlock.
				objInParams("KeyProtectorType") = 0
				Dim outParams As ManagementBaseObject
				outParams = obj_EncryptableVolume.InvokeMethod("IsKeyProtectorAvailable", objInParams, Nothing)
				If CUInt(outParams("ReturnValue")) = 0 Then
					If CBool(outParams("IsKeyProtectorAvailable")) = False Then
						mb.sharedclass.msgboxex("ロック解除方法が設定されていません。", "このボリュームにはロック解除方法が設定されていません。そのため、ロックを解除する必要はありません。", "", MessageBoxIcon.Warning)
						Exit Sub
					End If
				ElseIf CUInt(outParams("ReturnValue")) = &H80070057UI Then
				End If
				' The same parameter object is reused for each probe. Only KeyProtectorType
				' changes between calls, and outParams is overwritten each time.
				objInParams("KeyProtectorType") = 7
				outParams = obj_EncryptableVolume.InvokeMethod("IsKeyProtectorAvailable", objInParams, Nothing)
				If CUInt(outParams("ReturnValue")) = 0 Then
					If CBool(outParams("IsKeyProtectorAvailable")) = True Then
						canpublick = True
					End If
				End If
				objInParams("KeyProtectorType") = 8
				outParams = obj_EncryptableVolume.InvokeMethod("IsKeyProtectorAvailable", objInParams, Nothing)
				If CUInt(outParams("ReturnValue")) = 0 Then
					' Each Disable flag is the inverse of availability for its type. Here type 8
					' drives the password option. A return of &H80070057 (invalid parameter) also
					' disables the option. Any other return leaves the flag as the dialog already
					' had it.
					WUI.DisablePassword = Not CBool(outParams("IsKeyProtectorAvailable"))
				ElseIf CUInt(outParams("ReturnValue")) = &H80070057UI Then
					WUI.DisablePassword = True
				End If
				objInParams("KeyProtectorType") = 2
				outParams = obj_EncryptableVolume.InvokeMethod("IsKeyProtectorAvailable", objInParams, Nothing)
				If CUInt(outParams("ReturnValue")) = 0 Then
					WUI.DisableExmentalKey = Not CBool(outParams("IsKeyProtectorAvailable"))
				ElseIf CUInt(outParams("ReturnValue")) = &H80070057UI Then
					WUI.DisableExmentalKey = True
				End If
				objInParams("KeyProtectorType") = 3
				outParams = obj_EncryptableVolume.InvokeMethod("IsKeyProtectorAvailable", objInParams, Nothing)
				If CUInt(outParams("ReturnValue")) = 0 Then
					WUI.DisableRecovoryPassword = Not CBool(outParams("IsKeyProtectorAvailable"))
				ElseIf CUInt(outParams("ReturnValue")) = &H80070057UI Then
					WUI.DisableRecovoryPassword = True
				End If
				
			Catch ex As ManagementException
				mb.sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & ex.Message, "", MessageBoxIcon.Error)
				Exit Sub
			Catch ex As FileNotFoundException
				mb.sharedclass.msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Error)
				Call ReloadBitLocker()
				Exit Sub
			End Try

			' With all three dialog options disabled, the key dialog would have nothing to offer.
			' Certificate unlock is then the only route, and without it the volume cannot be
			' unlocked by this program.
			If WUI.DisableRecovoryPassword = True And WUI.DisablePassword = True And WUI.DisableExmentalKey = True Then
				If canpublick = True Then
					pubKeyUnlock(Me.listViewEx1.SelectedItems(0).Text)
					ReloadBitLocker()
					Exit Sub
				Else
					mb.sharedclass.msgboxex("設定されているロック解除方式は対応していません", "本ソフトウェアで対応していないロック解除方式のみが設定されています。そのため、このボリュームは本ソフトウェアでロックを解除することができません。", "", MessageBoxIcon.Error)
					Exit Sub
				End If
			End If
			' Reached only when at least one dialog option is enabled, which is why btn1Text below
			' always gets at least one segment and the trailing-character Remove cannot fail on an
			' empty string.
			If canpublick Then
				Dim sBL As New mb.selectform
				sBL.Title = "ロック解除方式"
				sBL.btn1Visible = True
				sBL.btn1Text = ""
				' Set to "のいずれか" once a second option is appended, so the note reads "either of"
				' only when two or more options exist.
				Dim bunek As String = ""
				If WUI.DisablePassword = False Then
					sBL.btn1Text += "パスワード・"
				End If
				If WUI.DisableExmentalKey = False Then
					If sBL.btn1Text <> "" Then
						bunek = "のいずれか"
					End If
					sBL.btn1Text += "外部キー・"
				End If
				If WUI.DisableRecovoryPassword = False Then
					If sBL.btn1Text <> "" Then
						bunek = "のいずれか"
					End If
					sBL.btn1Text += "回復PW・"
				End If
				' Each segment ends with "・". Dropping the last character gives, for example,
				' "パスワード・回復PW" plus "のいずれか" when the password and recovery password are available.
				' A single option gives just "パスワード" with no suffix.
				sBL.btn1Note = sBL.btn1Text.Remove(sBL.btn1Text.Length - 1) & bunek & "を使用してロックを解除します。次の画面で、ロックの解除の方法と必要な情報を指定します。"
				sBL.btn1Text = sBL.btn1Text.Remove(sBL.btn1Text.Length - 1)
				sBL.btn2Visible = True
				sBL.btn2Text = "証明書"
				sBL.btn2Note = "証明書ファイルを利用してロックを解除します。証明書の秘密鍵が必要です。"
				sBL.btn3Visible = False
				sBL.showcancel = True
				sBL.Body = "どの方法でロックを解除しますか?"
				' go returns -1 for cancel, 1 for the key-dialog button, and 2 for the certificate
				' button.
				Select Case sBL.go()
					Case -1
						Exit Sub
					' Choice 1 has no body on purpose, so execution continues to the key dialog
					' below.
					Case 1
						
					Case 2
						pubKeyUnlock(Me.listViewEx1.SelectedItems(0).Text)
						ReloadBitLocker()
						Exit Sub
				End Select
			End If
			' Any result other than OK, such as the dialog being closed, ends the click without an
			' unlock attempt or a reload.
			If WUI.ShowDialog() <> DialogResult.OK Then
				Exit Sub
			End If
			Dim unl As UnlockMesode = WUI.Unlock
			' Sends the secret to the routine for the chosen mode. The Boolean results are not
			' used here, because the routines report their own failures and the list is reloaded
			' either way.
			Select Case unl.Mode
				Case UnLockMode.Password
					UnlockPassword(Me.listViewEx1.SelectedItems(0).Text, unl.str)
				Case UnLockMode.ExmentalKey
					UnlockExmentalKey(Me.listViewEx1.SelectedItems(0).Text, unl.str)
				Case UnLockMode.RecovoryPW
					UnlockRecovoryPassword(Me.listViewEx1.SelectedItems(0).Text, unl.str)
			End Select
			ReloadBitLocker()
			
		End If
	End Sub
	
	''' <summary>
	''' 公開鍵によるロック解除
	''' </summary>
	Public Sub pubKeyUnlock(ByVal vol As String)
		' Nothing happens unless a certificate file is chosen. The dialog's FileName is read again
		' later, so it must not change before the WMI call.
		If Me.openFileDialog1.ShowDialog() = DialogResult.OK Then
			Dim lm As String = "証明書のパスワード(またはスマートカードのPIN)を入力してください。"
			' A .cer file is treated as holding no private key. The prompt then explains that the
			' key comes from a smart card (PIN) or the computer store, where an empty entry is
			' acceptable.
			If openFileDialog1.FileName.ToLower.EndsWith(".cer") Then
				lm = "スマートカード内の秘密鍵を利用する場合は、スマートカードのPINを入力してください。" & vbCrLf & "コンピュータに保存されている秘密鍵を利用する場合は、そのまま[OK]を選択してください。"
			End If
			Dim pswd As String = mb.sharedclass.inbox("パスワード", lm, "", True, "パスワードまたはPIN")
			' Cancel is detected through the shared Canceled flag, not the returned string, since
			' an empty string is a valid answer here.
			If mb.sharedclass.Canceled = True Then
				Exit Sub
			End If
			Try
				Dim obj_EncryptableVolume As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & vol.Replace("\", "\\") & "'", Nothing)
				Dim objInParams As ManagementBaseObject = obj_EncryptableVolume.GetMethodParameters("UnlockWithCertificateFile")
				objInParams("PathWithFileName") = Me.openFileDialog1.FileName
				objInParams("Pin") = pswd
				Dim outParams As ManagementBaseObject
				outParams = obj_EncryptableVolume.InvokeMethod("UnlockWithCertificateFile", objInParams, Nothing)
				If CUInt(outParams("ReturnValue")) = 0 Then
					' On success fvenotify.exe is started with the currently selected row's text,
					' not with vol.
					Process.Start("fvenotify.exe", Me.listViewEx1.SelectedItems(0).Text)

				ElseIf CUInt(outParams("ReturnValue")) = &H80310027UI Then
					mb.sharedclass.msgboxex("ロックを解除できませんでした", "この証明書では、ロックを解除できませんでした。証明書をお確かめの上、やり直してください。", "", MessageBoxIcon.Error)
				ElseIf CUInt(outParams("ReturnValue")) = &H8009200BUI Then
					mb.sharedclass.msgboxex("ロックを解除できませんでした", "この証明書の秘密鍵が見つかりませんでした。秘密鍵が存在するかをご確認のうえ、やり直してください。", "", MessageBoxIcon.Error)
				ElseIf CUInt(outParams("ReturnValue")) = &H80092009UI Then
					mb.sharedclass.msgboxex("ロックを解除できませんでした", "証明書のパスワードが違うか、証明書ファイルに必要な情報がありません。証明書および証明書のパスワードをお確かめの上、やり直してください。", "", MessageBoxIcon.Error)
				ElseIf CUInt(outParams("ReturnValue")) = &H80090022UI Then
					mb.sharedclass.msgboxex("ロックを解除できませんでした", "この証明書に関連付けられている秘密鍵が、""秘密キーの保護を強力にする""でインポートされているため、使用できません。", "", MessageBoxIcon.Error)
				ElseIf CUInt(outParams("ReturnValue")) = &H80310033UI Then 'CERT is not found
					mb.sharedclass.msgboxex("ロックを解除できませんでした", "ロック解除方法に、公開鍵は存在しません。ほかの方法でロックを解除する必要があります。", "", MessageBoxIcon.Error)
				ElseIf CUInt(outParams("ReturnValue")) = &H80310008UI Then
					mb.sharedclass.msgboxex("ロックを解除する必要はありません", "このボリュームは暗号化されていません。そのため、ロックを解除する必要はありません。", "", MessageBoxIcon.Error)
				Else
					mb.sharedclass.msgboxex("ロックを解除できませんでした", "エラー:" & CUInt(outParams("ReturnValue")).ToString() & "が発生しました。" & vbCrLf & GetErrMsg(CUInt(outParams("ReturnValue"))), "", MessageBoxIcon.Error)
				End If

			Catch ex As ManagementException
				' Unlike the other handlers, this one shows the exception's full ToString,
				' including the stack trace, not just its Message.
				mb.sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & ex.ToString(), "", MessageBoxIcon.Error)
			Catch ex As FileNotFoundException
				mb.sharedclass.msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Error)
			End Try
		End If		
	End Sub
	
	'パスワードによるロック解除
	Public Function UnlockPassword(ByVal vol As String, ByVal pass As String) As Boolean
		' Returns True only when WMI reports 0. Every listed error code, every other code and both
		' caught exceptions lead to False after a message.
		Try
			Dim obj_EncryptableVolume As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & vol.Replace("\", "\\") & "'", Nothing)
			Dim objInParams As ManagementBaseObject = obj_EncryptableVolume.GetMethodParameters("UnlockWithPassphrase")
			objInParams("Passphrase") = pass
			Dim outParams As ManagementBaseObject
			outParams = obj_EncryptableVolume.InvokeMethod("UnlockWithPassphrase", objInParams, Nothing)
			If CUInt(outParams("ReturnValue")) = 0 Then
				Process.Start("fvenotify.exe", Me.listViewEx1.SelectedItems(0).Text)
				Return True
			ElseIf CUInt(outParams("ReturnValue")) = &H80310080UI Then
				mb.sharedclass.msgboxex("パスワードの長さの要件を満たしていません。", "指定されたパスワードは、短すぎます。もう少し長いパスワードを指定して、やり直してください。", "", MessageBoxIcon.Error)
				Return False
			ElseIf CUInt(outParams("ReturnValue")) = &H80310081UI Then
				mb.sharedclass.msgboxex("パスワードの複雑さの要件を満たしていません。", "指定されたパスワードは、単純すぎます。もう少し複雑なパスワードを指定して、やり直してください。", "", MessageBoxIcon.Error)
				Return False
			ElseIf CUInt(outParams("ReturnValue")) = &H80310027UI Then
				mb.sharedclass.msgboxex("ロックを解除できませんでした", "このパスワードでは、ロックを解除できませんでした。パスワードをお確かめの上、やり直してください。", "", MessageBoxIcon.Error)
				Return False
			ElseIf CUInt(outParams("ReturnValue")) = &H80310033UI Then
				mb.sharedclass.msgboxex("ロックを解除できませんでした", "ロック解除方法に、パスワードは存在しません。ほかの方法でロックを解除する必要があります。", "", MessageBoxIcon.Error)
				Return False
			ElseIf CUInt(outParams("ReturnValue")) = &H80310008UI Then
				mb.sharedclass.msgboxex("ロックを解除する必要はありません", "このボリュームは暗号化されていません。そのため、ロックを解除する必要はありません。", "", MessageBoxIcon.Error)
				Return False
			Else
				mb.sharedclass.msgboxex("ロックを解除できませんでした", "エラー:" & CUInt(outParams("ReturnValue")).ToString() & "が発生しました。" & vbCrLf & GetErrMsg(CUInt(outParams("ReturnValue"))), "", MessageBoxIcon.Error)
				Return False
			End If
			
		Catch ex As ManagementException
			mb.sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & ex.Message, "", MessageBoxIcon.Error)
		Catch ex As FileNotFoundException
			mb.sharedclass.msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Error)
		End Try
		' Reached only when an exception was caught, since every branch inside the Try returns.
		Return False
	End Function
	
	'回復パスワードによるロック解除
	Public Function UnlockRecovoryPassword(ByVal vol As String, ByVal pass As String) As Boolean
		' Same flow as UnlockPassword, but it calls UnlockWithNumericalPassword and adds a
		' format-error branch. Per that branch's message, the recovery password is 48 digits in
		' groups of six.
		Try
			Dim obj_EncryptableVolume As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & vol.Replace("\", "\\") & "'", Nothing)
			Dim objInParams As ManagementBaseObject = obj_EncryptableVolume.GetMethodParameters("UnlockWithNumericalPassword")
			objInParams("NumericalPassword") = pass
			Dim outParams As ManagementBaseObject
			outParams = obj_EncryptableVolume.InvokeMethod("UnlockWithNumericalPassword", objInParams, Nothing)
			If CUInt(outParams("ReturnValue")) = 0 Then
				Process.Start("fvenotify.exe", Me.listViewEx1.SelectedItems(0).Text)
				Return True
			ElseIf CUInt(outParams("ReturnValue")) = &H80310035UI Then
				mb.sharedclass.msgboxex("回復パスワードの要件を満たしていません。", "指定された回復パスワードは、フォーマットが異なります。正しい回復パスワードを確認のうえ、やり直してください。なお、回復パスワードは48桁の数字で、6桁ずつ区切ってあります。", "", MessageBoxIcon.Error)
				Return False
			ElseIf CUInt(outParams("ReturnValue")) = &H80310027UI Then
				mb.sharedclass.msgboxex("ロックを解除できませんでした", "この回復パスワードでは、ロックを解除できませんでした。パスワードをお確かめの上、やり直してください。", "", MessageBoxIcon.Error)
				Return False
			ElseIf CUInt(outParams("ReturnValue")) = &H80310033UI Then
				mb.sharedclass.msgboxex("ロックを解除できませんでした", "ロック解除方法に、回復パスワードは存在しません。ほかの方法でロックを解除する必要があります。", "", MessageBoxIcon.Error)
				Return False
			ElseIf CUInt(outParams("ReturnValue")) = &H80310008UI Then
				mb.sharedclass.msgboxex("ロックを解除する必要はありません", "このボリュームは暗号化されていません。そのため、ロックを解除する必要はありません。", "", MessageBoxIcon.Error)
				Return False
			Else
				mb.sharedclass.msgboxex("ロックを解除できませんでした", "エラー:" & CUInt(outParams("ReturnValue")).ToString() & "が発生しました。" & vbCrLf & GetErrMsg(CUInt(outParams("ReturnValue"))), "", MessageBoxIcon.Error)
				Return False
			End If
			
		Catch ex As ManagementException
			mb.sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & ex.Message, "", MessageBoxIcon.Error)
		Catch ex As FileNotFoundException
			mb.sharedclass.msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Error)
		End Try
		' Reached only after a caught exception; the result is False.
		Return False
	End Function
	
End Class
