Namespace LL

    ''' <summary>
    ''' LL ライセンスシステム: 製品に登録されたライセンスIDの一覧。IDはライセンスサーバー(sy.regwid と同じ接続先と形)が
    ''' 確認したときだけ登録する。要求は cmd=check、product、xid、zid、id。確認(result=ok)は id がこの要求のものと一致し、
    ''' pubk(RSA 公開鍵の XML)で署名を確かめられたときにだけ受け入れる。確認は kind(種類)、exp(有効期限 yyyy-MM-dd、
    ''' 空なら期限なし)、msg(メッセージ)、link(リンク)を持つ。
    ''' 登録されたIDは HKCU\Software\&lt;procorp&gt;\&lt;prostr&gt; の LLIDs に、それぞれの確認は LLAns_&lt;ID&gt; に保存し、
    ''' 読み込むときに確かめ直す。
    ''' </summary>
    Public Class LicSys

        ''' <summary>
        ''' product value sent with every check; the public key that every stored and fresh answer
        ''' must verify against; and the HKCU subkey path Software\procorp\prostr.
        ''' </summary>
        Private ReadOnly m_prostr As String
        Private ReadOnly m_pubk As String
        Private ReadOnly m_path As String
        ''' <summary>
        ''' Registered IDs, trimmed and upper-cased, in registration order; IDs hands out a copy, so
        ''' callers cannot change this list.
        ''' </summary>
        Private ReadOnly m_ids As New List(Of String)
        ''' <summary>
        ''' Reason for the last RegID refusal; a successful RegID resets both to empty.
        ''' </summary>
        Private m_eid As String = ""
        Private m_em As String = ""

        ''' <summary>IDの書式と、InputForm を使えるかどうか。</summary>
        Public ReadOnly Property LCs As New LCS
        ''' <summary>要求に添える X のID。</summary>
        Public Property XID As String = ""
        ''' <summary>要求に添える Z のID。</summary>
        Public Property ZID As String = ""

        ''' <summary>procorp\prostr に保存された、登録済みのIDを読み込む。</summary>
        Public Sub New(ByVal procorp As String, ByVal prostr As String, ByVal pubk As String)
            m_prostr = prostr
            m_pubk = pubk
            m_path = "Software\" & procorp & "\" & prostr
            Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(m_path)
                ' No saved key means no IDs; OpenSubKey opens read-only, so loading never creates
                ' the key.
                If k Is Nothing Then Return
                ' A missing LLIDs value reads as an empty array. An ID whose LLAns_ answer is
                ' missing or no longer verifies is left out of m_ids, and the next successful
                ' RegID rewrites LLIDs without it.
                For Each id As String In CType(k.GetValue("LLIDs", New String() {}), String())
                    If sy.LicServer.Confirmed(CStr(k.GetValue("LLAns_" & id, "")), m_pubk, id) IsNot Nothing Then m_ids.Add(id)
                Next
            End Using
        End Sub

        ''' <summary>登録されたライセンスID。</summary>
        Public ReadOnly Property IDs As String()
            Get
                Return m_ids.ToArray
            End Get
        End Property

        ''' <summary>直前の RegID が登録しなかった理由のID(サーバーの error、すでに登録済みなら registered)。</summary>
        Public ReadOnly Property ErrorID As String
            Get
                Return m_eid
            End Get
        End Property

        ''' <summary>直前の RegID が登録しなかった理由(サーバーの reason)。</summary>
        Public ReadOnly Property ErrorMessage As String
            Get
                Return m_em
            End Get
        End Property

        ''' <summary>
        ''' ライセンスIDをサーバーで確かめて登録し、IDs での位置を返す。uwagaki が True なら、登録済みのIDをこのIDで置き換える。
        ''' 登録しなければ負の値: -1 無効なID(badid)、-2 すでに登録済み、-3 発行されていないID(notissued)、
        ''' -4 ほかの拒否、-5 サーバーに接続できない(noserver)。理由は ErrorID と ErrorMessage。f は使わない。
        ''' </summary>
        Public Function RegID(ByVal id As String, ByVal uwagaki As Boolean, ByVal f As Boolean) As Integer
            ' Normalising first makes " abcde-fghjk-..." and "ABCDE-FGHJK-..." the same ID for the
            ' duplicate check, the request and the registry value names.
            id = id.Trim.ToUpper
            ' The duplicate check runs before any server request, so an already registered ID
            ' returns -2 without network traffic, even when uwagaki is True.
            If m_ids.Contains(id) Then
                m_eid = "registered"
                m_em = "このライセンスIDはすでに登録されています。"
                Return -2
            End If
            Dim ans As String = Ask(id)
            If sy.LicServer.Confirmed(ans, m_pubk, id) Is Nothing Then
                sy.LicServer.Refusal(ans, m_eid, m_em)
                ' The error ID from Refusal picks the return code; any error other than badid,
                ' notissued or noserver gives -4.
                Select Case m_eid
                    Case "badid" : Return -1
                    Case "notissued" : Return -3
                    Case "noserver" : Return -5
                    Case Else : Return -4
                End Select
            End If
            Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(m_path)
                ' Replacing deletes every old answer value and empties the list, so the new ID
                ' ends up at index 0.
                If uwagaki Then
                    For Each old As String In m_ids
                        k.DeleteValue("LLAns_" & old, False)
                    Next
                    m_ids.Clear()
                End If
                m_ids.Add(id)
                k.SetValue("LLAns_" & id, ans)
                ' LLIDs is rewritten from the whole list each time as a multi-string.
                k.SetValue("LLIDs", m_ids.ToArray, Microsoft.Win32.RegistryValueKind.MultiString)
            End Using
            m_eid = ""
            m_em = ""
            ' Index of the new ID: with two IDs already registered it returns 2; after a
            ' replacement it returns 0.
            Return m_ids.Count - 1
        End Function

        ''' <summary>
        ''' ライセンスIDをサーバーに問い合わせ、その答えを返す: kind、id、xid、zid、status(ok 有効、limited 期限付き、
        ''' expired 期限切れ、ng 確認されない)、exp、msg(確認でなければ理由とそのID)、link、hash(応答の SHA256)。
        ''' </summary>
        Public Function IDInfo(ByVal id As String) As Collections.Specialized.NameValueCollection
            ' IDInfo only queries; it changes neither m_ids nor the registry, nor ErrorID and
            ' ErrorMessage.
            id = id.Trim.ToUpper
            Dim ans As String = Ask(id)
            Dim d As Collections.Specialized.NameValueCollection = sy.LicServer.Confirmed(ans, m_pubk, id)
            Dim r As New Collections.Specialized.NameValueCollection
            If d Is Nothing Then
                Dim eid As String = "", em As String = ""
                sy.LicServer.Refusal(ans, eid, em)
                r("status") = "ng"
                ' A refusal keeps only status and msg, e.g. the reason followed by "(notissued)";
                ' kind, exp and link stay absent, so reading them gives Nothing.
                r("msg") = em & "(" & eid & ")"
            Else
                r("kind") = d("kind")
                r("exp") = d("exp")
                r("msg") = d("msg")
                r("link") = d("link")
                ' An empty exp means no limit. ParseExact throws a FormatException for an exp not
                ' in yyyy-MM-dd form. An exp of today is not before Today, so it is still limited;
                ' yesterday's is expired.
                If d("exp") = "" Then
                    r("status") = "ok"
                ElseIf Date.ParseExact(d("exp"), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) < Today Then
                    r("status") = "expired"
                Else
                    r("status") = "limited"
                End If
            End If
            ' id, xid and zid are set on both paths, id in its normalised form.
            r("id") = id
            r("xid") = XID
            r("zid") = ZID
            Using h As New Security.Cryptography.SHA256Managed
                ' SHA-256 of the raw answer text as UTF-8, written as 64 upper-case hex digits
                ' without the dashes BitConverter inserts.
                r("hash") = BitConverter.ToString(h.ComputeHash(Text.Encoding.UTF8.GetBytes(ans))).Replace("-", "")
            End Using
            Return r
        End Function

        Private Function Ask(ByVal id As String) As String
            ' RegID and IDInfo send the same check request, with XID and ZID as they are at the
            ' time of the call.
            Return sy.LicServer.Ask("cmd=check", "product=" & m_prostr, "xid=" & XID, "zid=" & ZID, "id=" & id)
        End Function

    End Class

End Namespace
