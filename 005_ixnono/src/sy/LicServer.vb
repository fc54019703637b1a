Namespace sy

    ''' <summary>
    ''' ライセンスサーバーとのやりとり(regwid と LL.LicSys が使う)。接続先は環境変数 regwid.ServerSetting で与える。
    ''' 要求は POST の本文に「名前=値」を一行ずつ。応答も同じ形で、result=ok 以外は拒否(error に理由のID、reason に理由)。
    ''' 確認(result=ok)は最後の sig= 行に、その行より前の全文(UTF-8)の SHA256 署名を持つ。
    ''' </summary>
    Friend Class LicServer

        ''' <summary>要求の行 lines をサーバーに送り、応答を返す。接続できなければ、そのことを応答の形(error=noserver)で返す。</summary>
        Friend Shared Function Ask(ByVal ParamArray lines As String()) As String
            ' The variable is read on every call, so a change to it applies from the next request.
            Dim server As String = Environment.GetEnvironmentVariable(regwid.ServerSetting)
            ' A missing setting produces a refusal in the server's own line format, so callers
            ' handle it exactly like a server answer.
            If String.IsNullOrEmpty(server) Then Return "result=error" & vbLf & "error=noserver" & vbLf & "reason=ライセンスサーバーに接続できません(接続先が設定されていません)。"
            Try
                Using wc As New Net.WebClient
                    wc.Encoding = Text.Encoding.UTF8
                    ' The lines are joined with LF and sent as UTF-8 by WebClient's default POST.
                    ' The reply is decoded with the same encoding.
                    Return wc.UploadString(server, String.Join(vbLf, lines))
                End Using
            Catch ex As Net.WebException
                ' Only WebException is turned into a noserver refusal; any other exception reaches
                ' the caller.
                Return "result=error" & vbLf & "error=noserver" & vbLf & "reason=ライセンスサーバーに接続できません。" & ex.Message
            End Try
        End Function

        Friend Shared Function Parse(ByVal answer As String) As Collections.Specialized.NameValueCollection
            Dim d As New Collections.Specialized.NameValueCollection
            ' Each line is split at its first '=' and a trailing CR is removed. Lines with no '='
            ' or a leading '=' are skipped. "id=AB=C" gives id = "AB=C", and a repeated name keeps
            ' its last value.
            For Each line As String In answer.Split(ControlChars.Lf)
                Dim i As Integer = line.IndexOf("="c)
                If i > 0 Then d(line.Remove(i)) = line.Substring(i + 1).TrimEnd(ControlChars.Cr)
            Next
            Return d
        End Function

        ''' <summary>
        ''' id(と、Nothing でなければ code)に宛てた、pubk(RSA 公開鍵の XML)で署名を確かめられた確認なら、
        ''' その内容を返す。ほかは Nothing。
        ''' </summary>
        Friend Shared Function Confirmed(ByVal answer As String, ByVal pubk As String, ByVal id As String, Optional ByVal code As String = Nothing) As Collections.Specialized.NameValueCollection
            If String.IsNullOrEmpty(answer) OrElse String.IsNullOrEmpty(pubk) Then Return Nothing
            Dim d As Collections.Specialized.NameValueCollection = Parse(answer)
            ' This finds the last sig line. Remove(i + 1) keeps everything up to and including the
            ' LF before it, so the signed text ends with that newline.
            Dim i As Integer = answer.LastIndexOf(vbLf & "sig=")
            ' The collection returns Nothing for a missing name, which differs from "ok", so an
            ' answer without result is rejected. When code is Nothing the code field is not
            ' compared.
            If d("result") <> "ok" OrElse d("id") <> id OrElse (code IsNot Nothing AndAlso d("code") <> code) OrElse i < 0 Then Return Nothing
            Using rsa As New Security.Cryptography.RSACryptoServiceProvider
                ' A malformed key XML makes FromXmlString throw, and a malformed sig value makes
                ' FromBase64String throw. Neither is caught here.
                rsa.FromXmlString(pubk)
                ' RSACryptoServiceProvider.VerifyData checks a PKCS#1 v1.5 signature over the
                ' SHA256 hash of those bytes.
                If rsa.VerifyData(Text.Encoding.UTF8.GetBytes(answer.Remove(i + 1)), "SHA256", Convert.FromBase64String(d("sig"))) Then Return d
            End Using
            Return Nothing
        End Function

        ''' <summary>確認でない応答の、エラーIDと理由。</summary>
        Friend Shared Sub Refusal(ByVal answer As String, ByRef eid As String, ByRef em As String)
            Dim d As Collections.Specialized.NameValueCollection = Parse(answer)
            ' An answer reaching here with result=ok has failed the id, code or signature check,
            ' so its own fields are not used. A missing error or reason leaves Nothing in eid or
            ' em.
            If d("result") = "ok" Then
                eid = "badanswer"
                em = "ライセンスサーバーの応答を確かめられませんでした。"
            Else
                eid = d("error")
                em = d("reason")
            End If
        End Sub

    End Class

End Namespace
