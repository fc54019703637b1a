' Locks and unlocks encryptable volumes through the WMI Win32_EncryptableVolume class, keeps the
' volume buttons and context-menu items in step with the list selection, and runs a licence check
' at startup. A BackgroundWorker does the one-time setup and a background authorization off the UI
' thread. Its completion handler then shows the agreement, expiry and ID-entry dialogs, sets
' rwdone, and refreshes the title and menu through checkLic and ChangeTitle. rwdone gates the
' version dialog text and the title suffix until the worker finishes or reports progress. Closing
' the form sets isClosed, so completion exits the application instead of showing dialogs.
Imports System.ComponentModel
Imports System.IO
Imports System.Management
Imports UtilSuite.Tools
Imports ixnono
Imports ixnono.mb

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tries to unlock volume vol with an external key file found in folder filepath, and returns
    ''' True only when an unlock call returns 0. For each protector it derives a file name; if that
    ''' file exists, it reads the key from the file and passes it to UnlockWithExternalKey, stopping
    ''' at the first success. On failure it picks one of three messages. WMI errors and a drive that
    ''' has disappeared are shown to the user and yield False.
    ''' </summary>
    Public Function UnlockExmentalKey(ByVal vol As String, ByVal filepath As String) As Boolean
        Try
            ' Backslashes in the device ID are doubled because the WMI object path puts the ID in
            ' a quoted literal where backslash escapes, so a single "\" in the list text becomes
            ' "\\" here.
            Dim objMEVolume As ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & vol.Replace("\", "\\") & "'", Nothing)
            Dim objMEParams, objMEResult As ManagementBaseObject
            objMEParams = objMEVolume.GetMethodParameters("GetKeyProtectors")
            ' Restricts the listing to protector type 2, and each returned ID is then handled as
            ' an external key, so protectors of other kinds are never tried.
            objMEParams("KeyProtectorType") = 2
            objMEResult = objMEVolume.InvokeMethod("GetKeyProtectors", objMEParams, Nothing)
            If (CUInt(objMEResult("ReturnValue")) = 0) Then
                Dim fileName As String = ""
                Dim UnlockSuccess As Boolean = False
                Dim keys() As String
                Dim KeyFileExist As Boolean = False
                ' If the array is empty the loop does nothing, UnlockSuccess stays False, and the
                ' "no external key" message is chosen.
                keys = CType(objMEResult("VolumeKeyProtectorID"), String())
                For Each guid In keys
                    objMEParams = objMEVolume.GetMethodParameters("GetExternalKeyFileName")
                    objMEParams("VolumeKeyProtectorID") = guid
                    objMEResult = objMEVolume.InvokeMethod("GetExternalKeyFileName", objMEParams, Nothing)
                    If (CUInt(objMEResult("ReturnValue")) = 0) Then
                        fileName = objMEResult("FileName")
                    Else
                        ' When the provider gives no file name, one is built from the protector ID
                        ' by dropping its first and last characters and appending .bek; for
                        ' example an ID "{1234}" yields "1234.bek".
                        fileName = guid.Remove(guid.Length - 1).Substring(1) & ".bek"
                    End If
                    If My.Computer.FileSystem.FileExists(filepath & "\" & fileName) Then
                        ' Records that at least one candidate file existed, which later separates
                        ' "no usable key in this folder" from "keys found but none unlocked".
                        KeyFileExist = True
                        objMEParams = objMEVolume.GetMethodParameters("GetExternalKeyFromFile")
                        objMEParams("PathWithFileName") = filepath & "\" & fileName
                        objMEResult = objMEVolume.InvokeMethod("GetExternalKeyFromFile", objMEParams, Nothing)
                        ' Each WMI step signals success with ReturnValue 0; any nonzero value
                        ' quietly moves on to the next protector.
                        If (CUInt(objMEResult("ReturnValue")) = 0) Then
                            objMEParams = objMEVolume.GetMethodParameters("UnlockWithExternalKey")
                            objMEParams("ExternalKey") = objMEResult("ExternalKey")
                            objMEResult = objMEVolume.InvokeMethod("UnlockWithExternalKey", objMEParams, Nothing)
                            If (CUInt(objMEResult("ReturnValue")) = 0) Then
                                UnlockSuccess = True
                                Exit For
                            End If
                        End If
                    End If
                Next
                ' The message order is: no type-2 protectors at all, then no matching file found,
                ' otherwise files found that failed to unlock.
                If Not UnlockSuccess Then
                    If keys.Length = 0 Then
                        sharedclass.msgboxex("ロックを解除できませんでした", "ロック解除方法に、外部キーは存在しません。ほかの方法でロックを解除する必要があります。", "", MessageBoxIcon.Hand)
                    ElseIf KeyFileExist = False Then
                        sharedclass.msgboxex("ロックを解除できませんでした", "指定したパスには、利用できる外部キーが存在しませんでした。", "", MessageBoxIcon.Hand)
                    Else
                        sharedclass.msgboxex("ロックを解除できませんでした", "指定したパスに存在する外部キーでは、ロックを解除できませんでした。", "", MessageBoxIcon.Hand)
                    End If
                    Return False
                End If
                ' Reads SelectedItems(0), so a list selection must exist when an unlock succeeds.
                Process.Start("fvenotify.exe", listViewEx1.SelectedItems(0).Text)
                Return True
            Else
                ' Reached when GetKeyProtectors itself fails; the code is shown as an unsigned
                ' number with GetErrMsg text, and control falls through to Return False.
                sharedclass.msgboxex("キー一覧を取得できません", "エラー:" & CUInt(objMEResult("ReturnValue")).ToString & "が発生しました。" & vbCrLf & GetErrMsg(objMEResult("ReturnValue")), "", MessageBoxIcon.Hand)
            End If
        Catch excep As ManagementException
            ' ManagementException covers failures of the WMI call itself, while
            ' FileNotFoundException is treated as the drive having been removed.
            sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & excep.Message, "", MessageBoxIcon.Hand)
        Catch excep As System.IO.FileNotFoundException
            sharedclass.msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Hand)
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Locks the single selected volume after a Yes/No confirmation and maps known Lock return
    ''' codes to their own messages. ReloadBitLocker runs after the Try, so the list is refreshed
    ''' whether Lock succeeded, returned an error or threw.
    ''' </summary>
    Public Sub Button6Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If listViewEx1.SelectedItems.Count = 1 Then
            If sharedclass.msgboxex("ボリュームをロックしてもよろしいですか?", "ボリュームをロックすると、ボリュームにアクセスできなくなります。ロックを解除するには、ロック解除方法で指定された情報を入力する必要があります。", "", MessageBoxIcon.Exclamation, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Try
                    Dim objMEVolume As ManagementObject = New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & listViewEx1.SelectedItems(0).Text.Replace("\", "\\") & "'", Nothing)
                    Dim objMEParams, objMEResult As ManagementBaseObject
                    objMEParams = objMEVolume.GetMethodParameters("Lock")
                    objMEResult = objMEVolume.InvokeMethod("Lock", objMEParams, Nothing)
                    ' The value is converted to UInteger so it matches the unsigned hex literals
                    ' (UI suffix); codes with the top bit set would not match as signed Integers.
                    Select Case CType(objMEResult("ReturnValue"), UInteger)
                        ' Zero means the lock succeeded and needs no message.
                        Case 0
                        ' Each Case pairs a known code with its own message: volume in use,
                        ' already locked, not encrypted, protection disabled, no recovery password
                        ' or external key set, operating system drive, and auto-unlock enabled.
                        Case &H80070005UI
                            sharedclass.msgboxex("ボリュームは使用中です。", "このボリュームは現在使用中のため、ロックを行うことができません。使用中のプログラムを閉じてから、やり直してください。", "", MessageBoxIcon.Hand)
                        Case &H80310000UI
                            sharedclass.msgboxex("再ロックする必要はありません", "このボリュームはすでにロックされているため、再ロックする必要はありません。", "", MessageBoxIcon.Hand)
                        Case &H80310001UI
                            sharedclass.msgboxex("暗号化されていないボリュームはロックできません。", "このボリュームは暗号化されていないため、ロックすることができません。ロックするには、ボリュームを暗号化する必要があります。", "", MessageBoxIcon.Hand)
                        Case &H80310021UI
                            sharedclass.msgboxex("ボリュームの保護が無効化されています", "ボリュームをロックするには、ボリュームの保護を有効にする必要があります。", "", MessageBoxIcon.Hand)
                        Case &H80310022UI
                            sharedclass.msgboxex("回復キーが必要です。", "ロック解除方式に、回復パスワードまたは外部キーが必要です。それらを設定しない限り、ロックを行うことはできません。", "", MessageBoxIcon.Hand)
                        Case &H80310019UI
                            sharedclass.msgboxex("ロックすることはできません。", "オペレーティングシステムドライブは再ロックを行うことはできません。", "", MessageBoxIcon.Hand)
                        Case &H80310097UI
                            sharedclass.msgboxex("自動ロック解除が有効になっています", "自動ロック解除が有効になっているため、再ロックを行うことはできません。先に自動ロック解除を無効にする必要があります。", "", MessageBoxIcon.Hand)
                        ' Any code not listed is shown as a number together with the GetErrMsg
                        ' text.
                        Case Else
                            sharedclass.msgboxex("ロックできませんでした", "エラー:" & CUInt(objMEResult("ReturnValue")).ToString & "が発生しました。" & vbCrLf & GetErrMsg(objMEResult("ReturnValue")), "", MessageBoxIcon.Hand)
                    End Select
                Catch excep As ManagementException
                    sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & excep.Message, "", MessageBoxIcon.Hand)
                Catch excep As System.IO.FileNotFoundException
                    sharedclass.msgboxex("ドライブが存在しなくなりました", "指定されたドライブは、取り外されたなどの理由で、利用できなくなりました。", "", MessageBoxIcon.Hand)
                End Try
                ReloadBitLocker()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes which volume buttons and context-menu items are enabled and visible. Buttons 2 to
    ''' 4 turn on for exactly one selection, while buttons 5 and 6 depend on the OS version and on
    ''' the ManagementObject kept in the item's Tag. The menu items copy the final button states at
    ''' the end, so the button logic must run first.
    ''' </summary>
    Public Sub ListViewEx1SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If listViewEx1.SelectedItems.Count = 1 Then
            button2.Enabled = True
            button3.Enabled = True
            button4.Enabled = True
            ' True for major versions below 6 and for 6.0 and 6.1; for example 6.1 gives True,
            ' while 6.2 and 10.0 give False. On these versions button5 is enabled without reading
            ' ConversionStatus.
            If System.Environment.OSVersion.Version.Major < 6 Or (System.Environment.OSVersion.Version.Major = 6 And System.Environment.OSVersion.Version.Minor <= 1) Then
                button5.Enabled = True
            ElseIf CUInt(CType(listViewEx1.SelectedItems(0).Tag, ManagementObject).Item("ConversionStatus")) = UInteger.MaxValue Then
                button5.Enabled = True
            Else
                button5.Enabled = False
            End If
            ' Items in the first group never get relock, and this check comes before the OS
            ' version test.
            If listViewEx1.SelectedItems(0).Group Is listViewEx1.Groups(0) Then
                button6.Enabled = False
            ElseIf System.Environment.OSVersion.Version.Major < 6 Or (System.Environment.OSVersion.Version.Major = 6 And System.Environment.OSVersion.Version.Minor <= 1) Then
                button6.Enabled = True
            ElseIf CUInt(CType(listViewEx1.SelectedItems(0).Tag, ManagementObject).Item("ConversionStatus")) = UInteger.MaxValue Then
                button6.Enabled = False
            Else
                button6.Enabled = True
            End If
            ' A ProtectionStatus of 0 offers only "enable protection"; any other value offers only
            ' "disable protection".
            If CUInt(CType(listViewEx1.SelectedItems(0).Tag, ManagementObject).Item("ProtectionStatus")) = 0 Then
                enableProtectToolStripMenuItem.Enabled = True
                disableProtectToolStripMenuItem.Enabled = False
            Else
                enableProtectToolStripMenuItem.Enabled = False
                disableProtectToolStripMenuItem.Enabled = True
            End If
            disableProtectToolStripMenuItem.Enabled = True
            changeIDToolStripMenuItem.Enabled = button2.Enabled
            ' The empty first branch keeps the earlier settings on older versions. On newer ones a
            ' ConversionStatus of UInteger.MaxValue turns off encrypt, decrypt, the protection
            ' items and change-ID.
            If System.Environment.OSVersion.Version.Major < 6 Or (System.Environment.OSVersion.Version.Major = 6 And System.Environment.OSVersion.Version.Minor <= 1) Then
            ElseIf CUInt(CType(listViewEx1.SelectedItems(0).Tag, ManagementObject).Item("ConversionStatus")) = UInteger.MaxValue Then
                button3.Enabled = False
                button4.Enabled = False

                enableProtectToolStripMenuItem.Enabled = False
                disableProtectToolStripMenuItem.Enabled = False
                changeIDToolStripMenuItem.Enabled = False

            End If
        Else
            ' With zero or several items selected, all five buttons are off, and the copies at the
            ' end carry this into the menu.
            button2.Enabled = False
            button3.Enabled = False
            button4.Enabled = False
            button5.Enabled = False
            button6.Enabled = False
        End If
        ' Menu items are hidden only when nothing is selected; with several selected they stay
        ' visible but disabled.
        If listViewEx1.SelectedItems.Count = 0 Then
            unLockModeToolStripMenuItem.Visible = False
            encryptToolStripMenuItem.Visible = False
            decryptToolStripMenuItem.Visible = False
            unlockToolStripMenuItem.Visible = False
            relockToolStripMenuItem.Visible = False
            changeIDToolStripMenuItem.Visible = False
            toolStripSeparator1.Visible = False
            enableProtectToolStripMenuItem.Visible = False
            disableProtectToolStripMenuItem.Visible = False
        Else
            unLockModeToolStripMenuItem.Visible = True
            encryptToolStripMenuItem.Visible = True
            decryptToolStripMenuItem.Visible = True
            unlockToolStripMenuItem.Visible = True
            relockToolStripMenuItem.Visible = True
            changeIDToolStripMenuItem.Visible = True
            toolStripSeparator1.Visible = True
            enableProtectToolStripMenuItem.Visible = True
            disableProtectToolStripMenuItem.Visible = True
        End If
        ' Must come after all button updates so each menu item mirrors its button's final state.
        unLockModeToolStripMenuItem.Enabled = button2.Enabled
        encryptToolStripMenuItem.Enabled = button3.Enabled
        decryptToolStripMenuItem.Enabled = button4.Enabled
        unlockToolStripMenuItem.Enabled = button5.Enabled
        relockToolStripMenuItem.Enabled = button6.Enabled
    End Sub

    '製品情報
    Public Sub バージョン情報AToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Before rwdone is set, only a "try again in a few seconds" text is shown, with no licence
        ' button, agreement link or handlers.
        Dim Dainfo As New mb.verinfo
        Dainfo.tbName = "ライセンスに関する情報"
        If rwdone = False Then
            Dainfo.tbInfo = "現在の状態:状態を確認できません。数秒後に開きなおしてください。"
        Else
            ' The placeholders are filled by String.Format below: {0} with the status text s, {1}
            ' with codex, {2} with lcodex.
            Dainfo.tbInfo = "現在の状態:{0}" + vbCrLf + "Code:{1}" + vbCrLf + "LCode:{2}" + vbCrLf + "詳細については、[ライセンス認証]ボタンよりご確認ください。"
            Dim s As String = ""
            ' A licensed state is UseEvalKey together with regok, or nined; regok alone means
            ' activation is needed; anything else means no licence. Inside the licensed case, an
            ' Idexp of Date.MaxValue means there is no fixed expiry date.
            If (rw.UseEvalKey And rw.regok) Or rw.nined Then
                If rw.Idexp = Date.MaxValue Then
                    If rw.UseEvalKey Then
                        ' With an eval key, a result of today plus ExpZan days that lands exactly
                        ' on Date.MaxValue.Date is shown as the free edition. Any other sum shows
                        ' a dated expiry; for example an ExpZan of 30 prints today+30 and
                        ' "(あと30日)".
                        If My.Computer.Clock.LocalTime.Date.AddDays(rw.ExpZan) = Date.MaxValue.Date Then
                            s = "フリー版を利用しています。"
                        End If
                    End If
                    If s = "" Then
                        If rw.UseEvalKey Then
                            s = "期限付きでライセンスされています。" + vbCrLf + "ライセンスの有効期限:" + My.Computer.Clock.LocalTime.Date.AddDays(rw.ExpZan).ToShortDateString + "(あと" & rw.ExpZan & "日)"
                        Else
                            s = "ライセンスされています。"
                        End If
                    End If
                Else
                    ' A real Idexp is printed directly, together with the ExpZan day count.
                    s = "期限付きでライセンスされています。" + vbCrLf + "ライセンスの有効期限:" + rw.Idexp.ToShortDateString + "(あと" & rw.ExpZan & "日)"
                End If
            ElseIf rw.regok Then
                s = "ライセンス認証が必要です。"
                If rw.Idexp <> Date.MaxValue Then  '期限付き制御
                    s = s + vbCrLf + "ライセンスの有効期限:" + rw.Idexp.ToShortDateString + "(あと" & rw.ExpZan & "日)"
                End If
            Else
                s = "ライセンスがありません。"
            End If
            Dainfo.AddionalAppName = rw.GetEditonName_sp
            Dainfo.tbInfo = String.Format(Dainfo.tbInfo, s, rw.codex, rw.lcodex)
            ' When sndid is True, a line is added naming Dsoftname2 and its edition as the licence
            ' the product belongs to.
            If rw.sndid = True Then
                With Dainfo
                    .tbInfo += vbCrLf + "この製品は " + rw.Dsoftname2 + " " + rw.GetEditonName(True) + " の一部としてライセンスされています。"
                End With
            End If
            Dainfo.ShowELUA = True
            Dainfo.ShowButton = True
            Dainfo.ButtonText = "ライセンス認証(&A)"
            ' Handlers are attached only in this branch but removed unconditionally after the
            ' dialog; RemoveHandler on a handler that was never added has no effect.
            AddHandler Dainfo.Clicked_Button, AddressOf actform
            AddHandler Dainfo.Clicked_ELUA, AddressOf elua
        End If
        Dainfo.ShowTextBox = True
        Dainfo.ShowDialog()
        RemoveHandler Dainfo.Clicked_Button, AddressOf actform
        RemoveHandler Dainfo.Clicked_ELUA, AddressOf elua
        ' The title is refreshed because activation started from the dialog can change the licence
        ' flags.
        ChangeTitle()
        ' Holding Shift when the dialog closes copies the application version to the clipboard.
        If My.Computer.Keyboard.ShiftKeyDown Then
            My.Computer.Clipboard.SetText(My.Application.Info.Version.ToString)
            sharedclass.msgboxex("コピー完了", "バージョン番号をコピーしました!", "")
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the title from OrgTitleText each time so suffixes never pile up. Before rwdone
    ''' there is no suffix. regok False adds the unlicensed suffix, and regok with neither
    ''' UseEvalKey nor nined adds the not-activated suffix.
    ''' </summary>
    Public Sub ChangeTitle()
        Me.Text = OrgTitleText
        If rwdone = True Then
            If rw.regok = False Then
                Me.Text += "(ライセンスのない製品)"
            ElseIf (rw.UseEvalKey = False) And (rw.nined = False) Then
                Me.Text += "(ライセンス認証されていません)"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for the dialog's licence button, attached in the version dialog.
    ''' </summary>
    Public Sub actform(ByVal sender As Object, ByVal e As EventArgs)
        rw.ShowActUI(True, False, False, True, "フリー版を使用します(&F)", "(VL)", "(フリー版)")
    End Sub
    Public Sub idchange(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    ''' <summary>
    ''' Handler for the dialog's agreement link.
    ''' </summary>
    Public Sub elua(ByVal sender As Object, ByVal e As EventArgs)
        rw.licshow()
    End Sub

    'ライセンス制御のためのチェック関数。
    Public Sub checkLic()
        ' Does nothing until rwdone is True. After rw.RevCheck and a title refresh, the
        ' regConfTool menu item is shown and enabled only when nined is True and lank_sp is at
        ' least 2.
        If rwdone = True Then
            rw.RevCheck()
            ChangeTitle()
            If rw.nined Then
                If rw.lank_sp >= 2 Then
                    Me.regConfToolToolStripMenuItem.Visible = True
                    Me.regConfToolToolStripMenuItem.Enabled = True
                Else
                    Me.regConfToolToolStripMenuItem.Visible = False
                    Me.regConfToolToolStripMenuItem.Enabled = False
                End If
            Else
                Me.regConfToolToolStripMenuItem.Visible = False
                Me.regConfToolToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub
    Public Sub eluax(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Process.Start(My.Application.Info.DirectoryPath & "\elua.txt")
        Catch excep As System.ComponentModel.Win32Exception
            sharedclass.msgboxex("使用承諾契約書が存在しません。", "elua.txtが存在しないため、使用承諾契約書を開けません。使用承諾契約書については、製造者にご確認ください。", "", MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Runs on the worker thread. The setup block is guarded by setupdone, so a later run skips it,
    ''' for example the rerun after the agreement dialog.
    ''' </summary>
    Public Sub BackgroundWorker1DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If setupdone = False Then
            Dim [lib] As New LL.LCS
            '使用するプロダクト名(日本語可能)
            Dim Prostr As String = "BLManage"
            Dim Cid As String() = Nothing
            Dim Mid As String() = Nothing
            Dim errmsg1 As String = ""
            Dim errmsg2 As String = ""
            Dim errmsg3 As String = ""
            Dim errmsg4 As String = ""
            Dim rwop As New CoreAct(rw)
            ' A thrown exception ends DoWork and reaches RunWorkerCompleted as e.Error, which
            ' shows it and exits.
            If [lib].Version < 2 Then
                Throw New System.Exception("このアプリケーションに必要なライブラリのバージョンが古いため、起動できません。")
            End If
            rw.url = "https://s.jalnorio.com/nocms/activation/"

            'ここまでは固定
            Me.xxx = New sy.EvalLic() {New sy.EvalLic("XXXXX-XXXXX-XXXXX-XXXXX-XXXXX", 999999, 1, True)}
            rwop.ID01RT = aaa
            rwop.ID01VL = aaa3
            rwop.ID02 = aab
            rwop.SID = "YOUR_SID"
            rwop.XID = "YOUR_XID"
            rw.EditonName2 = Sndeditonname


            Dim eulax As String = "使用承諾契約書が見つかりません。"
            Dim polx As String = "プライバシーポリシーが見つかりません。"
            ' If elua.txt or privacy.txt is missing, the "not found" text is kept, so setup always
            ' receives some string.
            If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\elua.txt") Then
                eulax = My.Computer.FileSystem.ReadAllText(My.Application.Info.DirectoryPath & "\elua.txt")
            End If
            If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\privacy.txt") Then
                polx = My.Computer.FileSystem.ReadAllText(My.Application.Info.DirectoryPath & "\privacy.txt")
            End If
            rwop.Eula = eulax
            rwop.Pol = polx
            rwop.Prostr = Prostr
            rwop.ProCorp = "jalnorio"
            rwop.SndAllowLank = SndAllowLank
            rwop.SndLocalLank = SndLocalLank
            rw.UseCode2 = True
            rw.UseCode3 = True
            rw.SetupMsgFlg = True
            rw.EditonName1 = editonname1
            rw.Allowbuy1 = New Boolean() {True, True}
            rw.Evaldata1 = xxx
            ' setup must come before checkSystem. A False result ends the process at once with
            ' End, without running the completion handler.
            rwop.setup(False)
            If rwop.checkSystem() = False Then
                End
            End If
            ' Set only after setup and the check succeed, so an exception leaves it False and
            ' setup runs again next time.
            setupdone = True
        End If
        ' When lidou_ch is False the worker stops here; the completion handler then asks for
        ' agreement and restarts the worker.
        If rw.lidou_ch = False Then
            Exit Sub
        End If
        ' In this state, finds the first Evaldata1 entry whose evallank is 1, and i counts the
        ' entries before it. For example, evallank values 2 then 1 give i = 1. If there is no such
        ' entry, or wriid with its id fails, iddel is called.
        If rw.regok = True And rw.lank_sp = 1 And rw.lcodex = "0" And rw.UseEvalKey = False And rw.ChannelID = 0 Then
            Dim i As Integer = 0
            Dim rd As Boolean = False
            For Each r As sy.EvalLic In rw.Evaldata1
                If r.evallank = 1 Then
                    rd = True
                    Exit For
                End If
                i += 1
            Next
            If Not rd Then
                rw.iddel()
            ElseIf Not rw.wriid(rw.Evaldata1(i).id) Then
                rw.iddel()
            End If
        End If
        ' When regok is still False, wriid is tried with fixed arguments; if it returns True,
        ' UserActiveNow is written as "True" under regpathNow.
        If rw.regok = False Then
            If rw.wriid("XXXXX-XXXXX-XXXXX-XXXXX-XXXXX", False, True) = True Then
                rw.rs(rw.regpathNow, "UserActiveNow", "True", False)
            End If
        End If
        ' Result stays Nothing unless background authorization runs. The completion handler uses
        ' Nothing to choose between rw.ShowDialog and BackgroundAuthUI.
        e.Result = Nothing
        If (rw.regok = True Or rw.Exped = True) And rw.UseEvalKey = False Then
            ' ReportProgress raises ProgressChanged on the UI thread, which can set rwdone before
            ' completion; it requires WorkerReportsProgress to be True.
            backgroundWorker1.ReportProgress(70)
            e.Result = rw.BackgroundAuth(False, False)
        End If
    End Sub

    ''' <summary>
    ''' The form is hidden and isClosed is set, so the completion handler exits the application
    ''' instead of showing dialogs.
    ''' </summary>
    Public Sub MainFormFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Me.Visible = False
        isClosed = True
        Dim s = DateTime.Now
        ' Waits in 1-second sleeps while the worker is busy. It stops after two minutes, or after
        ' any sleep once rw.Locked is False. Because this blocks the UI thread, RunWorkerCompleted
        ' can only run after the handler returns.
        Do Until Me.backgroundWorker1.IsBusy = False
            If s.AddMinutes(2) <= DateTime.Now Then
                Exit Do
            End If
            If Not backgroundWorker1.IsBusy Then
                Exit Do
            End If
            System.Threading.Thread.Sleep(1000)
            If rw.Locked = False Then
                Exit Do
            End If
        Loop
    End Sub

    Public Sub UnLockModeToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub ContextMenuStrip2Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub


    ''' <summary>
    ''' The order of checks matters. A closed form exits at once, and a worker error is shown before
    ''' exiting. Missing agreement is asked for and the worker restarted. Only then are the licence
    ''' flags acted on.
    ''' </summary>
    Public Sub BackgroundWorker1RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If isClosed = True Then
            Application.Exit()
            Exit Sub
        End If
        If e.Error IsNot Nothing Then
            sharedclass.msgboxex("問題が発生したため、ライセンスを検証できません。", e.Error.ToString, "", MessageBoxIcon.Error)
            Application.Exit()
            Exit Sub
        End If
        rw.nochangeid = True
        ' Declining exits the application. Agreeing reruns the worker, which now passes its
        ' lidou_ch check and reaches this handler again.
        If rw.lidou_ch() = False Then
            If rw.lidou() = False Then
                sharedclass.msgboxex("使用承諾契約書への同意が必要です。", "このソフトを使用するには、使用承諾契約書への同意が必要です。しかし、あなたは同意されませんでしたのでこのソフトを終了します。", "", MessageBoxIcon.Hand)
                Application.Exit()
                Exit Sub
            End If
            backgroundWorker1.RunWorkerAsync()
            Exit Sub
        End If
        ' checkLic does nothing here unless ProgressChanged already set rwdone, because rwdone is
        ' set on the next line; the final checkLic call covers both cases.
        checkLic()
        rwdone = True
        Dim iderr As Boolean = False
        If rw.regok = False Then
            If rw.Exped Then
                If rw.Idexp <> Date.MaxValue Then
                    sharedclass.msgboxex("有効期限が切れました。", "ライセンスの有効期限が" + rw.Idexp.ToShortDateString + "に切れました。お手数をおかけしますが現在有効なライセンスを取得の上このソフトに登録してください。ご不明な点は製造者へお尋ねください。", "ライセンスシステム", MessageBoxIcon.Hand)
                Else
                    sharedclass.msgboxex("有効期限が切れました。", "ライセンスの有効期限が切れました。お手数をおかけしますが新しい正規ライセンスを取得の上このソフトに登録してください。ご不明な点は製造者へお尋ねください。", "ライセンスシステム", MessageBoxIcon.Hand)
                End If
            End If
            Dim eid As String = ""
            Dim em As String = ""
            ' Cancel exits the application, and holding Shift at that moment first opens the
            ' version dialog. The results NoReg, NoAct and NoErr need no action; any other eid
            ' shows its error and sets iderr.
            If rw.showIDInputUI("フリー版を使用します。(&F)", False, eid, em, False, True) = Windows.Forms.DialogResult.Cancel Then
                ChangeTitle()
                If My.Computer.Keyboard.ShiftKeyDown Then '隠し起動方法
                    Me.バージョン情報AToolStripMenuItemClick(sender, e)
                End If
                Application.Exit()
                Exit Sub
            ElseIf eid = "NoReg" Then
            ElseIf eid = "NoAct" Then
            ElseIf eid = "NoErr" Then
            Else
                rw.ShowIDUIErrMsg(eid, em)
                iderr = True
            End If
        End If
        ChangeTitle()

        If (rw.UseEvalKey = False) And (rw.nined = False) Then
            rw.nwindotext = "ここでライセンス認証を行わない場合、一部の機能が利用できない可能性があります。"
            ' The dialog is shown only when no background result exists and the ID step had no
            ' error; a present result is handled by BackgroundAuthUI instead.
            If e.Result Is Nothing And iderr = False Then
                rw.ShowDialog()
            End If
        End If
        If e.Result IsNot Nothing Then
            rw.BackgroundAuthUI(e.Result, False)
        End If
        ChangeTitle()
        If (rw.UseEvalKey = False) And (rw.nined = False) Then
            listViewEx1.Enabled = True
        Else
            listViewEx1.Enabled = True
        End If
        If rw.nined = True Then
            If rw.UseSnd32BitReg = True Then
                ' When CheckKaiID("ActY") holds and nisus returns less than 7, nisua is called
                ' with 7.
                If rw.CheckKaiID("ActY") Then
                    Dim k As Integer = rw.nisus("ActY", 30, False)
                    If k < 7 Then
                        rw.nisua(False, "ActY", 7, True)
                    End If
                End If
            End If
        End If
        ' Runs again after all dialogs, so the title and menu reflect any activation done in them.
        checkLic()
    End Sub

    Public Sub BackgroundWorker1ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ' Runs on the UI thread at ReportProgress(70). If nined is already True, rwdone is set
        ' early so the version dialog and title work before the worker completes.
        If rw.nined = True Then
            rwdone = True
            checkLic()
        End If
    End Sub
End Class
