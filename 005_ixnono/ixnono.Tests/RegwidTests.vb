''' <summary>
''' regwid の規則。ライセンスサーバーの代用をこのプロセスで動かし、状態はテスト用のキー
''' HKCU\Software\SecurityTests.ixnono に置いて、終わりに消す。
''' </summary>
Public Class RegwidTests
    Implements IDisposable

    ''' <summary>
    ''' Registry company name passed to setup; Dispose deletes Software\Corp so each test starts
    ''' without saved state.
    ''' </summary>
    Private Const Corp As String = "SecurityTests.ixnono"
    ''' <summary>
    ''' EvalID is the ID that NewRw lists in Evaldata1, so it registers without the server; OtherID
    ''' is one the test server refuses as notissued.
    ''' </summary>
    Private Const EvalID As String = "XXXXX-XXXXX-XXXXX-XXXXX-XXXXX"
    Private Const OtherID As String = "ABCDE-FGHJK-LMNPQ-RSTUV-WXYZ1"
    Private ReadOnly server As LicenseServer.Server

    Public Sub New()
        ' xUnit builds a new instance for each test, so every test gets its own server on a free
        ' port, and regwid finds it through the environment variable named by ServerSetting.
        server = LicenseServer.Server.OnFreePort()
        Environment.SetEnvironmentVariable(sy.regwid.ServerSetting, server.Url)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Dispose()
        ' Clearing the variable and deleting the key with throwOnMissingSubKey False undo the
        ' constructor and any registration, even when the test never wrote the key.
        Environment.SetEnvironmentVariable(sy.regwid.ServerSetting, Nothing)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\" & Corp, False)
    End Sub

    ' BLManage と同じ評価用ライセンスを持つ regwid。
    Private Shared Function NewRw() As sy.regwid
        ' Each call makes a fresh regwid over the same registry key, so asserting on NewRw()
        ' checks what was saved rather than what one instance holds in memory.
        Dim rw As New sy.regwid
        rw.Evaldata1 = {New sy.EvalLic(EvalID, 999999, 1, True)}
        rw.UseServerIDCheck = True
        rw.setup(Corp, "BLManage", Nothing, Nothing, True, "SID", "契約書", "ポリシー", "XID", False, 6, "", "", Nothing, Nothing, "", "", 1, "", False, True, False, Nothing, Nothing, False, Nothing, "")
        Return rw
    End Function

    ' 次に開くダイアログを timer で見つけて act に渡す。
    Private Shared Sub OnDialog(ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' Only a modal form counts, so the test's own forms are
                                   ' skipped; disposing the timer before act makes the action run
                                   ' once.
                                   If f.Modal Then
                                       t.Dispose()
                                       act(f)
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ' 名前または文字列が key のコントロール。
    Private Shared Function Find(ByVal c As Control, ByVal key As String) As Control
        For Each x As Control In c.Controls
            ' Matches by Name or by Text, so fields are found by name ("id", "answer", "eula") and
            ' buttons by caption.
            If x.Name = key OrElse x.Text = key Then Return x
            Dim y As Control = Find(x, key)
            If y IsNot Nothing Then Return y
        Next
        Return Nothing
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal text As String)
        CType(Find(f, text), Button).PerformClick()
    End Sub

    ' ID入力画面に id を入れて登録し、eid と em を返す。
    Private Shared Function EnterID(ByVal rw As sy.regwid, ByVal id As String) As String()
        Dim eid As String = "", em As String = ""
        OnDialog(Sub(f)
                     Find(f, "id").Text = id
                     Click(f, "登録(&R)")
                 End Sub)
        ' The call blocks until the timer fills the id field and presses register; eid and em come
        ' back as a two-element array.
        Assert.Equal(DialogResult.OK, rw.showIDInputUI("フリー版を使用します。(&F)", False, eid, em, False, True))
        Return {eid, em}
    End Function

    <Fact>
    Public Sub EvalLicenceRegistersOfflineAsFreeVersion()
        ' With no server URL only the Evaldata1 entry can confirm the ID, so this checks the
        ' offline path.
        Environment.SetEnvironmentVariable(sy.regwid.ServerSetting, Nothing)
        Dim rw As sy.regwid = NewRw()
        Assert.False(rw.regok)
        Assert.True(rw.wriid(EvalID, False, True))
        ' The same checks run on the registering instance and on a new one that reads the saved
        ' state.
        For Each r As sy.regwid In {rw, NewRw()}
            Assert.True(r.regok)
            Assert.True(r.UseEvalKey)
            Assert.Equal(1, r.lank_sp)
            Assert.Equal(Date.MaxValue, r.Idexp)
            Assert.Equal(Date.MaxValue.Date, Today.AddDays(r.ExpZan))
            Assert.False(r.nined)
        Next
    End Sub

    <Fact>
    Public Sub OtherIDIsRefusedByTheServer()
        Dim rw As sy.regwid = NewRw()
        Assert.False(rw.wriid(OtherID))
        Dim e As String() = EnterID(rw, OtherID)
        Assert.Equal({"notissued", "このライセンスIDは発行されていません。"}, e)
        Assert.False(rw.regok)
        Assert.False(rw.nined)
        ' Removing the server URL turns the same request into a noserver refusal.
        Environment.SetEnvironmentVariable(sy.regwid.ServerSetting, Nothing)
        Assert.Equal("noserver", EnterID(rw, OtherID)(0))
        Assert.False(rw.regok)
    End Sub

    <Fact>
    Public Sub ActivationIsRefusedByTheServer()
        Dim rw As sy.regwid = NewRw()
        rw.wriid(EvalID)
        Dim answer As String = ""
        OnDialog(Sub(f)
                     Click(f, "ライセンス認証(&A)")
                     answer = Find(f, "answer").Text
                     Click(f, "閉じる")
                 End Sub)
        Assert.Equal(DialogResult.Cancel, rw.ShowActUI(True, False, False, True, "フリー版を使用します(&F)", "(VL)", "(フリー版)"))
        Assert.Contains("このライセンスIDは発行されていません。", answer)
        Assert.Contains("error=notissued", CStr(rw.BackgroundAuth(False, False)))
        Assert.False(rw.nined)
        Assert.False(NewRw().nined)
    End Sub

    <Fact>
    Public Sub AgreementIsRememberedAcrossInstances()
        Dim rw As sy.regwid = NewRw()
        Assert.False(rw.lidou_ch())
        ' Refusing returns False and, as the new instance shows, is not saved; only accepting is
        ' remembered.
        OnDialog(Sub(f) Click(f, "同意しない(&D)"))
        Assert.False(rw.lidou())
        Assert.False(NewRw().lidou_ch())
        Dim eula As String = ""
        OnDialog(Sub(f)
                     eula = Find(f, "eula").Text
                     Click(f, "同意する(&A)")
                 End Sub)
        Assert.True(rw.lidou())
        Assert.Equal("契約書", eula)
        Assert.True(NewRw().lidou_ch())
    End Sub

    <Fact>
    Public Sub IddelClearsTheLicence()
        Dim rw As sy.regwid = NewRw()
        rw.wriid(EvalID)
        rw.iddel()
        Assert.False(rw.regok)
        Assert.Equal(0, rw.lank_sp)
        Assert.False(NewRw().regok)
    End Sub

End Class
