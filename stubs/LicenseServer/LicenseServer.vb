' ライセンスサーバーの代用(スタンドイン)。製造者のライセンスサーバーは使えないため、127.0.0.1 で
' HTTP を受け、すべての要求を理由を付けて拒否する。ライセンスIDを発行しないので、確認(result=ok)は決して返さない。
' 要求と応答は ixnono.sy.regwid の形: POST の本文に「名前=値」を一行ずつ(cmd、product、sid、xid、id、code)。
' 応答は result=refused、error(理由のID: badrequest、badid、notissued)、reason(理由)、id。
' 起動: mono LicenseServer.exe [ポート番号(既定 8765)]。regwid には環境変数 LICENSE_SERVER_URL=http://127.0.0.1:ポート/ で知らせる。

''' <summary>
''' すべての要求を拒否する、ライセンスサーバーの代用。
''' </summary>
Public Class Server
    Implements IDisposable

    Private ReadOnly listener As New HttpListener

    ''' <summary>regwid に与える接続先。</summary>
    Public ReadOnly Url As String

    ''' <summary>127.0.0.1 の port で要求を受け始める。</summary>
    Public Sub New(ByVal port As Integer)
        Url = "http://127.0.0.1:" & port & "/"
        listener.Prefixes.Add(Url)
        listener.Start()
        listener.BeginGetContext(AddressOf Received, Nothing)
    End Sub

    ''' <summary>127.0.0.1 の空いているポートで要求を受け始める(テストが使う)。</summary>
    Public Shared Function OnFreePort() As Server
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return New Server(port)
    End Function

    Private Sub Received(ByVal ar As IAsyncResult)
        Dim c As HttpListenerContext
        Try
            c = listener.EndGetContext(ar)
            listener.BeginGetContext(AddressOf Received, Nothing)
        Catch ex As Exception When TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is HttpListenerException
            Return
        End Try
        Dim req As New Collections.Specialized.NameValueCollection
        Using r As New IO.StreamReader(c.Request.InputStream, Text.Encoding.UTF8)
            For Each line As String In r.ReadToEnd.Split(ControlChars.Lf)
                Dim i As Integer = line.IndexOf("="c)
                If i > 0 Then req(line.Remove(i)) = line.Substring(i + 1).TrimEnd(ControlChars.Cr)
            Next
        End Using
        Dim id As String = req("id") & ""
        Dim err As String, reason As String
        If c.Request.HttpMethod <> "POST" OrElse (req("cmd") <> "check" AndAlso req("cmd") <> "activate") Then
            err = "badrequest"
            reason = "要求の形式が正しくありません。"
        ElseIf Not Text.RegularExpressions.Regex.IsMatch(id, "^[0-9A-Z]{5}(-[0-9A-Z]{5}){4}$") Then
            err = "badid"
            reason = "ライセンスIDの形式が正しくありません。"
        Else
            err = "notissued"
            reason = "このライセンスIDは発行されていません。"
        End If
        Console.WriteLine("{0} {1} {2} -> {3}", req("cmd"), req("product"), id, err)
        Dim body As Byte() = Text.Encoding.UTF8.GetBytes(String.Join(vbLf, "result=refused", "error=" & err, "reason=" & reason, "id=" & id) & vbLf)
        c.Response.ContentType = "text/plain; charset=utf-8"
        c.Response.OutputStream.Write(body, 0, body.Length)
        c.Response.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub

End Class

Module Program

    Sub Main(ByVal args As String())
        Dim s As New Server(If(args.Length > 0, CInt(args(0)), 8765))
        Console.WriteLine("ライセンスサーバーの代用: {0} (すべての要求を拒否します)", s.Url)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
