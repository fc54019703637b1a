' Handles menu commands that act through the BitLocker WMI provider on the volume in m_volID.
' Three handlers add a certificate-file key protector, save the selected protector's key package
' to a file, or back up its recovery information to Active Directory; a fourth forwards to
' addOrChangeTPM. Each of the three returns unless mf.rwdone is true and the license condition
' holds. Each then binds a Win32_EncryptableVolume ManagementObject, fills the method's input
' parameters, invokes it and maps ReturnValue to a message through sharedclass.msgboxex.
' ReloadKeys is called afterwards, and it reads the volume again.
Imports System.Management
Imports ixnono.mb
Imports ixnono.sy

Partial Public Class BLKeyForm
	Inherits System.Windows.Forms.Form

        Private saveFileDialog1 As System.Windows.Forms.SaveFileDialog
        Private openFileDialog1 As System.Windows.Forms.OpenFileDialog

#Region "キーの追加"

		'証明書の追加
		Public Sub AddCertToolStripMenuItemClick(sender As Object, e As EventArgs)
			' Returns with no message while mf.rwdone is false, so the license message below is
			' reached only after this check passes.
			If Not mf.rwdone Then
				Return
			End If

			' Both conditions are needed; for example, rw.nined true with rw.lank_sp of 1 still
			' shows the not-licensed message and stops.
			If Not (rw.nined AndAlso rw.lank_sp >= 2) Then
				sharedclass.msgboxex("ライセンスされていません", "このソフトウェアは、この機能を使用するようにライセンスされていません。", "", MessageBoxIcon.Error)
				Return
			End If


			' Cancelling the file dialog exits with no message, and the friendly-name prompt
			' appears only after a file is chosen.
			If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
				Dim fn As String = sharedclass.inbox("フレンドリ名", "フレンドリ名を指定できます。指定しない場合は、そのまま[OK]で続行できます", "", False, "フレンドリ名")
				' Canceled is read right after the prompt, so cancelling the name aborts before
				' any WMI call is made.
				If sharedclass.Canceled Then
					Return
				End If

				Try
					' Backslashes are doubled because the volume ID sits inside a quoted WMI
					' object path; for example, \\?\Volume{x}\ becomes \\\\?\\Volume{x}\\. The
					' other handlers build the path the same way.
					Dim mo As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", String.Format("Win32_EncryptableVolume.DeviceID='{0}'", m_volID.Replace("\", "\\")), Nothing)
					Dim mmp As ManagementBaseObject = mo.GetMethodParameters("ProtectKeyWithCertificateFile")
					mmp("PathWithFileName") = openFileDialog1.FileName

					' An empty entry leaves the FriendlyName parameter unset rather than sending
					' an empty string.
					If fn <> "" Then
						mmp("FriendlyName") = fn
					End If

					Dim omp As ManagementBaseObject = mo.InvokeMethod("ProtectKeyWithCertificateFile", mmp, Nothing)
					' ReturnValue is converted to UInt32 so it compares with the unsigned hex
					' literals below. Only the success branch calls ReloadKeys in this handler.
					If CUInt(omp("ReturnValue")) = 0 Then '成功
						sharedclass.msgboxex("証明書を追加しました。", "この証明書の秘密鍵を安全な場所に保管してください。紛失すると、ボリューム内のデータが永久に失われる可能性があります。", "", MessageBoxIcon.Asterisk)
						ReloadKeys()
					ElseIf CUInt(omp("ReturnValue")) = &H8031006EUI Then
						sharedclass.msgboxex("この証明書は使えません。", "この証明書は、ロックの解除に使用できません。BitLocker対応の証明書をご利用ください。", "", MessageBoxIcon.Error)
					ElseIf CUInt(omp("ReturnValue")) = &H80310093UI Then
						sharedclass.msgboxex("この証明書は使えません。", MainForm.GetErrMsg(&H80310093UI).Trim(), "", MessageBoxIcon.Error)
					ElseIf CUInt(omp("ReturnValue")) = &H80310085UI Then
						sharedclass.msgboxex("この証明書は使えません。", MainForm.GetErrMsg(&H80310085UI).Trim(), "", MessageBoxIcon.Error)
					ElseIf CUInt(omp("ReturnValue")) = &H80310086UI Then
						sharedclass.msgboxex("自己署名証明書は使えません。", "現在のグループポリシーの設定では、自己署名証明書は使用できません。信頼されたルート証明機関が署名した証明書を使用する必要があります。本ソフトウェアのトップ画面の何もない個所を右クリックすることにより、このポリシーを変更できるツールを起動できます。", "", MessageBoxIcon.Error)
					ElseIf CUInt(omp("ReturnValue")) = &H80310074UI Then
						sharedclass.msgboxex("スマートカードが必要です。", "現在のグループポリシーの設定では、スマートカードの証明書が必要です。本ソフトウェアのトップ画面の何もない個所を右クリックすることにより、このポリシーを変更できるツールを起動できます。なお、ツールが機能しない場合は、管理者へお問い合わせください。", "", MessageBoxIcon.Error)
					ElseIf CUInt(omp("ReturnValue")) = &H80310072UI Then
						sharedclass.msgboxex("証明書は許可されていません。", "現在のグループポリシーの設定では、証明書は使用できません。ほかのロック解除方式を使用する必要があります。本ソフトウェアのトップ画面の何もない個所を右クリックすることにより、このポリシーを変更できるツールを起動できます。なお、ツールが機能しない場合は、管理者へお問い合わせください。", "", MessageBoxIcon.[Error])
					Else
						' Codes not matched by the branches above go to ShowErrorAdd.
						ShowErrorAdd(CUInt(omp("ReturnValue")), False)
					End If

				Catch ex As ManagementException
					' This handler shows the full exception text from ToString, whereas the backup
					' handlers show only Message.
					sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & ex.ToString(), "", MessageBoxIcon.Error)
				Catch exp As IO.FileNotFoundException
					' A FileNotFoundException is reported as the drive having been removed. A
					' COMException is not caught here and propagates to the caller.
					sharedclass.msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Error)
				End Try
			End If
		End Sub


		'鍵ファイルのバックアップ
		Public Sub BakUpKeyPackToolStripMenuItemClick(sender As Object, e As EventArgs)
			If Not mf.rwdone Then
				Return
			End If

			If Not (rw.nined AndAlso rw.lank_sp >= 2) Then
				sharedclass.msgboxex("ライセンスされていません", "このソフトウェアは、この機能を使用するようにライセンスされていません。", "", MessageBoxIcon.Error)
				Return
			End If


			' Answering No cancels before any WMI call is made.
			If sharedclass.msgboxex("キーパッケージのバックアップを行いますか?", "現在選択されているロック解除方式で保護された、キーパッケージをバックアップします。このバックアップファイルは、何らかの理由でボリュームのロックが解除できなくなった際に利用します。このバックアップと関連付けられた解除方式が盗難にあうと、不正にデータを読み出される可能性があります。", "", MessageBoxIcon.None, MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.No Then
				Return
			End If

			Try
				Dim mo As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", String.Format("Win32_EncryptableVolume.DeviceID='{0}'", m_volID.Replace("\", "\\")), Nothing)
				Dim mmp As ManagementBaseObject = mo.GetMethodParameters("GetKeyPackage")
				' Needs a selected row, because SelectedItems(0) throws when nothing is selected.
				' The row's Text is sent as the protector ID.
				mmp("VolumeKeyProtectorID") = listViewEx1.SelectedItems(0).Text '複数選択不可なのでいきなり0
				Dim omp As ManagementBaseObject = mo.InvokeMethod("GetKeyPackage", mmp, Nothing)

				If CUInt(omp("ReturnValue")) = 0 Then  '成功したら

					' The key package is fetched before the save dialog opens, so cancelling the
					' dialog discards it. Clearing FileName stops an earlier save name from being
					' offered again.
					saveFileDialog1.FileName = ""

					If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
						' Append is False, so any existing file at that path is replaced by the
						' raw KeyPackage bytes.
						My.Computer.FileSystem.WriteAllBytes(saveFileDialog1.FileName, DirectCast(omp("KeyPackage"), Byte()), False)
						sharedclass.msgboxex("キーパッケージをバックアップしました。", "何らかの理由でこのボリュームのロックが解除できなくなった際に、このキーパッケージのバックアップと、これに関連付けられている回復キーでボリュームのデータを復元することができます。このバックアップは安全な場所で大切に保管してください。", "", MessageBoxIcon.Asterisk)
					End If
				ElseIf CUInt(omp("ReturnValue")) = &H80310000UI Then
					sharedclass.msgboxex("ロック中のため処理できませんでした。", "ボリュームがロックされているため、バックアップすることができません。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H80070015UI Then
					sharedclass.msgboxex("デバイスの準備ができていません。", "処理中にデバイスが取り外されたか、あるいは、BitLockerの状態が異常です。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H8031005AUI Then
					sharedclass.msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf & "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8の場合は、Pro以上が必要です。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H80070490UI Then
					sharedclass.msgboxex("指定されたロック解除方法は見つかりません。", "ほかのプログラムでこのロック解除方法が変更・削除されたため、処理を実行できませんでした。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H8031003AUI Then
					sharedclass.msgboxex("指定されたロック解除方法はバックアップできません。", "バックアップに使用できるロック解除方式は、外部キーもしくは回復パスワードのみです。", "", MessageBoxIcon.Error)
				Else
					' Unmatched codes are shown in decimal together with the MainForm.GetErrMsg
					' text; for example, a code written as &H80070005 would print as 2147942405.
					sharedclass.msgboxex("問題が発生したため処理できませんでした。", "エラー:" & CUInt(omp("ReturnValue")).ToString & "が発生しました。" & vbCrLf & MainForm.GetErrMsg(CUInt(omp("ReturnValue"))), "", MessageBoxIcon.Error)
				End If

			Catch ex As ManagementException
				sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & ex.Message, "", MessageBoxIcon.Error)
			Catch exp As System.Runtime.InteropServices.COMException
				' Only this COMException code is reported, as another process running a BitLocker
				' operation. Any other COMException is rethrown, which leaves the method before
				' ReloadKeys runs.
				If exp.ErrorCode = -2144272295 Then
					sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Error)
				Else
					Throw exp
				End If
			End Try


			' ReloadKeys sits outside the Try, so it also runs after a failed backup and after any
			' caught error.
			ReloadKeys()
		End Sub

		'AD DSへのバックアップ
		Public Sub BackupADToolStripMenuItemClick(sender As Object, e As EventArgs)
			If Not mf.rwdone Then
				Return
			End If

			If Not (rw.nined AndAlso rw.lank_sp >= 2) Then
				sharedclass.msgboxex("ライセンスされていません", "このソフトウェアは、この機能を使用するようにライセンスされていません。", "", MessageBoxIcon.Error)
				Return
			End If


			If sharedclass.msgboxex("Active Directoryへバックアップを行いますか?", "Active Directoryに現在選択されているロック解除方式の回復情報をバックアップします。バックアップすることで、回復情報が必要になった際、Active Directoryを検索して回復情報を取得することができます。", "", MessageBoxIcon.None, MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.No Then
				Return
			End If

			Try
				Dim mo As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", String.Format("Win32_EncryptableVolume.DeviceID='{0}'", m_volID.Replace("\", "\\")), Nothing)
				Dim mmp As ManagementBaseObject = mo.GetMethodParameters("BackupRecoveryInformationToActiveDirectory")
				' This call makes the same single-selection assumption as the key package backup.
				mmp("VolumeKeyProtectorID") = listViewEx1.SelectedItems(0).Text '複数選択不可なのでいきなり0
				Dim omp As ManagementBaseObject = mo.InvokeMethod("BackupRecoveryInformationToActiveDirectory", mmp, Nothing)

				If CUInt(omp("ReturnValue")) = 0 Then
					sharedclass.msgboxex("Active Directoryにバックアップしました。", "回復情報をActive Directoryにバックアップしました。回復情報が必要になった際は、Active Directory内の回復情報を検索して利用することができます。", "", MessageBoxIcon.Asterisk)
				ElseIf CUInt(omp("ReturnValue")) = 1 Then
					sharedclass.msgboxex("グループポリシーがADへのバックアップを許可していません", "この機能を使用する場合は、グループポリシーでActive Directoryへのバックアップを許可するよう設定する必要があります。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H80310000UI Then
					sharedclass.msgboxex("ロック中のため処理できませんでした。", "ボリュームがロックされているため、バックアップすることができません。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H8007054BUI Then
					sharedclass.msgboxex("AD DCにアクセスできません。", "AD DCにアクセスできないため、バックアップを行うことができません。AD DCにアクセスできる状態にしてから、やり直してください。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H80070015UI Then
					sharedclass.msgboxex("デバイスの準備ができていません。", "処理中にデバイスが取り外されたか、あるいは、BitLockerの状態が異常です。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H8031005AUI Then
					sharedclass.msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf & "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8の場合は、Pro以上が必要です。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H80070490UI Then
					sharedclass.msgboxex("指定されたロック解除方法は見つかりません。", "ほかのプログラムでこのロック解除方法が変更・削除されたため、処理を実行できませんでした。", "", MessageBoxIcon.Error)
				ElseIf CUInt(omp("ReturnValue")) = &H8031003AUI Then
					' The same code gets a different message here than in the key package handler:
					' only recovery passwords are named as eligible for backup.
					sharedclass.msgboxex("指定されたロック解除方法はバックアップできません。", "バックアップできるロック解除方式は、回復パスワードのみです。", "", MessageBoxIcon.Error)
				Else
					sharedclass.msgboxex("問題が発生したため処理できませんでした。", "エラー:" & CUInt(omp("ReturnValue")).ToString & "が発生しました。" & vbCrLf & MainForm.GetErrMsg(CUInt(omp("ReturnValue"))), "", MessageBoxIcon.Error)
				End If

			Catch ex As ManagementException
				sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & ex.Message, "", MessageBoxIcon.Error)
			Catch exp As System.Runtime.InteropServices.COMException
				If exp.ErrorCode = -2144272295 Then
					sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。", "", MessageBoxIcon.Error)
				Else
					Throw exp
				End If
			End Try

			' As in the key package handler, this runs after success and after every caught error,
			' but not after a rethrown COMException.
			ReloadKeys()

		End Sub

		''' <summary>
		''' Forwards to addOrChangeTPM with an empty string. Unlike the other handlers, it does no
		''' mf.rwdone or license check of its own.
		''' </summary>
		Public Sub AddTPMToolStripMenuItemClick(sender As Object, e As EventArgs)
			addOrChangeTPM("")
		End Sub

#End Region

End Class
