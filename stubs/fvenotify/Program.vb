''' <summary>
''' Windows の BitLocker 通知プログラム fvenotify.exe の代役(スタンドイン)。
''' BLManage は Process.Start("fvenotify.exe", DeviceID) で起動する。通知されたボリュームを1行で標準出力に書いて終わる。
''' 環境変数 FVENOTIFY_LOG がファイルを指すときは、同じ行をそのファイルにも追記する(起動されたことをテストが確かめるため)。
''' Mono の Process.Start はカレントディレクトリのこの exe を起動する(PATH 上の管理 exe は見つけても開けない)。また引数の \ を
''' エスケープとして扱うので、\\?\Volume{guid} は \?Volume{guid} として届く。
''' ファイルバージョンは Windows 10 (ビルド 19041) のもの。BLManage はこれを読んで XTS-AES を選べるか決める。
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim line As String = "fvenotify: " & String.Join(" ", args)
        Console.WriteLine(line)
        Dim log As String = Environment.GetEnvironmentVariable("FVENOTIFY_LOG")
        If Not String.IsNullOrEmpty(log) Then
            IO.File.AppendAllText(log, line & Environment.NewLine)
        End If
    End Sub
End Module
