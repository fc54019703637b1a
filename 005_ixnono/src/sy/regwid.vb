Namespace sy

    ''' <summary>
    ''' 製品のライセンス(使用承諾、ライセンスID、有効期限、ライセンス認証)を管理する。状態は
    ''' HKCU\Software\&lt;ProCorp&gt;\&lt;Prostr&gt;(regpathNow)に保存する。
    ''' Evaldata1 の評価用ライセンスはその場で登録でき、それ以外のIDの登録とライセンス認証は
    ''' ライセンスサーバーの確認でだけ成り立つ。
    ''' サーバーの接続先は環境変数 LICENSE_SERVER_URL で与える(url プロパティの値には接続しない)。
    ''' 要求は POST の本文に「名前=値」を一行ずつ(cmd=check または activate、product、sid、xid、id、code)。
    ''' 応答も同じ形で、result=ok 以外は拒否(error に理由のID、reason に理由)。確認(result=ok)は、
    ''' id と code がこの要求のものと一致し、最後の sig= 行より前の全文(UTF-8)の SHA256 署名を
    ''' setup の pubk(RSA 公開鍵の XML)で確かめられたときにだけ受け入れる。確認は lank(ランク)、
    ''' exp(有効期限 yyyy-MM-dd、空なら期限なし)、lcode、suite(スイートのエディション番号)、channel、
    ''' act(1 ならライセンス認証済み)を持つ。
    ''' </summary>
    Public Class regwid

        ''' <summary>ライセンスサーバーの接続先を与える環境変数。</summary>
        Public Const ServerSetting As String = "LICENSE_SERVER_URL"

        ''' <summary>
        ''' m_procorp and m_prostr form the registry path and feed codex. m_sid and m_xid go into
        ''' every server request.
        ''' </summary>
        Private m_procorp As String
        Private m_prostr As String
        Private m_sid As String
        Private m_xid As String
        Private m_eula As String = ""
        Private m_pol As String = ""
        ''' <summary>
        ''' While this is empty, LicServer.Confirmed rejects every answer, so only Evaldata1 IDs can
        ''' register.
        ''' </summary>
        Private m_pubk As String = ""
        Private m_setupDone As Boolean = False
        ''' <summary>
        ''' True only for the duration of a blocking Ask; Finally clears it even when the request
        ''' throws.
        ''' </summary>
        Private m_locked As Boolean = False

        ''' <summary>
        ''' These fields from m_id down are a cache that RevCheck rebuilds from the registry; the
        ''' properties read them rather than the registry.
        ''' </summary>
        Private m_id As String = ""
        Private m_regok As Boolean
        Private m_eval As Boolean
        Private m_lank As Integer
        Private m_idexp As Date = Date.MaxValue
        Private m_expzan As Integer
        Private m_exped As Boolean
        Private m_nined As Boolean
        Private m_channel As Integer
        Private m_lcode As String = "0"
        ''' <summary>
        ''' Suite edition number from the confirmation. 0 means not part of a suite; the value
        ''' indexes EditonName2 and EditonName2_s.
        ''' </summary>
        Private m_suite As Integer

        ' 直前の wriid が失敗した理由。
        Private m_eid As String = ""
        ''' <summary>
        ''' Read by showIDInputUI to report why wriid returned False.
        ''' </summary>
        Private m_em As String = ""

#Region "呼び出し元が設定する値"
        ''' <summary>製造者のサーバーのアドレス。接続には使わない(ServerSetting を参照)。</summary>
        Public Property url As String
        ''' <summary>評価用以外のIDをライセンスサーバーで確かめる。False なら評価用以外のIDは登録できない。</summary>
        Public Property UseServerIDCheck As Boolean
        ''' <summary>lank_sp ごとのエディション名。</summary>
        Public Property EditonName1 As String()
        ''' <summary>スイートのエディション番号ごとの、この製品のエディション名。</summary>
        Public Property EditonName2 As String()
        ''' <summary>スイートのエディション番号ごとの、スイートのエディション名。</summary>
        Public Property EditonName2_s As String()
        ''' <summary>プログラム自身の評価用ライセンス。</summary>
        Public Property Evaldata1 As EvalLic()
        ''' <summary>ボリュームライセンスのIDの先頭5文字。</summary>
        Public Property VAKey1 As String()
        Public Property VAKey2 As String()
        ''' <summary>製品名。</summary>
        Public Property Dsoftname1 As String
        ''' <summary>この製品を含むスイートの名前。</summary>
        Public Property Dsoftname2 As String
        Public Property Dmaker1 As String
        Public Property Dmaker2 As String
        Public Property SwLank_pLank As Integer()
        Public Property AllowSndIDLank As Integer()
        Public Property UseCode2 As Boolean
        Public Property UseCode3 As Boolean
        Public Property UseSnd32BitReg As Boolean
        Public Property ChannelStrArray As String()
        Public Property ChannelStrArrayVL As String()
        Public Property SetupMsgFlg As Boolean
        Public Property MustUACSetup As Boolean
        Public Property VAHaveNotAct As Boolean
        Public Property Noregediton As Boolean
        Public Property neWiD As Boolean
        Public Property Newd As Boolean
        Public Property Allowbuy1 As Boolean()
        Public Property nochangeid As Boolean
        ''' <summary>ライセンス認証の画面に添える文。</summary>
        Public Property nwindotext As String = ""
#End Region

        ''' <summary>
        ''' 保存先と、使用承諾契約書(eula)、プライバシーポリシー(pol)、サーバーへ送る sid と xid、
        ''' サーバーの確認を確かめる公開鍵(pubk)を記憶し、保存されたライセンスを読み込む。
        ''' ほかの引数は呼び出し元が渡すが、このクラスでは使わない。
        ''' </summary>
        Public Sub setup(ByVal procorp As String, ByVal prostr As String, ByVal id01 As String(), ByVal id02 As String(), ByVal b1 As Boolean, ByVal sid As String, ByVal eula As String, ByVal pol As String, ByVal xid As String, ByVal b2 As Boolean, ByVal n1 As Integer, ByVal s1 As String, ByVal s2 As String, ByVal sndid01 As String(), ByVal sndid02 As String(), ByVal vlid As String, ByVal rtid As String, ByVal n2 As Integer, ByVal s3 As String, ByVal b3 As Boolean, ByVal b4 As Boolean, ByVal noShowMessageBox As Boolean, ByVal o As Object, ByVal blackList As Integer(), ByVal noUACCheck As Boolean, ByVal blackListFile As String, ByVal pubk As String)
            m_procorp = procorp
            m_prostr = prostr
            m_sid = sid
            m_xid = xid
            m_eula = eula
            m_pol = pol
            m_pubk = pubk
            RevCheck()
            m_setupDone = True
        End Sub

        Public ReadOnly Property SetupDone As Boolean
            Get
                Return m_setupDone
            End Get
        End Property

        ''' <summary>状態を保存するキー(HKCU からの相対パス)。</summary>
        Public ReadOnly Property regpathNow As String
            Get
                ' Before setup both names are Nothing, which concatenates as "", so the path is
                ' "Software\\".
                Return "Software\" & m_procorp & "\" & m_prostr
            End Get
        End Property

#Region "保存"
        Private Function Rd(ByVal name As String, ByVal def As Object) As Object
            ' OpenSubKey opens read-only and returns Nothing when the key is absent, so a fresh
            ' user account reads every default.
            Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(regpathNow)
                If k Is Nothing Then Return def
                ' GetValue also returns def when the key exists but the name does not.
                Return k.GetValue(name, def)
            End Using
        End Function

        ' value が Nothing なら値を消す。
        Private Sub Wr(ByVal name As String, ByVal value As Object)
            ' CreateSubKey opens the key for writing, creating it first if it does not exist.
            Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regpathNow)
                ' DeleteValue with False does not throw for a missing name. An Integer is stored
                ' as a DWORD and a String as a string value.
                If value Is Nothing Then k.DeleteValue(name, False) Else k.SetValue(name, value)
            End Using
        End Sub

        ''' <summary>
        ''' save が True なら整数 value を name に書く。書いた後の値(書かなければ保存済みの値、なければ value)を返す。
        ''' 書けないキーでは UnauthorizedAccessException。
        ''' </summary>
        Public Function ks(ByVal save As Boolean, ByVal name As String, ByVal value As Integer, ByVal f1 As Boolean, ByVal f2 As Boolean) As Integer
            If save Then Wr(name, value)
            ' Reads back from the registry, so the returned value is what is actually stored.
            Return ks(name, value, f1, f2)
        End Function

        ''' <summary>name の整数を読む。なければ def。</summary>
        Public Function ks(ByVal name As String, ByVal def As Integer, ByVal f1 As Boolean, ByVal f2 As Boolean) As Integer
            ' CInt converts the stored value; a non-numeric string under name makes this throw.
            Return CInt(Rd(name, def))
        End Function

        ''' <summary>HKCU\path の name に文字列 value を書く。</summary>
        Public Sub rs(ByVal path As String, ByVal name As String, ByVal value As String, ByVal f As Boolean)
            ' Unlike Wr, path is any HKCU path, not regpathNow.
            Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(path)
                k.SetValue(name, value)
            End Using
        End Sub

        ''' <summary>名前付きカウンターを使えるとき(ライセンス認証済み)True。</summary>
        Public Function CheckKaiID(ByVal name As String) As Boolean
            ' The name is not consulted; the result is the activation state as of the last
            ' RevCheck.
            Return m_nined
        End Function

        ''' <summary>カウンター name の値。なければ def。</summary>
        Public Function nisus(ByVal name As String, ByVal def As Integer, ByVal f As Boolean) As Integer
            ' Counters share regpathNow with the license values. A counter name must not be ID,
            ' IDAns, ActAns, lidou or start with EvalStart_.
            Return ks(name, def, False, False)
        End Function

        ''' <summary>カウンター name に value を書く。</summary>
        Public Sub nisua(ByVal f1 As Boolean, ByVal name As String, ByVal value As Integer, ByVal f2 As Boolean)
            ks(True, name, value, False, False)
        End Sub
