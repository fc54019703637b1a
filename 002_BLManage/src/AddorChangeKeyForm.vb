Imports ixnono.mb

''' <summary>
''' ひとつのロック解除方法の画面。UnLockModed ならロック解除に使う方法と情報を、Unlock.Mode が None なら
''' 追加する方法を、それ以外なら Unlock で渡された方法の変更内容を入力させ、[OK] で Unlock に返す。
''' </summary>
Public Partial Class AddorChangeKeyForm

    ''' <summary>ロック解除に使う(追加・変更ではない)。</summary>
    Public UnLockModed As Boolean = False
    Public DisablePassword As Boolean = False
    Public DisableExmentalKey As Boolean = False
    Public DisableRecovoryPassword As Boolean = False

    Dim m_unlock As UnlockMesode
    Dim m_checkMode As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property Unlock() As UnlockMesode
        Get
            Return m_unlock
        End Get
        Set(ByVal value As UnlockMesode)
            m_unlock = value
        End Set
    End Property

    ''' <summary>
    ''' ボリュームの種類(OS ボリュームなら "OS")。
    ''' </summary>
    Public Property CheckMode() As String
        Get
            Return m_checkMode
        End Get
        Set(ByVal value As String)
            m_checkMode = value
        End Set
    End Property

    Sub AddorChangeKeyFormLoad(sender As Object, e As EventArgs)
        Me.Font = SystemFonts.MessageBoxFont
        ' VB's And does not short-circuit, so m_unlock.Mode is read even in unlock mode, and
        ' Unlock must be set before the form loads. Example: UnLockModed True with Unlock left as
        ' Nothing fails here.
        Dim changing As Boolean = Not UnLockModed And m_unlock.Mode <> UnLockMode.None
        ' ロック解除では、ボリュームにない方法をその入力欄ごと隠す。
        Dim usable As Boolean() = {Not (UnLockModed And DisablePassword), Not (UnLockModed And DisableExmentalKey), Not (UnLockModed And DisableRecovoryPassword)}
        If UnLockModed Then
            label1.Text = "ロックを解除する方法を選んで、必要な情報を入力してください。"
            label4.Text = "外部キー(.bek)のあるフォルダ:"
        ElseIf changing Then
            label1.Text = "ロック解除方法を変更します。"
            ' In change mode only the existing method's radio is enabled, so the type of a
            ' protector cannot be changed here.
            radioButton1.Enabled = m_unlock.Mode = UnLockMode.Password
            radioButton2.Enabled = m_unlock.Mode = UnLockMode.ExmentalKey
            radioButton3.Enabled = m_unlock.Mode = UnLockMode.RecovoryPW
            label2.Text = "新しいパスワード:"
            label4.Text = "外部キーの保存先フォルダ(空欄なら保存しない):"
            ' The current recovery password and friendly name are shown read-only. Button1Click
            ' then returns these same texts unchanged.
            textBox4.Text = m_unlock.str
            textBox4.ReadOnly = True
            textBox5.Text = m_unlock.flname
            textBox5.ReadOnly = True
        Else
            label1.Text = "追加する方法を選んでください。回復パスワードは、空欄なら作られます。"
            label4.Text = "外部キーの保存先フォルダ(空欄なら保存しない):"
            label5.Text = "フレンドリ名(省略可):"
        End If
        radioButton1.Visible = usable(0)
        label2.Visible = usable(0)
        textBox1.Visible = usable(0)
        radioButton2.Visible = usable(1)
        label4.Visible = usable(1)
        textBox3.Visible = usable(1)
        button3.Visible = usable(1)
        radioButton3.Visible = usable(2)
        textBox4.Visible = usable(2)
        label3.Visible = Not UnLockModed
        textBox2.Visible = Not UnLockModed
        checkBox1.Visible = changing
        label5.Visible = Not UnLockModed
        textBox5.Visible = Not UnLockModed
        ' 選べる最初の方法を選んでおく。
        Dim radios As RadioButton() = {radioButton1, radioButton2, radioButton3}
        ' This picks the first method that is both visible and enabled. In change mode that is the
        ' existing method. If none qualifies, nothing is checked and OK does nothing.
        For i As Integer = 0 To 2
            If usable(i) And radios(i).Enabled Then
                radios(i).Checked = True
                Exit For
            End If
        Next
        ' The handler runs only when a radio's state changes, so it is called once here to sync
        ' the Enabled states with the initial selection.
        RadioButtonCheckedChanged(Nothing, Nothing)
    End Sub

    Sub RadioButtonCheckedChanged(sender As Object, e As EventArgs)
        textBox1.Enabled = radioButton1.Checked
        textBox2.Enabled = radioButton1.Checked
        textBox3.Enabled = radioButton2.Checked
        button3.Enabled = radioButton2.Checked
        checkBox1.Enabled = radioButton2.Checked
        textBox4.Enabled = radioButton3.Checked
    End Sub

    Sub Button3Click(sender As Object, e As EventArgs)
        ' The browser opens at the folder already typed.
        folderBrowserDialog1.SelectedPath = textBox3.Text
        If folderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            textBox3.Text = folderBrowserDialog1.SelectedPath
        End If
    End Sub

    Sub Button1Click(sender As Object, e As EventArgs)
        Dim m As UnLockMode
        Dim s As String
        If radioButton1.Checked Then
            m = UnLockMode.Password
            s = textBox1.Text
            ' The confirmation field is hidden in unlock mode, so the match check is skipped
            ' there.
            If Not UnLockModed And textBox1.Text <> textBox2.Text Then
                sharedclass.msgboxex("パスワードが一致しません。", "確認のため、同じパスワードを2回入力してください。", "", MessageBoxIcon.Warning)
                Return
            End If
        ElseIf radioButton2.Checked Then
            m = UnLockMode.ExmentalKey
            s = textBox3.Text
            ' An empty folder is allowed when adding or changing a key without re-saving, since
            ' that means no file is written. It is refused in unlock mode or when checkBox1 asks
            ' to save the existing key.
            If s = "" And (UnLockModed Or checkBox1.Checked) Then
                sharedclass.msgboxex("フォルダを指定してください。", "外部キーのあるフォルダ、または外部キーを保存するフォルダを指定してください。", "", MessageBoxIcon.Warning)
                Return
            End If
        ElseIf radioButton3.Checked Then
            m = UnLockMode.RecovoryPW
            s = textBox4.Text
        Else
            ' With no method checked, the dialog stays open.
            Return
        End If
        ' A new object replaces the one passed in, so callers must read Unlock again after OK.
        ' flname and flg are copied whichever method was chosen.
        m_unlock = New UnlockMesode(m, s)
        m_unlock.flname = textBox5.Text
        m_unlock.flg = checkBox1.Checked
        ' Setting DialogResult closes the modal form, and ShowDialog then returns OK.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
