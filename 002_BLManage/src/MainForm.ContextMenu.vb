' Context-menu handlers for the volume list that act on the first selected item of listViewEx1.
' The organization-ID handler reads the identification field of the matching
' Win32_EncryptableVolume through WMI, lets the user edit it, writes it back and then reloads the
' list. The configuration handler opens RegConfForm only when the state held in rw allows it. The
' protection handlers call EnableBitLocker or DisableBitLocker, and only on success launch
' fvenotify.exe and report the result.
Imports System.Management
Imports System.Windows.Forms
Imports ixnono.mb.sharedclass
Imports Util.ListViewExpander
Imports System.IO
Imports Microsoft.Win32
Imports ixnono.userreg_sub

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

	Public Sub ChangeIDToolStripMenuItemClick(sender As Object, e As EventArgs)
		Try
			' A selected item is required. Its text is used as the DeviceID inside a quoted WMI
			' object path, so each backslash is doubled to survive path parsing.
			Dim disk As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & listViewEx1.SelectedItems(0).Text.Replace("\", "\\") & "'", Nothing)
			Dim inParams1 As ManagementBaseObject
			Dim outParams1 As ManagementBaseObject
			inParams1 = disk.GetMethodParameters("GetIdentificationField")
			outParams1 = disk.InvokeMethod("GetIdentificationField", inParams1, Nothing)
			' Zero and the two other listed codes all lead to the edit prompt, which is pre-filled
			' with the current IdentificationField. Every other code only reports a read failure.
			If CUInt(outParams1("ReturnValue")) = 0 Or CUInt(outParams1("ReturnValue")) = &H80070490UI Or CUInt(outParams1("ReturnValue")) = &HC0000225UI Then
				' 0 = 成功
				Dim newid As String = inbox("組織ID", "現在設定されている組織IDです。変更する場合は変更後のIDを入力し[OK]を押します。[キャンセル]で変更しません。", CStr(outParams1("IdentificationField")), False, "組織IDは設定されていません。")
				' Cancelling leaves through Exit Try, so nothing is written, but ReloadBitLocker
				' below still runs.
				If Canceled Then
					Exit Try
				End If
				' A fresh parameter object is fetched for the setter rather than reusing the
				' getter's.
				inParams1 = disk.GetMethodParameters("SetIdentificationField")
				inParams1("IdentificationField") = newid
				outParams1 = disk.InvokeMethod("SetIdentificationField", inParams1, Nothing)
				If CUInt(outParams1("ReturnValue")) = 0 Then
					' 0 = 成功
					msgboxex("設定しました。", "組織IDを設定しました。新しい組織IDに基づいて、データ回復エージェントなどの機能が実行されます。", "", MessageBoxIcon.Information)
				ElseIf CUInt(outParams1("ReturnValue")) = &H8031005AUI Then
					msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf & "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8の場合は、Pro以上が必要です。", "", MessageBoxIcon.Error)
				ElseIf CUInt(outParams1("ReturnValue")) = &H80310000UI Then
					msgboxex("ロック中のため利用できません", "このボリュームはロックされているため、この機能を利用できません。", "", MessageBoxIcon.Error)
				ElseIf CUInt(outParams1("ReturnValue")) = &H80310001UI Then
					msgboxex("暗号化されていないボリュームでは利用できません。", "このボリュームは暗号化されていないため、利用できません。", "", MessageBoxIcon.Error)
				ElseIf CUInt(outParams1("ReturnValue")) = &H80070013UI Then
					msgboxex("このデバイスには書き込みできません。", "指定されたボリュームは読み取り専用に設定されています。書き込みを伴う操作を実行できません。", "", MessageBoxIcon.Error)
				Else
					' Codes not listed above are shown as decimal numbers, followed by the text
					' GetErrMsg returns for them.
					msgboxex("組織IDを設定できませんでした", "エラー:" & CUInt(outParams1("ReturnValue")).ToString() & "が発生しました。" & vbCrLf & GetErrMsg(CUInt(outParams1("ReturnValue"))), "", MessageBoxIcon.Error)
				End If
			ElseIf CUInt(outParams1("ReturnValue")) = &H80310000UI Then
				msgboxex("ロック中のため利用できません", "このボリュームはロックされているため、この機能を利用できません。", "", MessageBoxIcon.Error)
			ElseIf CUInt(outParams1("ReturnValue")) = &H80310001UI Then
				msgboxex("暗号化されていないボリュームでは利用できません。", "このボリュームは暗号化されていないため、利用できません。", "", MessageBoxIcon.Error)
			ElseIf CUInt(outParams1("ReturnValue")) = &H80310008UI Then
				msgboxex("暗号化されていないボリュームでは利用できません。", "このボリュームは暗号化されていないため、利用できません。", "", MessageBoxIcon.Error)
			Else
				msgboxex("組織IDを取得できませんでした", "エラー:" & CUInt(outParams1("ReturnValue")).ToString() & "が発生しました。" & vbCrLf & GetErrMsg(CUInt(outParams1("ReturnValue"))), "", MessageBoxIcon.Error)
			End If
		Catch ex As ManagementException
			' Only WMI errors and a drive that no longer exists are caught here; any other
			' exception propagates.
			msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & ex.Message, "", MessageBoxIcon.Error)
		Catch ex2 As FileNotFoundException
			msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Error)
		End Try
		' This runs after every branch, including cancel and caught errors, so the list always
		' reflects the volume's current state.
		ReloadBitLocker()
	End Sub

	Public Sub RegConfToolToolStripMenuItemClick(sender As Object, e As EventArgs)
		' The handler does nothing until rwdone is True.
		If rwdone = False Then
			Return
		End If
		' Both conditions must hold. For example, nined True with lank_sp 1 still shows the
		' unlicensed message.
		If (rw.nined = False OrElse rw.lank_sp < 2) Then
			msgboxex("ライセンスされていません", "このソフトウェアは、この機能を使用するようにライセンスされていません。", "", MessageBoxIcon.Error)
			Return
		End If
		Dim f As New RegConfForm
		' The dialog receives the same rw instance and is shown modally.
		f.rw = rw
		f.ShowDialog()
	End Sub

	Public Sub EnableProtectToolStripMenuItemClick(sender As Object, e As EventArgs)
		' fvenotify.exe is started only when EnableBitLocker reports success, and it receives the
		' selected item's text as its argument.
		If EnableBitLocker() Then
			Process.Start("fvenotify.exe", listViewEx1.SelectedItems(0).Text)
			msgboxex("ボリュームの保護を再開しました", "次回以降、ボリュームにアクセスするには、ロック解除が必要になりました。", "", MessageBoxIcon.Information)
		End If
	End Sub

	Public Sub DisableProtectToolStripMenuItemClick(sender As Object, e As EventArgs)
		' Any answer other than Yes aborts before DisableBitLocker is called.
		If msgboxex("ボリュームの保護を中断してもよろしいですか?", "ボリュームの保護を中断することにより、ロック解除を行うことなく、データにアクセスできる状態になります。", "", MessageBoxIcon.Exclamation, MessageBoxButtons.YesNo) <> DialogResult.Yes Then
			Return
		End If
		If DisableBitLocker() Then
			Process.Start("fvenotify.exe", listViewEx1.SelectedItems(0).Text)
			msgboxex("ボリュームの保護を中断しました", "ロック解除を行うことなく、データにアクセスできる状態になりました。", "", MessageBoxIcon.Information)
		End If
	End Sub

End Class