#End Region

#Region "状態"
        ''' <summary>ライセンスが登録され、期限が切れていない。</summary>
        Public ReadOnly Property regok As Boolean
            Get
                Return m_regok
            End Get
        End Property

        ''' <summary>登録されたライセンスが Evaldata1 の評価用ライセンス。</summary>
        Public ReadOnly Property UseEvalKey As Boolean
            Get
                Return m_eval
            End Get
        End Property

        ''' <summary>ライセンスのランク。ライセンスがなければ 0。</summary>
        Public ReadOnly Property lank_sp As Integer
            Get
                Return m_lank
            End Get
        End Property

        ''' <summary>IDの有効期限。期限がなければ Date.MaxValue。</summary>
        Public ReadOnly Property Idexp As Date
            Get
                Return m_idexp
            End Get
        End Property

        ''' <summary>残りの日数。期限がなければ、今日に足すと Date.MaxValue.Date になる日数。</summary>
        Public ReadOnly Property ExpZan As Integer
            Get
                Return m_expzan
            End Get
        End Property

        ''' <summary>登録されたライセンスの期限が切れた。</summary>
        Public ReadOnly Property Exped As Boolean
            Get
                Return m_exped
            End Get
        End Property

        ''' <summary>ライセンス認証済み(ライセンスサーバーの確認があるときだけ)。</summary>
        Public ReadOnly Property nined As Boolean
            Get
                Return m_nined
            End Get
        End Property

        ''' <summary>チャネル(0 は一般チャネル)。</summary>
        Public ReadOnly Property ChannelID As Integer
            Get
                Return m_channel
            End Get
        End Property

        ''' <summary>スイート(Dsoftname2)の一部としてライセンスされている。</summary>
        Public ReadOnly Property sndid As Boolean
            Get
                Return m_suite > 0
            End Get
        End Property

        ''' <summary>サーバーが発行したコード。なければ "0"。</summary>
        Public ReadOnly Property lcodex As String
            Get
                Return m_lcode
            End Get
        End Property

        ''' <summary>サーバーへの要求を実行中。</summary>
        Public ReadOnly Property Locked As Boolean
            Get
                Return m_locked
            End Get
        End Property

        ''' <summary>このコンピューターと製品から作るコード。</summary>
        Public ReadOnly Property codex As String
            Get
                Using h As New Security.Cryptography.SHA1Managed
                    Dim b As Byte() = h.ComputeHash(Text.Encoding.UTF8.GetBytes(Environment.MachineName & "|" & m_procorp & "|" & m_prostr))
                    ' The first 5 hash bytes become 10 hex digits with a hyphen after the fifth:
                    ' bytes 1A 2B 3C 4D 5E give "1A2B3-C4D5E". Renaming the computer changes the
                    ' code, so stored answers checked against it stop verifying.
                    Return BitConverter.ToString(b, 0, 5).Replace("-", "").Insert(5, "-")
                End Using
            End Get
        End Property

        ''' <summary>
        ''' 保存された状態を読み直し、有効期限を今日の日付で確かめる。
        ''' </summary>
        Public Sub RevCheck()
            m_id = CStr(Rd("ID", ""))
            ' Every field is reset first, so each early Return leaves the state of having no
            ' license.
            m_regok = False : m_eval = False : m_exped = False : m_nined = False
            m_lank = 0 : m_expzan = 0 : m_channel = 0 : m_suite = 0
            m_idexp = Date.MaxValue
            m_lcode = "0"
            ' With no stored ID, regok and Exped are both False.
            If m_id = "" Then Return
            Dim last As Date = Date.MaxValue
            Dim i As Integer = EvalIndex(m_id)
            If i >= 0 Then
                m_eval = True
                m_lank = Evaldata1(i).evallank
                ' The evaluation period counts from the stored EvalStart_ date: days = 30 gives
                ' last = start + 30. A missing or malformed start date makes DayOf throw.
                If Evaldata1(i).days <> 999999 Then last = DayOf(CStr(Rd("EvalStart_" & m_id, ""))).AddDays(Evaldata1(i).days)
            Else
                ' A non-evaluation ID counts only while its stored check answer still verifies for
                ' this ID, this machine's codex and pubk. Otherwise the state stays at no license,
                ' not expired.
                Dim d As Collections.Specialized.NameValueCollection = Confirmed(CStr(Rd("IDAns", "")), m_id)
                If d Is Nothing Then Return
                m_lank = CInt(d("lank"))
                ' A missing exp is Nothing, which VB compares equal to "", so it also means no
                ' expiry.
                If d("exp") <> "" Then m_idexp = DayOf(d("exp"))
                last = m_idexp
                m_lcode = d("lcode")
                ' Val turns a missing or non-numeric value into 0 instead of throwing.
                m_suite = CInt(Val(d("suite")))
                m_channel = CInt(Val(d("channel")))
                d = Confirmed(CStr(Rd("ActAns", "")), m_id)
                ' Activation needs its own stored answer, which must also verify for this ID and
                ' machine.
                m_nined = d IsNot Nothing AndAlso d("act") = "1"
            End If
            ' Days from today to the last day: last = today + 3 gives 3, and yesterday gives -1,
            ' marking the license expired. For Date.MaxValue the count reaches MaxValue.Date,
            ' which StateText uses to recognise an unlimited evaluation.
            m_expzan = (last.Date - Today).Days
            m_exped = m_expzan < 0
            m_regok = Not m_exped
            ' An expired license loses its rank and activation, but m_id, m_eval and m_idexp stay
            ' set for display.
            If m_exped Then
                m_lank = 0
                m_nined = False
            End If
        End Sub

        Private Shared Function DayOf(ByVal s As String) As Date
            ' Invariant culture makes stored and server dates parse the same under any user
            ' locale.
            Return Date.ParseExact(s, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Function EvalIndex(ByVal id As String) As Integer
            If Evaldata1 Is Nothing Then Return -1
            For i As Integer = 0 To Evaldata1.Length - 1
                If Evaldata1(i).id = id Then Return i
            Next
            Return -1
        End Function

        ''' <summary>lank_sp のエディション名(EditonName1)。</summary>
        Public Function GetEditonName_sp() As String
            ' A rank beyond the array, or a missing array, gives an empty name.
            If EditonName1 Is Nothing OrElse m_lank >= EditonName1.Length Then Return ""
            Return EditonName1(m_lank)
        End Function

        ''' <summary>
        ''' スイートのエディションの名前。suite が True ならスイートでの名前(EditonName2_s)、False ならこの製品での名前(EditonName2)。
        ''' </summary>
        Public Function GetEditonName(ByVal suite As Boolean) As String
            Dim names As String() = If(suite, EditonName2_s, EditonName2)
            If names Is Nothing OrElse m_suite >= names.Length Then Return ""
            Return names(m_suite)
        End Function
#End Region

#Region "登録"
        ''' <summary>
        ''' ライセンスIDを登録する。Evaldata1 のIDはその場で、ほかのIDはライセンスサーバーが確認したときだけ登録する。
        ''' 登録して期限内なら True。評価用ライセンスの期間は、そのIDを最初に登録した日から数える。
        ''' </summary>
        Public Function wriid(ByVal id As String, Optional ByVal f1 As Boolean = False, Optional ByVal f2 As Boolean = False) As Boolean
            ' Evaldata1 is compared by exact match against the trimmed, upper-cased ID, so
            ' evaluation IDs must be listed in upper case to be found.
            id = id.Trim.ToUpper
            ' Stays Nothing for an evaluation ID, so Wr("IDAns", ans) deletes any old answer.
            Dim ans As String = Nothing
            If EvalIndex(id) >= 0 Then
                ' The start date is written only once. Since iddel does not delete it, registering
                ' the same evaluation ID again keeps the original period.
                If CStr(Rd("EvalStart_" & id, "")) = "" Then Wr("EvalStart_" & id, Today.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture))
            ElseIf Not UseServerIDCheck Then
                m_eid = "nocheck"
                m_em = "このライセンスIDは、ライセンスサーバーで確認しなければ登録できません。"
                Return False
            Else
                ' A blocking network call on the calling thread.
                ans = Ask("check", id)
                If Confirmed(ans, id) Is Nothing Then
                    LicServer.Refusal(ans, m_eid, m_em)
                    Return False
                End If
            End If
            ' Write the ID and its answer, drop any activation that belonged to the previous ID,
            ' then let RevCheck rebuild every field from the registry.
            Wr("ID", id)
            Wr("IDAns", ans)
            Wr("ActAns", Nothing)
            RevCheck()
            ' The answer has just been confirmed, so a False regok here comes from the computed
            ' expiry. The ID stays stored.
            If Not m_regok Then
                m_eid = "expired"
                m_em = "このライセンスの有効期限は切れています。"
            End If
            Return m_regok
        End Function

        ''' <summary>登録されたライセンスIDを消す。</summary>
        Public Sub iddel()
            ' Only these three values are removed; lidou, EvalStart_ dates and counters remain.
            Wr("ID", Nothing)
            Wr("IDAns", Nothing)
            Wr("ActAns", Nothing)
            RevCheck()
        End Sub
