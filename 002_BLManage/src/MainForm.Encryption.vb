' Drives BitLocker on the volume selected in listViewEx1 through the Win32_EncryptableVolume WMI
' class. Button3Click reads the volume's key-protector, conversion and protection state, then
' walks the user through a chain of selectform dialogs that build up the Encrypt call's flags,
' method number and confirmation text before invoking it. DisableBitLocker and EnableBitLocker
' toggle key protectors and are called from Button3Click at set points. Button4Click decrypts.
' Every path works on SelectedItems(0), so each handler requires exactly one selected row, and
' ReloadBitLocker refreshes the view after changes.
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Management
Imports System.Security.Cryptography.X509Certificates
Imports ixnono
Imports ixnono.mb



Partial Public Class MainForm
	Inherits Form


#Region "暗号化ボタン"
	''' <summary>
	''' Every early Return leaves the volume untouched, except after EnableBitLocker runs in the
	''' protection-only branch.
	''' </summary>
	Sub Button3Click(sender As Object, e As EventArgs)
		If Me.listViewEx1.SelectedItems.Count = 1 Then


		'---ロック解除方法が設定されていない場合、それを設定できる画面を起動---
			Dim EnableAfterWeTurnOff As Boolean = False
			' Set when the user picks the option that turns protection on and also encrypts;
			' EnableBitLocker then runs after the final confirmation and before Encrypt.
			Dim EnableFirst As Boolean = False
			' Extra dialogs for cipher and key-size choice appear only when this is True.
			Dim ShowShiftOptions As Boolean = False
			Dim sf As ixnono.mb.selectform
			
			' The Shift key is sampled once here, so holding Shift when the button is clicked is
			' what unlocks the extra method and key-size prompts.
			If rw.nined And rwdone And (rw.nined AndAlso rw.lank_sp >= 2) Then
				ShowShiftOptions = My.Computer.Keyboard.ShiftKeyDown
			End If
			
			'Pre-encrypt:
			'https://support.microsoft.com/en-us/help/4057282/bitlocker-and-scripting-to-prepare-devices-for-hardware-based-encrypti
			
			
			Try
				' Backslashes in the device ID are doubled because the WMI object path treats
				' backslash as an escape character.
				Dim manageObject As Management.ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.listViewEx1.SelectedItems(0).Text.Replace("\", "\\") & "'", Nothing)

				Dim inParams As ManagementBaseObject
				inParams = manageObject.GetMethodParameters("IsKeyProtectorAvailable")
				Dim outParams As ManagementBaseObject
				outParams = manageObject.InvokeMethod("IsKeyProtectorAvailable", inParams, Nothing)
				
				
				' A non-zero return from IsKeyProtectorAvailable skips all state checks silently
				' and goes straight to the encryption-mode dialogs.
				If CUInt(outParams("ReturnValue")) = 0 Then

					Dim keyprotavailable As Boolean = CBool(outParams("IsKeyProtectorAvailable"))
					' GetConversionStatus and GetProtectionStatus each abort with ShowError on a
					' non-zero return, so both states are known before any branch below is chosen.
					outParams = manageObject.InvokeMethod("GetConversionStatus", Nothing, Nothing)
					If CUInt(outParams("ReturnValue")) <> 0 Then
						ShowError(CUInt(outParams("ReturnValue")))
						Return
					End If
					Dim ConversionState As Integer
					ConversionState = CInt(outParams("ConversionStatus"))
					
					outParams = manageObject.InvokeMethod("GetProtectionStatus", Nothing, Nothing)
					If CUInt(outParams("ReturnValue")) <> 0 Then
						ShowError(CUInt(outParams("ReturnValue")))
						Return
					End If
					Dim ProtectionState As Integer
					ProtectionState = CInt(outParams("ProtectionStatus"))
					
					' No unlock method exists yet, so only a fully decrypted volume (conversion 0)
					' is offered pre-encryption; a partly converted one falls through with no
					' prompt.
					If keyprotavailable = False Then
						If ConversionState = 0 Then

							If ixnono.mb.sharedclass.msgboxex("ボリュームの事前暗号化を行いますか?","ロック解除方法を設定する前に、予め暗号化処理を行うことが可能です。" & vbCrLf & "予め暗号化処理を行うことで、ロック解除方法を設定して保護を有効にする際にかかる時間が短縮されます。","",MessageBoxIcon.Information, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
								Return
							End If

							' Marks the pre-encryption path: the system-test prompt is skipped and
							' DisableBitLocker must succeed before Encrypt is called.
							EnableAfterWeTurnOff = True
					
						End If
						
					Else
						' Protection is off but conversion has started or finished, so the user
						' can just turn protection on, do both, or encrypt only.
						If ProtectionState = 0 And ConversionState <> 0 Then
							
							sf = New mb.selectform
							sf.Title = "暗号化処理"
							sf.Body = "保護の状態をどのようにしますか?"
							sf.btn1Visible = True
							sf.btn1Text = "保護を有効にする"
							sf.btn1Note = "キーの保護を有効にします。これにより、第三者がデータに不正にアクセスできなくなります。"
							sf.btn2Visible = True
							sf.btn2Text = "保護を有効にして暗号化も実行する"
							sf.btn2Note = "暗号化処理を行う際に、キーの保護も有効にします。これにより、第三者がデータに不正にアクセスできなくなります。"
							sf.btn3Visible = True
							sf.btn3Text = "保護を無効にしたまま暗号化のみ実行する"
							sf.btn3Note = "暗号化処理のみを行い、キーの保護は有効にしません。これにより、ドライブのロックが行われず、第三者がデータにアクセスすることが容易になります。"
							sf.showcancel = True
							' go returns the 1-based button index, or -1 for cancel.
							Select Case sf.go
								Case 2
									EnableFirst = True
								' Encrypt-only needs no extra step; execution continues into the
								' mode dialogs with protection left as it is.
								Case 3
									
								Case 1
									If EnableBitLocker = True Then
										sharedclass.msgboxex("ボリュームの保護を有効にしました", "次回以降、ボリュームにアクセスするには、ロック解除が必要になりました。","",MessageBoxIcon.Information)
									End If
									Return
								Case -1
									Return
							End Select
						End If
					End If
				End If
			Catch wmiInvocationException As ManagementException
				sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & wmiInvocationException.Message,"",MessageBoxIcon.Error)
				Return
			Catch notFoundException As IO.FileNotFoundException
				sharedclass.msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。","",MessageBoxIcon.Error)
				Return
			End Try

		'---ボリュームの使用領域のみ暗号化するかどうかを選択---
			Dim bitmask As Boolean = False
			Dim encryptmsg1 As String = ""
			Dim encryptmsg2 As String = ""
			' sf is reused for each dialog, so a fresh selectform is created each time instead of
			' carrying over earlier button settings.
			sf = New mb.selectform
			sf.Title = "BitLockerの暗号化方式の指定"
			sf.btn1Visible = True
			sf.btn1Text = "使用領域のみ暗号化する"
			sf.btn1Note = "現在使用している領域のみ暗号化します。暗号化に時間がかからないため、新しいデバイスで最適です。ただし、削除されたファイルは暗号化されません。"
			' Disables the used-space option on OS major below 6 or on 6.0 and 6.1; for example
			' 6.1 is disabled and 6.2 is allowed.
			if (Environment.OSVersion.Version.Major < 6 Or (Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor <= 1)) Then
				sf.btn1Note = "Windows7以前のOSでは、使用領域のみ暗号化するオプションは利用できません。常にすべての領域を暗号化します。"
				sf.btn1Enabled = False
			End If
			sf.btn2Visible = True
			sf.btn2Text = "すべての領域を暗号化する"
			sf.btn2Note = "すべての領域を暗号化します。削除されたファイルも暗号化されるため、すでに使用しているデバイスに最適ですが、時間がかかります。"
			sf.btn3Visible = False
			sf.showcancel = True
			sf.Body = "どのように暗号化しますか?"

			' bitmask later becomes EncryptionFlags = 1; encryptmsg1 builds the confirmation text
			' that the later dialogs prepend to.
			Select Case sf.go
			
				Case 1
					encryptmsg1 = "ボリュームの使用領域のみ暗号化します。"
					bitmask = True

				Case 2
					encryptmsg1 = "ボリューム全体を暗号化します。"
					bitmask = False

				Case -1
					Return
			End Select

	'---ボリュームの暗号化方式を指定(AES-XTS(新方式)、AES-CBC(互換方式)---
			'https://technet.microsoft.com/ja-jp/library/hh824822.aspx
		Dim encryption As Integer = -1
		' Added to encryption before it is sent: 0 selects the 128-bit variant and 1 the 256-bit
		' variant of the chosen cipher.
		Dim updowngrade As Integer = 0
		' Name of the WMI method to invoke; the system-test dialog may switch it to
		' EncryptAfterHardwareTest.
		Dim Encryptstate As String = "Encrypt"
			' The build number of fvenotify.exe in the system directory decides which cipher
			' choices are offered; if the file is missing, no cipher prompt appears and encryption
			' stays -1.
			Dim fvenotifypath As String = System.IO.Path.Combine(Environment.SystemDirectory ,"fvenotify.exe")
			If IO.File.Exists(fvenotifypath) Then
				Dim v As FileVersionInfo
				v = FileVersionInfo.GetVersionInfo(fvenotifypath)
				
				' Policy values under the FVE key are read next, so a configured policy can
				' override or suppress the XTS/CBC prompt.
				If v.FileBuildPart > 10576 Then
					'supports XTS-AES
					Dim FVERK As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\FVE",  False)
					' Set to False once a per-group XTS policy value is found, which then supplies
					' encryption directly.
					Dim canuseadvanced As Boolean = True
					If FVERK IsNot Nothing Then
					For Each skname As String In FVERK.GetValueNames
						Try
							' The policy value name is built from the selected item's group Tag; a
							' match ends the loop, so values listed after it are never read.
							If skname.ToLower = ("EncryptionMethodWithXts" & CStr(listViewEx1.SelectedItems(0).Group.Tag)).ToLower Then
								encryption = CInt(FVERK.GetValue(skname))
								canuseadvanced = False
								Exit For
							ElseIf skname.ToLower = "EncryptionMethodNoDiffuser".ToLower Then
							'ディフューザーを使わない場合、128ビット暗号化モードに関わらず256ビットモードになる。
								Dim encryption1 As Integer = CInt(FVERK.GetValue(skname))
								' A NoDiffuser policy of 4 switches to the 256-bit variant.
								If encryption1 = 4 Then
									updowngrade = 1
								End If
							End If
							' Only consulted while updowngrade is still 0, so an earlier
							' NoDiffuser value of 4 takes precedence; values 2 or 4 select
							' 256-bit.
							If skname.ToLower = "EncryptionMethod".ToLower Then
								Dim encryption1 As Integer = CInt(FVERK.GetValue(skname))
								If updowngrade = 0 Then
									If encryption1 = 4 Or encryption1 = 2 Then
										updowngrade = 1
									End If
								End If
							End If
						Catch formatEx As FormatException
							
						End Try
						
					Next
					FVERK.Close()
					End If
					' Shift still forces this prompt even when a policy value was found, and the
					' user's choice replaces the policy-supplied method.
					If canuseadvanced Or ShowShiftOptions Then
						sf = New mb.selectform
						sf.Title = "BitLockerの暗号化方式の指定"
						sf.Body = "Windows 10 1511以降では新しい暗号化モードが追加されました。使用するモードを選択してください。"
						sf.btn1Visible = True
						sf.btn1Text = "AES-XTS(新方式)"
						sf.btn1Note = "Windows 10 1511以降でのみ利用可能な方式で暗号化します。このPCでのみ使用するドライブに推奨されます。"
						sf.btn2Visible = True
						sf.btn2Text = "AES-CBC(互換方式)"
						sf.btn2Note = "従来のバージョンで利用可能な方式で暗号化します。ほかのPCでも利用するドライブに推奨されます。"
						sf.btn3Visible = false
						sf.showcancel = True
		
						' Base numbers are 6 for AES-XTS and 3 for AES-CBC; with updowngrade 1
						' these become 7 and 4 in the WMI call.
						Select Case sf.go
							Case 1
								encryptmsg1 = "AES-XTS方式で" & encryptmsg1
								encryption = 6
		
							Case 2
								encryptmsg1 = "AES-CBC方式で" & encryptmsg1
								encryption = 3
		
							Case -1
								Return
								
						End Select
					End If

				ElseIf v.FileBuildPart < 9600 Then
					' Shown only with Shift held on this older branch; otherwise encryption stays
					' -1 and no method is passed.
					If ShowShiftOptions Then
						sf = New mb.selectform
						sf.Title = "BitLockerの暗号化方式の指定"
						sf.Body = "使用するモードを選択してください。"
						sf.btn1Visible = True
						sf.btn1Text = "ディフューザー付きAES-CBC"
						sf.btn1Note = "ディフューザーを使用します。Windows 8.1以降ではこの方式での新規作成はできません(作成済みドライブは使用可能)"
						sf.btn2Visible = True
						sf.btn2Text = "AES-CBC"
						sf.btn2Note = "ディフューザーを使用しません"
						sf.btn3Visible = False
						sf.showcancel = True

						Select Case sf.go
							Case 1
								encryptmsg1 = "ディフューザー付きAES-CBC方式で" & encryptmsg1
								encryption = 1
							Case 2
								encryptmsg1 = "AES-CBC方式で" & encryptmsg1
								encryption = 3
							Case -1
								Return
						End Select
					End If

				End If
			End If
			' Explicit key size overrides whatever the policy loop set in updowngrade; it only
			' reaches WMI when encryption was set above.
			If ShowShiftOptions Then
			sf = New mb.selectform
			sf.Title = "BitLockerの暗号化方式の指定"
			sf.Body = "使用するモードを選択してください。"
			sf.btn1Visible = True
			sf.btn1Text = "128bitのキーを使用する"
			sf.btn1Note = ""
			sf.btn2Visible = True
			sf.btn2Text = "256bitのキーを使用する"
			sf.btn2Note = ""
			sf.btn3Visible = false
			sf.showcancel = True

			Select Case sf.go
				Case 1
					encryptmsg1 = "128bitの" & encryptmsg1
					updowngrade = 0
				Case 2
					encryptmsg1 = "256bitの" & encryptmsg1
					updowngrade = 1
				Case -1
					Return
			End Select
			End If
			


		'---システムドライブの場合は、予めシステムテストを行うことを提案/システム破壊のリスクがあるが、暗号化もできる(復号化もできる)---
		If Me.listViewEx1.SelectedItems(0).Group Is Me.listViewEx1.Groups(0) And Not EnableAfterWeTurnOff Then
				' Group(0) of the list view is treated as the system-drive group; pre-encryption
				' already handled its own flow, so it is excluded here.
				sf = New mb.selectform
				sf.Title = "BitLockerのシステムテスト"
				sf.btn1Visible = True
				sf.btn1Text = "システムテストを行ってから暗号化する(推奨)"
				sf.btn1Note = "お使いのコンピュータでBitlockerが正常に動作するかを確認してから、暗号化を実行します。"
				sf.btn2Visible = True
				sf.btn2Text = "今すぐ暗号化する"
				sf.btn2Note = "システムテストを実行せずに、暗号化を実行します。Bltlockerが正常に動作せず、データを失う可能性があります。"
				sf.btn3Visible = False
				sf.showcancel = True
				sf.Body = "システムドライブを暗号化しようとしています。暗号化の前にシステムテストを実行できます。システムテストを実行することにより、お使いのPCがBitLockerと互換性があるかを確認することができます。"

				' Choosing the test switches the WMI method to EncryptAfterHardwareTest, so
				' encryption starts only after a reboot.
				Select Case sf.go
					Case 1
						encryptmsg2 = "ただし、システムテストを実行するためには、PCを再起動する必要があります。PCを再起動後、暗号化処理が開始されます。"
						Encryptstate = "EncryptAfterHardwareTest"

					Case 2
						encryptmsg2 = "システムテストは実行されません。次回起動時にBitlockerのロックを解除できずにデータを失う可能性があります。"
						Encryptstate = "Encrypt"

					Case -1
						Return
				End Select
		End If

			' encryptmsg1 now carries the cipher and key-size prefixes, for example the 256-bit
			' AES-XTS text for a used-space choice.
			If sharedclass.msgboxex("ボリュームを暗号化してもよろしいですか?", encryptmsg1 & "暗号化には時間がかかる可能性がありますが、システムは利用できます。" & encryptmsg2 & "","", MessageBoxIcon.Information, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
				Return
			End If
			
			
			
			' Pre-encryption needs key protectors disabled first; if DisableBitLocker fails, its
			' own error dialog has already been shown.
			If EnableAfterWeTurnOff AndAlso Not DisableBitLocker Then
				Return
			End If
			
			' Protection is enabled before encrypting so that Encrypt runs on an already protected
			' volume.
			If EnableFirst =True Then
				If Not EnableBitLocker Then
					Return
				End If
			End If
			
			
			
			Try
			'https://msdn.microsoft.com/en-us/library/aa376434%28v=vs.85%29.aspx
				Dim manageObject As Management.ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.listViewEx1.SelectedItems(0).Text.Replace("\", "\\") & "'", Nothing)

				Dim inParams As ManagementBaseObject
				' Parameters are fetched for whichever method Encryptstate names, so they match
				' Encrypt or EncryptAfterHardwareTest.
				inParams = manageObject.GetMethodParameters(Encryptstate)
				If bitmask = True Then
					' Flag 1 asks for used-space-only encryption; when it is left unset, the whole
					' volume is encrypted.
					inParams("EncryptionFlags") = 1
				End If
				If encryption > 0 Then
					' Skipped when no cipher was chosen (-1), leaving the method to WMI; for
					' example AES-CBC with 256-bit sends 3 + 1 = 4.
					inParams("EncryptionMethod") = encryption + updowngrade
				End If
				Dim outParams As ManagementBaseObject
				outParams = manageObject.InvokeMethod(Encryptstate, inParams, Nothing)
				' Each specific return code below gets a tailored message matching its meaning;
				' any other code goes to ShowError.
				If CUInt(outParams("ReturnValue")) = 0 Then
					System.Diagnostics.Process.Start("fvenotify.exe", Me.listViewEx1.SelectedItems(0).Text)
				ElseIf CUInt(outParams("ReturnValue")) = 2150694958 Then
					sharedclass.msgboxex("先にロック解除方法を設定してください。", "ロック解除方法を先に設定しないと、暗号化を行うことができません。先にロック解除方法を指定してから、やり直してください。","",MessageBoxIcon.Warning)
				ElseIf CUInt(outParams("ReturnValue")) = 2150695077 Then
					sharedclass.msgboxex("この方式では暗号化できません。", "このドライブは、""使用領域のみ暗号化する""以外の方法では暗号化できません。","",MessageBoxIcon.Error)
				ElseIf CUInt(outParams("ReturnValue")) = 2150694969 Then
					sharedclass.msgboxex("すでに暗号化されています。", "このボリュームはすでに暗号化されているため、システムテストを実行できません。システムテストを実行するには、ボリュームを復号化する必要があります。","",MessageBoxIcon.Error)
				Else
					ShowError(CUInt(outParams("ReturnValue")))
				End If
			Catch wmiInvocationException As ManagementException
				sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & wmiInvocationException.Message,"",MessageBoxIcon.Error)
			Catch comEx As System.Runtime.InteropServices.COMException
				' Only the busy-process code is handled; any other COM error is rethrown to the
				' caller.
				If comEx.ErrorCode = -2144272295 Then
					sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。","",MessageBoxIcon.Error)
				Else
					Throw comEx
				End If
			End Try
			' Runs after success and after handled errors alike, so the list reflects the volume's
			' current state either way.
			ReloadBitLocker
		End If
	End Sub
	
#End Region

#Region "Disable BitLocker"
	''' <summary>
	''' Returns True only when DisableKeyProtectors reports 0; every error path shows a message and
	''' ends in False.
	''' </summary>
	Function DisableBitLocker() As Boolean
		Try
			Dim manageObject As Management.ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.listViewEx1.SelectedItems(0).Text.Replace("\", "\\") & "'", Nothing)
			Dim outParams As ManagementBaseObject
			outParams = manageObject.InvokeMethod("DisableKeyProtectors", Nothing, Nothing)
			' The view is refreshed only on success.
			If CUInt(outParams("ReturnValue")) = 0 Then
				ReloadBitLocker
				Return True
			Else
				ShowError(CUInt(outParams("ReturnValue")))
				Return False
			End If
		Catch wmiInvocationException As ManagementException
			sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & wmiInvocationException.Message,"",MessageBoxIcon.Error)
		Catch comEx As System.Runtime.InteropServices.COMException
			If comEx.ErrorCode = -2144272295 Then
				sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。","",MessageBoxIcon.Error)
			ElseIf comEx.ErrorCode = -2144272294 Then
				sharedclass.msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf & "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8の場合は、Pro以上が必要です。","",MessageBoxIcon.Error)
			Else
				Throw comEx
			End If
		End Try
		' Reached after a caught ManagementException or a handled COM error code.
		Return False
	End Function
#End Region

#Region "Enable BitLocker"
	''' <summary>
	''' Mirrors DisableBitLocker with EnableKeyProtectors; both missing-protector codes show the
	''' same warning and then fall through to the final False.
	''' </summary>
	Function EnableBitLocker() As Boolean
	'https://msdn.microsoft.com/en-us/library/ee728190%28v=vs.85%29.aspx
		Try
			Dim manageObject As Management.ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.listViewEx1.SelectedItems(0).Text.Replace("\", "\\") & "'", Nothing)
			Dim outParams As ManagementBaseObject
			outParams = manageObject.InvokeMethod("EnableKeyProtectors", Nothing, Nothing)
			If CUInt(outParams("ReturnValue")) = 0 Then
				ReloadBitLocker
				Return True
			ElseIf CUInt(outParams("ReturnValue")) = 2150694919 Then
				sharedclass.msgboxex("先にロック解除方法を設定してください。", "ロック解除方法を先に設定しないと、保護を有効にすることができません。先にロック解除方法を指定してから、やり直してください。","",MessageBoxIcon.Warning)
			ElseIf CUInt(outParams("ReturnValue")) = 2150694913 Then
				sharedclass.msgboxex("先にロック解除方法を設定してください。", "ロック解除方法を先に設定しないと、保護を有効にすることができません。先にロック解除方法を指定してから、やり直してください。","",MessageBoxIcon.Warning)
			Else
				ShowError(CUInt(outParams("ReturnValue")))
				Return False
			End If
		Catch wmiInvocationException As ManagementException
			sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & wmiInvocationException.Message,"",MessageBoxIcon.Error)
		Catch comEx As System.Runtime.InteropServices.COMException
			If comEx.ErrorCode = -2144272295 Then
				sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。","",MessageBoxIcon.Error)
			ElseIf comEx.ErrorCode = -2144272294 Then
				sharedclass.msgboxex("このOSではBitLockerのこの機能はサポートされていません。", "BitLockerのこの機能を使用するには、上位のエディションにアップグレードする必要があります。" & vbCrLf & "Windows VistaまたはWindows 7の場合は、UltimateまたはEnterpriseが、Windows 8の場合は、Pro以上が必要です。","",MessageBoxIcon.Error)
			Else
				Throw comEx
			End If
		End Try
		' Shared False result for the two warning codes and the handled exceptions.
		Return false
	End Function
#End Region

#Region "復号化ボタン"
	''' <summary>
	''' Asks for confirmation, then calls Decrypt on the selected volume; the warning states that
	''' all unlock methods are removed.
	''' </summary>
	Sub Button4Click(sender As Object, e As EventArgs)
	'Decrypt
		If Me.listViewEx1.SelectedItems.Count = 1 Then
			If sharedclass.msgboxex("ボリュームを復号化してもよろしいですか?", "復号化することにより、ボリュームのデータは保護されなくなり、だれでもアクセスできる状態になります。また、ロック解除方式はすべて削除されます。復号化処理には時間がかかる可能性がありますが、システムは使用できます。","", MessageBoxIcon.Warning, MessageBoxButtons.YesNo)  = Windows.Forms.DialogResult.No Then
				Return
			End If
			Try
				' Same escaped DeviceID path as in the other handlers, so the selected row must
				' hold a volume device ID.
				Dim manageObject As Management.ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & Me.listViewEx1.SelectedItems(0).Text.Replace("\", "\\") & "'", Nothing)
				Dim outParams As ManagementBaseObject
				outParams = manageObject.InvokeMethod("Decrypt", Nothing, Nothing)
				If CUInt(outParams("ReturnValue")) = 0 Then
					System.Diagnostics.Process.Start("fvenotify.exe", Me.listViewEx1.SelectedItems(0).Text)
				ElseIf CUInt(outParams("ReturnValue")) = 2150694953 Then
					sharedclass.msgboxex("先に自動ロック解除を無効にしてください。", "自動ロック解除が有効になっていると、ボリュームを復号化することができません。お手数でも、先に自動ロック解除を無効にしてから、やり直してください。","",MessageBoxIcon.Warning)
				Else
					ShowError(CUInt(outParams("ReturnValue")))
				End If
			Catch wmiInvocationException As ManagementException
				sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & wmiInvocationException.Message,"",MessageBoxIcon.Error)
			Catch comEx As System.Runtime.InteropServices.COMException
				If comEx.ErrorCode = -2144272295 Then
					sharedclass.msgboxex("ほかのプロセスでBitLockerの処理を実行中です。", "バックグラウンドでBitLockerドライブ暗号化ウィザードなどが起動していると、処理を行うことができません。BitLockerドライブ暗号化ウィザードなどを終了してから、再度操作を行ってください。","",MessageBoxIcon.Error)
				Else
					Throw comEx
				End If
			End Try
			' Refreshes after success or a handled error; a rethrown COM error skips this refresh.
			ReloadBitLocker
		End If
	End Sub
	
#End Region

End Class
