' Dialog for choosing a TPM unlock method. radioButton1 adds a PIN and radioButton2 adds a startup
' key, and the form also collects the PIN twice, a folder to save the key in and a friendly name.
' The caller sets CheckMode, UsePin, UseKey and NoChangeType before showing it, because the load
' handler reads them once. When CheckMode is non-empty, the load handler turns the BitLocker group
' policy values under HKLM\SOFTWARE\Policies\Microsoft\FVE into disallow flags, forced selections,
' a minimum PIN length and a warning in panel5. Radio changes run through SetPanelDisable and
' checkOKBtn, which keep the selection away from disallowed combinations, and Button1Click
' validates the inputs and sets DialogResult OK so the caller can read InputedPIN, KeySavePath,
' NoCreateKey and FriendName.
Imports System.IO

Imports Microsoft.Win32
Imports ixnono.mb.sharedclass
Public Partial Class TPMKeyForm
    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' The information icon is the default; the policy checks in the load handler swap it for
        ' the warning icon when they find a conflict or a forbidden method.
        pictureBox1.Image = System.Drawing.SystemIcons.Information.ToBitmap()

    End Sub
    ''' <summary>
    ''' An empty CheckMode skips all policy handling on load and also skips the minimum-length check
    ''' in Button1Click.
    ''' </summary>
    Dim m_checkMode As String = ""
    ''' <summary>
    ''' Minimum PIN length used by Button1Click; it comes from the MinimumPIN policy, or from a 4 or
    ''' 6 fallback when that is absent or zero.
    ''' </summary>
    Dim minlength As Integer = 0
    ''' <summary>
    ''' Each flag marks one protector combination as forbidden by policy (value 0). The combinations
    ''' map to the radios as follows: neither checked is TPM only, radioButton1 alone is TPM+PIN,
    ''' radioButton2 alone is TPM+key, and both checked is TPM+key+PIN.
    ''' </summary>
    Dim disallowTpmOnly As Boolean = False
    Dim disallowTpmKey As Boolean = False
    Dim disallowTpmPIN As Boolean = False
    Dim disallowTpmKeyPIN As Boolean = False
    Public Property CheckMode() As String
        Get
            Return m_checkMode
        End Get
        Set(ByVal value As String)
            m_checkMode = value
        End Set
    End Property

    ''' <summary>
    ''' Reads policy once at load time, so policy changes made while the dialog is open are not
    ''' seen. Properties set after this runs do not affect the forced selections or warnings.
    ''' </summary>
    Public Sub TPMKeyFormLoad(ByVal sender As Object, ByVal e As EventArgs)
        Me.Font = SystemFonts.MessageBoxFont
        Call SetPanelDisable()
        panel5.Visible = False

        ' Holding Ctrl+Shift while the form loads bypasses every policy check and leaves the
        ' designer state, with only the panel enable states synced.
        If My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then Exit Sub

        ' no_extpintype becomes True once some policy value of 1 requires a specific method.
        ' is_enforce_tpm_multi records that a second required method was found, and do_switch
        ' records that a required method differs from the caller's fixed type.
        Dim no_extpintype As Boolean = False

        Dim is_enforce_min As Boolean = False
        Dim is_enforce_tpm_multi As Boolean = False
        Dim do_switch As Boolean = False

        Dim disallow_advanced_setup As Boolean = False

        If CheckMode <> "" Then

            ' Without Shift the PIN boxes start as digits only; a UseEnhancedPin value found below
            ' can still switch them either way.
            If My.Computer.Keyboard.ShiftKeyDown = False Then
                textBoxEx1.NumOnly = True
                textBoxEx2.NumOnly = True
                lb_PinCanUseChar.Visible = False
                lb_PinOnlyUseNumber.Visible = True
            End If

            ' The key is opened read-only, and when it does not exist the loop is skipped, so
            ' every disallow flag stays False and minlength stays 0.
            Dim rk As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\FVE", False)

            If rk IsNot Nothing Then
            For Each v As String In rk.GetValueNames

                ' A FormatException while converting one value only abandons that value; the loop
                ' continues with the next name.
                Try
                    ' Value names are compared case-insensitively by lowering both sides, so any
                    ' casing in the registry matches.
                    If v.ToLower = "UseAdvancedStartup".ToLower Then
                        If CInt(rk.GetValue(v)) = 0 Then
                            disallow_advanced_setup = True
                        End If

                    End If

                    ' Any value, including 0, marks the minimum as enforced; a 0 still falls
                    ' through to the fallback length further down.
                    If v.ToLower = "MinimumPIN".ToLower Then
                        minlength = CInt(rk.GetValue(v))
                        is_enforce_min = True

                        If minlength = 0 Then
                        End If

                    End If

                    If v.ToLower = "UseEnhancedPin".ToLower Then
                        If CInt(rk.GetValue(v)) = 0 Then
                            textBoxEx1.NumOnly = True
                            textBoxEx2.NumOnly = True
                            lb_PinCanUseChar.Visible = False
                            lb_PinOnlyUseNumber.Visible = True
                        Else
                            textBoxEx1.NumOnly = False
                            textBoxEx2.NumOnly = False
                            lb_PinCanUseChar.Visible = True
                            lb_PinOnlyUseNumber.Visible = False
                        End If
                    End If

                    ' UseTPM 0 forbids TPM-only; 1 requires TPM-only, which is represented by both
                    ' radios unchecked.
                    If v.ToLower = "UseTPM".ToLower Then

                        If CInt(rk.GetValue(v)) = 0 Then
                            disallowTpmOnly = True

                        ElseIf CInt(rk.GetValue(v)) = 1 Then

                            ' When the type may change, the radios are forced to the required
                            ' combination. When it is fixed, they are left alone and do_switch
                            ' records a mismatch instead.
                            If nochgType = False Then
                                radioButton1.Checked = False
                                radioButton2.Checked = False
                            Else
                                If (radioButton1.Checked = False) And (radioButton2.Checked = False) Then
                                Else
                                    do_switch = True
                                End If
                            End If

                            panel5.Visible = True

                            ' The first required method found sets no_extpintype, and any later
                            ' one flags a conflict. For example, UseTPMPIN=1 and UseTPMKey=1
                            ' together set is_enforce_tpm_multi.
                            If no_extpintype = True Then
                                is_enforce_tpm_multi = True
                            Else
                                no_extpintype = True
                            End If

                        End If
                    End If

                    If v.ToLower = "UseTPMPIN".ToLower Then
                        If CInt(rk.GetValue(v)) = 0 Then
                            disallowTpmPIN = True
                            panel5.Visible = True

                        ElseIf CInt(rk.GetValue(v)) = 1 Then

                            If nochgType = False Then
                                radioButton1.Checked = True
                                radioButton2.Checked = False
                            Else
                                If (radioButton1.Checked = True) And (radioButton2.Checked = False) Then
                                Else
                                    do_switch = True
                                End If
                            End If

                            panel5.Visible = True

                            If no_extpintype = True Then
                                is_enforce_tpm_multi = True
                            Else
                                no_extpintype = True
                            End If

                        End If
                    End If

                    If v.ToLower = "UseTPMKey".ToLower Then

                        If CInt(rk.GetValue(v)) = 0 Then
                            disallowTpmKey = True
                            panel5.Visible = True

                        ElseIf CInt(rk.GetValue(v)) = 1 Then

                            If nochgType = False Then
                                radioButton1.Checked = False
                                radioButton2.Checked = True
                            Else
                                If (radioButton1.Checked = False) And (radioButton2.Checked = True) Then
                                Else
                                    do_switch = True
                                End If

                            End If

                            panel5.Visible = True

                            If no_extpintype = True Then
                                is_enforce_tpm_multi = True
                            Else
                                no_extpintype = True
                            End If


                        End If
                    End If

                    If v.ToLower = "UseTPMKeyPIN".ToLower Then


                        If CInt(rk.GetValue(v)) = 0 Then
                            disallowTpmKeyPIN = True
                            panel5.Visible = True

                        ElseIf CInt(rk.GetValue(v)) = 1 Then

                            If nochgType = False Then
                                radioButton1.Checked = True
                                radioButton2.Checked = True
                            Else
                                If (radioButton1.Checked = True) And (radioButton2.Checked = True) Then
                                Else
                                    do_switch = True
                                End If
                            End If

                            panel5.Visible = True

                            If no_extpintype = True Then
                                is_enforce_tpm_multi = True
                            Else
                                no_extpintype = True
                            End If
                        End If
                    End If

                Catch ex As FormatException

                End Try

            Next
            rk.Close()
            End If

            ' With UseAdvancedStartup 0, only TPM-only is usable, so every PIN or key combination
            ' is forbidden and TPM-only is explicitly re-allowed even if UseTPM said otherwise.
            If disallow_advanced_setup = True Then
                disallowTpmOnly = False
                disallowTpmKey = True
                disallowTpmKeyPIN = True
                disallowTpmPIN = True
                panel5.Visible = True
                label5.Text = "現在のポリシー設定では、追加の認証が必要な方式は使用できません。"

                ' A required PIN or key method contradicts this. Any radio still checked here came
                ' from such a requirement (UseTPM=1 clears both), so the conflict warning is shown
                ' then.
                If no_extpintype = True Then
                    no_extpintype = False
                    If (nochgType = False) AndAlso ((radioButton1.Checked = True) Or (radioButton2.Checked = True)) Then
                        label5.Text = "グループポリシー設定が競合しているため、正しく動作しない可能性があります。"
                        pictureBox1.Image = System.Drawing.SystemIcons.Warning.ToBitmap()

                    End If

                End If

                ' Reset to TPM-only when the type is changeable; no_extpintype was cleared above,
                ' so the forced-selection branches below treat the disallow flags instead.
                If nochgType = False Then
                    radioButton1.Checked = False
                    radioButton2.Checked = False
                End If

            End If

            ' MinimumPIN absent means no enforced minimum, whatever the field held before.
            If is_enforce_min = False Then
                minlength = 0
            End If

            If minlength = 0 Then
                dim fvenotify_path as string = path.combine(Environment.SystemDirectory, "fvenotify.exe")

                If file.exists(fvenotify_path) Then

                    Dim fvenotifyinfo As System.Diagnostics.FileVersionInfo
                    fvenotifyinfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(fvenotify_path)

                    ' The fallback depends on fvenotify.exe's build number: for example, build
                    ' 15063 gives 6 and build 10586 gives 4. If the file is missing, minlength
                    ' stays 0 and any non-empty PIN passes the length check.
                    If fvenotifyinfo.FileBuildPart > 15000 Then
                        minlength = 6
                    Else
                        minlength = 4
                    End If

                End If

            End If

            ' A required method was found. A single requirement locks both radios to the state set
            ' in the loop; several requirements leave the radios usable unless the type is fixed,
            ' and show the conflict warning.
            If no_extpintype Then
                panel5.Visible = True

                If is_enforce_tpm_multi Then
                    label5.Text = "グループポリシー設定が競合しているため、正しく動作しない可能性があります。"
                    pictureBox1.Image = System.Drawing.SystemIcons.Warning.ToBitmap()
                    radioButton1.Enabled = nochgType = False
                    radioButton2.Enabled = nochgType = False
                Else
                    radioButton1.Enabled = False
                    radioButton2.Enabled = False
                End If

                ' The fixed type differs from the required one, so checkBox1 is disabled and the
                ' current key cannot be switched to regeneration.
                If do_switch = True Then
                    label5.Text = "グループポリシー設定でこの方式は使用禁止となっているため、変更できない可能性があります。"
                    pictureBox1.Image = System.Drawing.SystemIcons.Warning.ToBitmap()
                    checkBox1.Enabled = False

                End If
            ElseIf nochgType = False Then
                ' For a changeable type, a radio whose value is implied by two forbidden
                ' combinations is forced and disabled. Here TPM-only and TPM+key are both
                ' forbidden, so every allowed choice has radioButton1 checked. Later blocks run
                ' after this one and win if the flags contradict.
                If disallowTpmOnly And disallowTpmKey Then
                    radioButton1.Enabled = False
                    radioButton1.Checked = True
                End If

                If disallowTpmOnly And disallowTpmPIN Then
                    radioButton2.Enabled = False
                    radioButton2.Checked = True
                End If

                If disallowTpmKey And disallowTpmKeyPIN Then
                    radioButton2.Enabled = False
                    radioButton2.Checked = False
                End If

                If disallowTpmPIN And disallowTpmKeyPIN Then
                    radioButton1.Enabled = False
                    radioButton1.Checked = False
                End If

                ' With all four combinations forbidden nothing can be submitted, so OK is
                ' disabled; checkOKBtn leaves it that way only because it re-enables it solely
                ' when nochgType is False and a combination is allowed.
                If disallowTpmOnly And disallowTpmPIN And disallowTpmKey And disallowTpmKeyPIN Then
                    button1.Enabled = False
                    label5.Text = "グループポリシー設定で全方式拒否とされているため、使用できません。"
                    pictureBox1.Image = System.Drawing.SystemIcons.Warning.ToBitmap()
                End If
                If disallowTpmOnly Or disallowTpmPIN Or disallowTpmKey Or disallowTpmKeyPIN Then
                    panel5.Visible = True
                End If
            Else
                ' With a fixed type, the radios cannot move, so each block only warns when the
                ' caller's fixed combination is itself forbidden, and disables checkBox1.
                If (radioButton1.Checked = False) And (radioButton2.Checked = False) And disallowTpmOnly Then
                    panel5.Visible = True
                    label5.Text = "グループポリシー設定でこの方式は使用禁止となっているため、変更できない可能性があります。"
                    pictureBox1.Image = System.Drawing.SystemIcons.Warning.ToBitmap()
                    checkBox1.Enabled = False
                End If
                If (radioButton1.Checked = True) And (radioButton2.Checked = False) And disallowTpmPIN Then
                    panel5.Visible = True
                    label5.Text = "グループポリシー設定でこの方式は使用禁止となっているため、変更できない可能性があります。"
                    pictureBox1.Image = System.Drawing.SystemIcons.Warning.ToBitmap()
                    checkBox1.Enabled = False
                End If
                If (radioButton1.Checked = False) And (radioButton2.Checked = True) And disallowTpmKey Then
                    panel5.Visible = True
                    label5.Text = "グループポリシー設定でこの方式は使用禁止となっているため、変更できない可能性があります。"
                    pictureBox1.Image = System.Drawing.SystemIcons.Warning.ToBitmap()
                    checkBox1.Enabled = False
                End If
                If (radioButton1.Checked = True) And (radioButton2.Checked = True) And disallowTpmKeyPIN Then
                    panel5.Visible = True
                    label5.Text = "グループポリシー設定でこの方式は使用禁止となっているため、変更できない可能性があります。"
                    pictureBox1.Image = System.Drawing.SystemIcons.Warning.ToBitmap()
                    checkBox1.Enabled = False
                End If


            End If

        End If

        ' Runs again after the policy pass so the panels, the OK button and the old-state tracking
        ' in checkOKBtn reflect the final radio states.
        Call SetPanelDisable()

    End Sub

    Sub RadioButton1CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Call SetPanelDisable()
    End Sub

    Sub RadioButton2CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Call SetPanelDisable()
    End Sub
    ''' <summary>
    ''' Enables the PIN panel and the key panel to follow their radios, then re-evaluates the
    ''' selection rules and the OK button.
    ''' </summary>
    Public Sub SetPanelDisable()
        panel2.Enabled = radioButton1.Checked
        panel3.Enabled = radioButton2.Checked
        Call checkOKBtn()
    End Sub
    ''' <summary>
    ''' Radio states as of the previous checkOKBtn run, used to tell which radio the user just
    ''' changed.
    ''' </summary>
    Dim oldCheck1 As Boolean = False
    Dim oldCheck2 As Boolean = False
    ''' <summary>
    ''' The first block only runs when a radio actually changed since the last call, and nudges the
    ''' selection off a forbidden combination. The second block recomputes OK from the final state.
    ''' Both old-state fields are updated at the end, so the next call compares against this result.
    ''' </summary>
    Public Sub checkOKBtn()

        If ((oldCheck1 Xor radioButton1.Checked) = True) Or ((oldCheck2 Xor radioButton2.Checked) = True) Then
            ' Leaving TPM-only is forced by checking the radio that was previously off. For
            ' example, from PIN only (old 1=True, 2=False), unchecking radioButton1 gives none,
            ' and radioButton2 is checked, landing on TPM+key.
            If disallowTpmOnly AndAlso ((radioButton1.Checked = False) And (radioButton2.Checked = False)) Then
                If oldCheck2 = False Then
                    radioButton2.Checked = True
                ElseIf oldCheck1 = False Then
                    radioButton1.Checked = True
                End If

            End If

            ' Reaching both checked is undone by clearing the radio that was already on, so the
            ' one just clicked stays. For example, from key only, checking radioButton1 leaves PIN
            ' only.
            If disallowTpmKeyPIN AndAlso ((radioButton1.Checked = True) And (radioButton2.Checked = True)) Then
                If oldCheck2 = True Then
                    radioButton2.Checked = False
                ElseIf oldCheck1 = True Then

                    radioButton1.Checked = False
                End If

            End If

            ' When PIN-only and key-only are both forbidden, an odd state is completed by copying
            ' the changed radio onto the other, so the selection moves between none and both
            ' together.
            If disallowTpmKey And disallowTpmPIN AndAlso (radioButton1.Checked Xor radioButton2.Checked = True) Then
                If ((oldCheck1 Xor radioButton1.Checked) = True) Then
                    radioButton2.Checked = radioButton1.Checked
                End If
                If ((oldCheck2 Xor radioButton2.Checked) = True) Then
                    radioButton1.Checked = radioButton2.Checked
                End If

            End If
        End If

        ' OK is first enabled and then disabled if the resulting combination is one the policy
        ' forbids; with a fixed type the button is left untouched.
        If nochgType = False Then

            button1.Enabled = True


            If disallowTpmOnly AndAlso ((radioButton1.Checked = False) And (radioButton2.Checked = False)) Then
                button1.Enabled = False
            End If

            If disallowTpmPIN AndAlso ((radioButton1.Checked = True) And (radioButton2.Checked = False)) Then
                button1.Enabled = False
            End If

            If disallowTpmKey AndAlso ((radioButton1.Checked = False) And (radioButton2.Checked = True)) Then
                button1.Enabled = False
            End If

            If disallowTpmKeyPIN AndAlso ((radioButton1.Checked = True) And (radioButton2.Checked = True)) Then
                button1.Enabled = False
            End If
        End If
        ' Recorded after any corrections above, so the next change is compared against the
        ' corrected state.
        oldCheck1 = radioButton1.Checked
        oldCheck2 = radioButton2.Checked

    End Sub
    ''' <summary>
    ''' True when the caller reported that a PIN is already in use (UsePin set to True). An empty
    ''' PIN is then allowed to mean keep the existing PIN, in the cases checked in Button1Click.
    ''' </summary>
    Dim initPinCheck As Boolean = False
    ''' <summary>
    ''' Validates the PIN section and then the key section in that order, returning early on any
    ''' refusal or error, and only then sets DialogResult OK.
    ''' </summary>
    Public Sub Button1Click(ByVal sender As Object, ByVal e As EventArgs)
        If radioButton1.Checked = True Then
            ' An empty PIN is accepted without change only when a PIN and a key are both selected
            ' and a PIN was already in use. The first prompt covers keeping the current key, and
            ' the next covers regenerating it.
            If (checkBox1.Checked) And (radioButton2.Checked) And (initPinCheck = True) And (textBoxEx1.Text = "") And (textBoxEx2.Text = "") Then
                If msgboxex("PIN変更なしでよろしいですか?", "PINを変更せず、起動キーの保存のみでよろしいでしょうか?", "", MessageBoxIcon.Information, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            ElseIf (radioButton2.Checked) And (initPinCheck = True) And (textBoxEx1.Text = "") And (textBoxEx2.Text = "") Then
                If msgboxex("PIN変更なしでよろしいですか?", "PINを変更せず、起動キーの変更のみでよろしいでしょうか?", "", MessageBoxIcon.Information, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            ElseIf (textBoxEx1.Text = "") And (textBoxEx2.Text = "") Then
                If initPinCheck = True Then
                    msgboxex("PINは空白にできません。", "この処理を実行するには再度PINを設定する必要があります。PINを入力してやり直してください。", "", MessageBoxIcon.Exclamation)
                Else
                    msgboxex("PINは空白にできません。", "PINを空白にすることはできません。やり直してください。", "", MessageBoxIcon.Exclamation)
                End If

                textBoxEx1.Focus()
                Exit Sub
            ElseIf (CheckMode <> "") And (textBoxEx1.Text.Length < minlength) Then
                ' The length rule applies only when CheckMode is set. For example, with minlength
                ' 6 a 4-character PIN is refused.
                msgboxex("PINの文字数が不足しています。", "PINには" & minlength & "文字以上必要です。やり直してください。", "", MessageBoxIcon.Exclamation)
                textBoxEx2.SelectAll()
                textBoxEx1.SelectAll()
                textBoxEx1.Focus()
                Exit Sub
            ElseIf (textBoxEx2.Text = "") And textBoxEx1.Focused Then
                ' Pressing OK while the confirmation box is still empty only moves focus there, so
                ' an Enter-driven flow continues to the second box without an error.
                textBoxEx2.Focus()
                Exit Sub
            ElseIf textBoxEx1.Text = textBoxEx2.Text Then
            Else
                msgboxex("PIN一致しません。", "入力されたPINが一致しませんでした。やり直してください。", "", MessageBoxIcon.Exclamation)
                textBoxEx2.Focus()
                textBoxEx2.SelectAll()
                Exit Sub
            End If

        End If

        ' The key section accepts an existing folder. An empty path is accepted after a warning
        ' when a new key is being created (checkBox1 off) or when the current key is kept with a
        ' new PIN. Anything else, including a missing folder, is refused.
        If radioButton2.Checked = True Then
            If My.Computer.FileSystem.DirectoryExists(textBoxEx3.Text) Then
            ElseIf (textBoxEx3.Text = "") And (checkBox1.Checked = False) Then
                If msgboxex("起動キーを保存しなくてもよろしいですか?", "起動キーを保存しないことを選択しました。" & vbCrLf & _
     "もし、起動キーを保存せず、かつ回復パスワードまたは回復用の外部キーを保存していない状態でロックされた場合、すべてのデータが失われることになります。" & vbCrLf & _
     "そのため、回復パスワードまたは回復用の外部キーが手元にない状態の場合は、処理を続行しないことを強く推奨します。" & vbCrLf & _
     "本当によろしいでしょうか。", "", MessageBoxIcon.Warning, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            ElseIf (textBoxEx3.Text = "") And (radioButton1.Checked = True) And (textBoxEx1.Text <> "") Then
                ' With a PIN already in use and a new PIN typed, the empty key path passes
                ' silently; otherwise the warning about the renamed key file must be confirmed.
                If (initPinCheck = True) And (textBoxEx1.Text <> "") Then
                Else
                    If msgboxex("起動キーを保存しなくてもよろしいですか?", "起動キーを保存しないことを選択しました。" & vbCrLf & _
                 "このまま続行すると、システム上使用される起動キーのファイル名が変更されますが、元の起動キーのファイル名は変更されないため、そのままでは起動キーが使用できなくなります。" & vbCrLf & _
                 "したがって、もし、起動キーを保存せず、かつ回復パスワードまたは回復用の外部キーを保存していない状態でロックされた場合、すべてのデータが失われることになります。" & vbCrLf & _
                 "そのため、回復パスワードまたは回復用の外部キーが手元にない状態の場合は、処理を続行しないことを強く推奨します。" & vbCrLf & _
                 "本当によろしいでしょうか。", "", MessageBoxIcon.Warning, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                End If

            Else
                ' Also reached for an empty path with the current key kept and no PIN selected.
                msgboxex("存在するフォルダを指定してください。", "指定したフォルダは存在しないフォルダでした。存在するフォルダ以外は指定できません。", "", MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        End If

        ' Setting DialogResult on a modal form closes it and returns OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub


    ''' <summary>
    ''' Unchecking means a new startup key will be generated, so that step needs confirmation and
    ''' answering anything but Yes restores the check.
    ''' </summary>
    Public Sub CheckBox1CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The Me.Visible test keeps the UseKey setter, which runs before the form is shown, from
        ' raising this prompt.
        If checkBox1.Checked = False And checkBox1.Visible = True And Me.Visible = True Then
            If msgboxex("起動キーを再生成しますか?", _
                        "この操作を実行すると、新しい起動キーを生成し、それを現在選択されている起動キーと置き換えます。以後、現在使用している起動キーでロックを解除することができなくなります。" & vbCrLf & _
                        "操作を確定した場合、現在使用中の起動キーは新しいものに置き換えられ、元に戻すことはできません。起動キーの再生成の指定でよろしいでしょうか。", _
                        "", MessageBoxIcon.Exclamation, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
                checkBox1.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Setting this also records whether a PIN was in use at the start, which Button1Click uses to
    ''' allow an empty PIN.
    ''' </summary>
    Public Property UsePin() As Boolean
        Get
            Return radioButton1.Checked
        End Get
        Set(value As Boolean)
            radioButton1.Checked = value
            initPinCheck = value

        End Set
    End Property

    ''' <summary>
    ''' Setting this also shows checkBox1 and checks it only when a key is already in use, so by
    ''' default the existing key is kept.
    ''' </summary>
    Public Property UseKey() As Boolean
        Get
            Return radioButton2.Checked
        End Get
        Set(value As Boolean)
            radioButton2.Checked = value
            checkBox1.Visible = value
            checkBox1.Checked = value
        End Set
    End Property
    Public ReadOnly Property InputedPIN() As String
        Get
            Return textBoxEx1.Text
        End Get
    End Property

    Public ReadOnly Property KeySavePath() As String
        Get
            Return textBoxEx3.Text
        End Get
    End Property

    ''' <summary>
    ''' True means the existing startup key is kept; False means the user confirmed generating a new
    ''' one.
    ''' </summary>
    Public ReadOnly Property NoCreateKey() As Boolean
        Get
            Return checkBox1.Checked
        End Get
    End Property
    Public Property FriendName() As String
        Get
            Return textBoxEx5.Text
        End Get
        Set(value As String)
            textBoxEx5.Text = value
        End Set
    End Property

    Public Property FriendNameReadOnly() As Boolean
        Get
            Return textBoxEx5.ReadOnly
        End Get
        Set(value As Boolean)
            textBoxEx5.ReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Read by the load handler, checkOKBtn and Button1Click to decide whether the protector type
    ''' is locked.
    ''' </summary>
    Dim nochgType As Boolean = False

    ''' <summary>
    ''' Setting this disables both radios; it must be set before load for the policy handling to
    ''' treat the type as fixed.
    ''' </summary>
    Public Property NoChangeType() As Boolean
        Get
            Return nochgType
        End Get
        Set(value As Boolean)
            nochgType = value
            radioButton1.Enabled = Not value
            radioButton2.Enabled = Not value
        End Set
    End Property

End Class