#End Region

#Region "ライセンスサーバー"
        ' サーバーに要求を送り、応答を返す。接続できなければ、そのことを応答の形で返す。
        Private Function Ask(ByVal cmd As String, ByVal id As String) As String
            m_locked = True
            Try
                ' Sending codex lets the server address its confirmation to this machine, and
                ' Confirmed then requires the code to match.
                Return LicServer.Ask("cmd=" & cmd, "product=" & m_prostr, "sid=" & m_sid, "xid=" & m_xid, "id=" & id, "code=" & codex)
            Finally
                m_locked = False
            End Try
        End Function

        ' id とこのコンピューターに宛てた、pubk で署名を確かめられた確認なら、その内容を返す。
        Private Function Confirmed(ByVal answer As String, ByVal id As String) As Collections.Specialized.NameValueCollection
            Return LicServer.Confirmed(answer, m_pubk, id, codex)
        End Function

        ' ライセンス認証をサーバーに求め、応答を返す。確認なら保存する。
        Private Function Activate() As String
            ' Uses the stored ID; with none registered, the request carries an empty id.
            Dim ans As String = Ask("activate", m_id)
            Dim d As Collections.Specialized.NameValueCollection = Confirmed(ans, m_id)
            ' Only a confirmed act=1 is stored. A refusal leaves any earlier ActAns in place.
            If d IsNot Nothing AndAlso d("act") = "1" Then
                Wr("ActAns", ans)
                RevCheck()
            End If
            Return ans
        End Function

        ''' <summary>画面を出さずにライセンス認証をサーバーに求め、応答を返す(BackgroundAuthUI に渡す)。</summary>
        Public Function BackgroundAuth(ByVal f1 As Boolean, ByVal f2 As Boolean) As Object
            ' Returned as Object; BackgroundAuthUI converts it back with CStr.
            Return Activate()
        End Function

        ''' <summary>BackgroundAuth の応答がライセンス認証の確認でなければ、その理由を表示する。</summary>
        Public Sub BackgroundAuthUI(ByVal answer As Object, ByVal f As Boolean)
            ' Decides from m_nined as updated by Activate's RevCheck, not from the answer itself.
            If Not m_nined Then mb.sharedclass.msgboxex("ライセンス認証できませんでした。", AnswerText(CStr(answer)), "ライセンスシステム", MessageBoxIcon.Warning)
        End Sub

        Private Function AnswerText(ByVal answer As String) As String
            Dim d As Collections.Specialized.NameValueCollection = Confirmed(answer, m_id)
            If d IsNot Nothing AndAlso d("act") = "1" Then Return "ライセンス認証されました。"
            Dim eid As String = "", em As String = ""
            LicServer.Refusal(answer, eid, em)
            ' For a properly signed answer without act=1, Refusal reports badanswer.
            Return "ライセンス認証できませんでした。" & vbCrLf & em & "(" & eid & ")"
        End Function
