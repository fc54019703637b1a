Imports System.Reflection

' フォームのテストは Application.OpenForms とライセンスの状態を共有するため、並行して走らせない。
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' BLManage をプログラムと同じようにつないで動かすテストの土台。テストごとに、ボリュームの保存ファイル
''' (WMI の代役)、fvenotify の記録、ライセンスサーバーの代役を用意し、製品のライセンス状態を消して始める。
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    ''' <summary>
    ''' Each test class instance gets its own folder; the "N" format has no hyphens.
    ''' </summary>
    Protected ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "BLManage.Tests." & Guid.NewGuid().ToString("N"))
    Private ReadOnly server As LicenseServer.Server
    Protected Main As MainForm

    Protected Sub New()
        IO.Directory.CreateDirectory(Dir)
        ' The program finds its volume store and the fvenotify log through these variables, so
        ' they are set before any form starts.
        Environment.SetEnvironmentVariable("BLMANAGE_WMI_STORE", IO.Path.Combine(Dir, "volumes.xml"))
        Environment.SetEnvironmentVariable("FVENOTIFY_LOG", IO.Path.Combine(Dir, "fvenotify.log"))
        ' Process.Start("fvenotify.exe") は、ビルドで横に置かれた代役をカレントディレクトリから見つける。
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        server = LicenseServer.Server.OnFreePort()
        ' The license server's URL is passed through the variable named by ServerSetting.
        Environment.SetEnvironmentVariable(ixnono.sy.regwid.ServerSetting, server.Url)
        ' Removing this key clears the saved license state, so each start is a first start and
        ' shows the agreement. False means a missing key is not an error.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\jalnorio", False)
        ' Components that capture the current context, such as BackgroundWorker, then post their
        ' completion to this thread, where DoEvents runs it.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Dispose()
        server.Dispose()
        ' The folder is deleted recursively, and the registry key is cleared again so the next
        ' test also starts fresh.
        IO.Directory.Delete(Dir, True)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\jalnorio", False)
    End Sub

    ''' <summary>ボリュームの保存ファイルを書く(書式は stubs/WmiStandIn/EncryptableVolume.vb の冒頭)。</summary>
    Protected Sub WriteStore(ByVal xml As String)
        ' Overwrites the whole file; the program reads it on its next query.
        IO.File.WriteAllText(Environment.GetEnvironmentVariable("BLMANAGE_WMI_STORE"), xml)
    End Sub

    Protected Function Store() As XDocument
        ' Loads a new copy on each call, so edits must be saved back to the same path, as the
        ' tests do.
        Return XDocument.Load(Environment.GetEnvironmentVariable("BLMANAGE_WMI_STORE"))
    End Function

    ''' <summary>
    ''' MainForm を開き、最初の起動で使用承諾契約書に同意して、ライセンスの確認と最初の一覧が終わるまで待つ。
    ''' </summary>
    Protected Sub StartProgram()
        ' Answers the agreement shown during startup; the Using ends its timer once the wait is
        ' over.
        Using New Dialogs(Click("同意する"))
            Main = New MainForm
            Main.Show()
            ' Waits up to 30 s for rwdone, an enabled list and at least one row, so the store
            ' needs at least one volume.
            WaitUntil(Function() CBool(Field(Main, "rwdone")) AndAlso List.Enabled AndAlso List.Items.Count > 0)
        End Using
    End Sub

    Protected ReadOnly Property List As ListView
        Get
            Return CType(Main.Controls("listViewEx1"), ListView)
        End Get
    End Property

    ''' <summary>フォームの非公開フィールド。</summary>
    Protected Shared Function Field(ByVal o As Object, ByVal name As String) As Object
        ' Reads instance fields, private ones included. An unknown name makes GetField return
        ' Nothing, and GetValue then throws.
        Return o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>一覧で、ドライブ文字 letter の行を選ぶ。</summary>
    Protected Sub SelectDrive(ByVal letter As String)
        ' Selections are cleared first so that only the row whose second column matches the letter
        ' is selected. The handler is then called directly.
        List.SelectedItems.Clear()
        For Each li As ListViewItem In List.Items
            If li.SubItems(1).Text = letter Then li.Selected = True
        Next
        Main.ListViewEx1SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>一覧を読み直して、その結果が届くまで待つ。</summary>
    Protected Sub Reload()
        Main.ReloadBitLocker()
        ' Waits until the reload worker stops. The extra DoEvents runs the messages its completion
        ' posted, before the test reads the list.
        WaitUntil(Function() Not CType(Field(Main, "backgroundWorker2"), ComponentModel.BackgroundWorker).IsBusy)
        Application.DoEvents()
    End Sub

    Protected Shared Sub WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        ' Pumps messages every 20 ms so that the program's timers, dialogs and posted work run on
        ' this thread. Throws TimeoutException after the given number of seconds.
        Do Until condition()
            If Date.Now > limit Then Throw New TimeoutException("待った状態になりませんでした。")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>文字列が text で始まるボタン(&amp; を除く)を押す手順。</summary>
    Protected Shared Function Click(ByVal text As String) As Action(Of Form)
        ' The first button in Find's order whose text, with & removed, starts with text is
        ' pressed, e.g. "はい(&Y)" becomes "はい(Y)" and matches "はい". If none matches, PerformClick
        ' is called on Nothing and throws.
        Return Sub(f) CType(Find(f, Function(c) TypeOf c Is IButtonControl AndAlso c.Text.Replace("&", "").StartsWith(text)), IButtonControl).PerformClick()
    End Function

    ''' <summary>名前が name の入力欄に value を入れてから、文字列が button で始まるボタンを押す手順。</summary>
    Protected Shared Function Fill(ByVal name As String, ByVal value As String, ByVal button As String) As Action(Of Form)
        Return Sub(f)
                   Find(f, Function(c) c.Name = name).Text = value
                   Click(button)(f)
               End Sub
    End Function

    Protected Shared Function Find(ByVal parent As Control, ByVal match As Func(Of Control, Boolean)) As Control
        ' Depth-first, checking each child before its own children; the parent itself is never
        ' tested.
        For Each c As Control In parent.Controls
            If match(c) Then Return c
            Dim found As Control = Find(c, match)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>フォームの見えている文字をすべてつないだもの。</summary>
    Protected Shared Function AllText(ByVal parent As Control) As String
        Dim s As String = ""
        For Each c As Control In parent.Controls
            ' A hidden control is skipped together with its children. Each text is followed by
            ' vbLf.
            If c.Visible Then s &= c.Text & vbLf & AllText(c)
        Next
        Return s
    End Function

    ''' <summary>
    ''' プログラムが開くモーダルダイアログに、開いた順に手順で答える。答えたダイアログの文字は Texts に残る。
    ''' </summary>
    Protected Class Dialogs
        Implements IDisposable

        Private ReadOnly steps As New Queue(Of Action(Of Form))
        ''' <summary>
        ''' Forms already answered stay in this list, so a dialog still open while its step runs is
        ''' not answered twice.
        ''' </summary>
        Private ReadOnly answered As New List(Of Form)
        Private ReadOnly timer As New Timer With {.Interval = 100}
        Public ReadOnly Texts As New List(Of String)

        Public Sub New(ParamArray answers As Action(Of Form)())
            For Each a As Action(Of Form) In answers
                steps.Enqueue(a)
            Next
            AddHandler timer.Tick, AddressOf Answer
            timer.Start()
        End Sub

        Public ReadOnly Property Done As Boolean
            Get
                ' True once every step has been dequeued, even if the last one is still running.
                Return steps.Count = 0
            End Get
        End Property

        Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
            If steps.Count = 0 Then Return
            Dim top As Form = Nothing
            ' The last qualifying form in OpenForms is taken, which is the most recently opened
            ' unanswered visible modal form.
            For Each f As Form In Application.OpenForms
                If f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f) Then top = f
            Next
            If top Is Nothing Then Return
            answered.Add(top)
            Texts.Add(AllText(top))
            ' Mono のタイマーは Tick の中では次の Tick を起こさないため、手順はメッセージループから動かす
            ' (手順の中で開くダイアログにも答えられるように)。
            Dim a As Action(Of Form) = steps.Dequeue()
            ' The step is queued on the form's message loop, so Answer returns at once and the
            ' timer keeps ticking while the step blocks in a nested ShowDialog.
            top.BeginInvoke(New Action(Sub() a(top)))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Only the timer stops; steps not yet used are left in the queue.
            timer.Dispose()
        End Sub
    End Class

End Class