#End Region

#Region "画面"
        ''' <summary>使用承諾契約書に同意済み。</summary>
        Public Function lidou_ch() As Boolean
            ' A missing value reads as 0, meaning not agreed.
            Return CInt(Rd("lidou", 0)) = 1
        End Function

        ''' <summary>使用承諾契約書を表示し、同意されたら記録して True を返す。</summary>
        Public Function lidou() As Boolean
            Using f As mb.DialogForm = EulaForm("このソフトを使用するには、次の使用承諾契約書とプライバシーポリシーへの同意が必要です。")
                f.ActiveControl = f.AddButton("同意する(&A)", DialogResult.Yes)
                f.CancelButton = f.AddButton("同意しない(&D)", DialogResult.No)
                ' Escape gives No and the title bar box gives Cancel, so only the agree button
                ' records agreement.
                If f.ShowDialog() <> DialogResult.Yes Then Return False
            End Using
            Wr("lidou", 1)
            Return True
        End Function

        ''' <summary>使用承諾契約書を表示する。</summary>
        Public Sub licshow()
            Using f As mb.DialogForm = EulaForm("")
                f.CancelButton = f.AddButton("閉じる", DialogResult.OK)
                f.ActiveControl = CType(f.CancelButton, Button)
                f.ShowDialog()
            End Using
        End Sub

        Private Function EulaForm(ByVal message As String) As mb.DialogForm
            Dim f As New mb.DialogForm("使用承諾契約書")
            f.AddLabel("使用承諾契約書", True)
            f.AddLabel(message, False)
            AddText(f, "eula", m_eula, 200)
            f.AddLabel("プライバシーポリシー", False)
            AddText(f, "pol", m_pol, 100)
            Return f
        End Function

        Private Shared Sub AddText(ByVal f As mb.DialogForm, ByVal name As String, ByVal text As String, ByVal height As Integer)
            ' (text & "") turns Nothing into "". CRLF goes to LF and then every LF to CRLF, so "a"
            ' CRLF "b" LF "c" becomes "a" CRLF "b" CRLF "c" without doubling existing CRLF pairs.
            Dim tb As New TextBox With {.Name = name, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Text = (text & "").Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)}
            f.AddControl(tb)
            ' Height is set after AddControl, which only forces the width.
            tb.Height = height
        End Sub

        ''' <summary>
        ''' ライセンスIDを入力させて wriid で登録する。freeButtonText のボタンは Evaldata1 の最初のライセンスを登録する。
        ''' キャンセルなら DialogResult.Cancel。eid は、何も入力しなければ "NoReg"、登録してライセンス認証が残っていれば "NoAct"、
        ''' 登録を終えれば "NoErr"、登録できなければエラーID(em にその理由)。
        ''' </summary>
        Public Function showIDInputUI(ByVal freeButtonText As String, ByVal f1 As Boolean, ByRef eid As String, ByRef em As String, ByVal f2 As Boolean, ByVal f3 As Boolean) As DialogResult
            Dim r As DialogResult
            Dim id As String
            Using f As New mb.DialogForm("ライセンスIDの入力")
                f.AddLabel("ライセンスIDを入力してください。", True)
                f.AddLabel("ライセンスIDは XXXXX-XXXXX-XXXXX-XXXXX-XXXXX の形で、ライセンスサーバーで確認してから登録します。", False)
                Dim tb As New mb.TextBoxEx With {.Name = "id", .CueBanner = "XXXXX-XXXXX-XXXXX-XXXXX-XXXXX"}
                f.AddControl(tb)
                f.ActiveControl = tb
                f.AcceptButton = f.AddButton("登録(&R)", DialogResult.OK)
                ' The free button is added only when Evaldata1 has at least one entry, so
                ' Evaldata1(0) exists whenever Yes comes back.
                If freeButtonText <> "" AndAlso Evaldata1 IsNot Nothing AndAlso Evaldata1.Length > 0 Then f.AddButton(freeButtonText, DialogResult.Yes)
                f.CancelButton = f.AddButton("キャンセル", DialogResult.Cancel)
                r = f.ShowDialog()
                ' Read before the Using block disposes the form and text box.
                id = If(r = DialogResult.Yes, Evaldata1(0).id, tb.Text.Trim)
            End Using
            ' Cancel, Escape and the title bar box all return here with eid and em unchanged.
            If r = DialogResult.Cancel Then Return r
            em = ""
            ' Empty input is not treated as a failure and gets its own code.
            If id = "" Then
                eid = "NoReg"
            ElseIf wriid(id) Then
                ' An evaluation license needs no activation, so it finishes as NoErr.
                eid = If(m_eval OrElse m_nined, "NoErr", "NoAct")
            Else
                eid = m_eid
                em = m_em
            End If
            Return r
        End Function

        ''' <summary>showIDInputUI が返したエラーを表示する。</summary>
        Public Sub ShowIDUIErrMsg(ByVal eid As String, ByVal em As String)
            mb.sharedclass.msgboxex("ライセンスIDを登録できませんでした。", em & vbCrLf & "(" & eid & ")", "ライセンスシステム", MessageBoxIcon.Error)
        End Sub

        ''' <summary>ライセンス認証の画面。</summary>
        Public Function ShowDialog() As DialogResult
            Return ShowActUI(False, False, False, False, "", "", "")
        End Function

        ''' <summary>
        ''' ライセンス認証の画面。ライセンスの状態と nwindotext を表示し、[ライセンス認証]でサーバーに認証を求めてその応答を表示する。
        ''' freeButtonText のボタン(評価用ライセンス以外のとき)は Evaldata1 の最初のライセンスを登録する。
        ''' 製品名には、ボリュームライセンス(IDの先頭5文字が VAKey1 にある)なら vlSuffix を、フリー版なら freeSuffix を付ける。
        ''' </summary>
        Public Function ShowActUI(ByVal f1 As Boolean, ByVal f2 As Boolean, ByVal f3 As Boolean, ByVal f4 As Boolean, ByVal freeButtonText As String, ByVal vlSuffix As String, ByVal freeSuffix As String) As DialogResult
            Dim r As DialogResult
            Using f As New mb.DialogForm("ライセンス認証")
                f.AddLabel("ライセンス認証", True)
                Dim st As Label = f.AddLabel(StateText(vlSuffix, freeSuffix), False)
                f.AddLabel(nwindotext, False)
                Dim ans As Label = f.AddLabel("", False)
                ans.Name = "answer"
                Dim act As Button = f.AddButton("ライセンス認証(&A)", DialogResult.None)
                ' Runs a blocking Activate on the UI thread. The dialog stays open because the
                ' button's result is None; the status label is rebuilt from the new state.
                AddHandler act.Click, Sub()
                                          ans.Text = AnswerText(Activate())
                                          ans.Visible = True
                                          st.Text = StateText(vlSuffix, freeSuffix)
                                      End Sub
                ' The free button is hidden while an evaluation license is already in use.
                If freeButtonText <> "" AndAlso Not m_eval AndAlso Evaldata1 IsNot Nothing AndAlso Evaldata1.Length > 0 Then f.AddButton(freeButtonText, DialogResult.Yes)
                f.CancelButton = f.AddButton("閉じる", DialogResult.Cancel)
                r = f.ShowDialog()
            End Using
            ' Registration happens after the dialog closes. wriid's result is not returned, so
            ' callers read regok afterwards.
            If r = DialogResult.Yes Then wriid(Evaldata1(0).id)
            Return r
        End Function

        Private Function StateText(ByVal vlSuffix As String, ByVal freeSuffix As String) As String
            Dim name As String = Dsoftname1 & " " & GetEditonName_sp()
            ' Only an unlimited evaluation has an expzan that lands exactly on Date.MaxValue.Date.
            ' The free suffix takes precedence over the volume suffix.
            If m_eval AndAlso m_regok AndAlso Today.AddDays(m_expzan) = Date.MaxValue.Date Then
                name &= freeSuffix
            ElseIf VAKey1 IsNot Nothing AndAlso m_id.Length >= 5 AndAlso Array.IndexOf(VAKey1, m_id.Remove(5)) >= 0 Then
                name &= vlSuffix
            End If
            Dim s As String
            ' State precedence: missing or expired first, then activated, then evaluation, then
            ' registered but not activated.
            If Not m_regok Then
                s = If(m_exped, "ライセンスの有効期限が切れました。", "ライセンスがありません。")
            ElseIf m_nined Then
                s = "ライセンス認証されています。"
            ElseIf m_eval Then
                s = "評価用のライセンスを使用しています。"
            Else
                s = "ライセンス認証されていません。"
            End If
            Return "製品: " & name.Trim & vbCrLf & "状態: " & s & vbCrLf & "ライセンスID: " & m_id & vbCrLf & "Code: " & codex
        End Function
#End Region

    End Class

End Namespace
