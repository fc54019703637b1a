' フォームのテストは Application.OpenForms を共有するため、並行して走らせない。
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' 004 の画面を、例と同じく guimgr と InputForm から使う。ライセンスサーバーの代用をこのプロセスで動かし、
''' 状態はテスト用のキー HKCU\Software\SecurityTests.LL に置いて、終わりに消す。
''' </summary>
Public Class LicGuiTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new instance under xUnit, so this constructor and Dispose run around every
    ''' test, and Corp also names the registry key that Dispose deletes.
    ''' </summary>
    Private Const Corp As String = "SecurityTests.LL"
    ''' <summary>
    ''' The tests expect the in-process server to answer notissued for this ID, so it is never
    ''' stored.
    ''' </summary>
    Private Const ID1 As String = "ABCDE-FGHJK-LMNPQ-RSTUV-WXYZ1"
    Private ReadOnly server As LicenseServer.Server
    Private ReadOnly ls As New LicSys(Corp, "Example", "")

    Public Sub New()
        server = LicenseServer.Server.OnFreePort()
        ' The URL goes into the process environment before any LicSys call can look up the server.
        Environment.SetEnvironmentVariable(ixnono.sy.regwid.ServerSetting, server.Url)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Dispose()
        ' Environment variables are shared by the whole process, so clearing this keeps one test's
        ' server from leaking into the next.
        Environment.SetEnvironmentVariable(ixnono.sy.regwid.ServerSetting, Nothing)
        ' Passing False means no exception is thrown when a test never created the key.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\" & Corp, False)
    End Sub

    ' 次に開く T の画面を timer で見つけて act に渡す。
    Private Shared Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        ' The timer ticks through the message loop that runs while a form is open, so act runs
        ' before the call that opened the dialog returns.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        ' Disposing before act stops further ticks, so act runs
                                        ' once even when it opens a nested dialog and blocks
                                        ' inside it.
                                        tm.Dispose()
                                        act(DirectCast(f, T))
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    Private Shared Function Find(ByVal c As Control, ByVal name As String) As Control
        ' Searches all nested controls and takes the first match, throwing if no control has that
        ' name.
        Return c.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        CType(Find(f, name), Button).PerformClick()
    End Sub

    ' 管理画面の一括登録に lines を入れて登録し、返された一覧と、それをもう一度登録して返された一覧。
    Private Function Bulk(ByVal ParamArray lines As String()) As String()
        Dim r As String() = {"", ""}
        ' The inner handler is armed before Button2 opens the bulk form, so its timer finds that
        ' form while the manager is still open.
        OnDialog(Of guilicmgr)(Sub(m)
                                   OnDialog(Of LicIkatu)(Sub(f)
                                                             Dim tb As Control = Find(f, "textBox1")
                                                             tb.Text = String.Join(vbCrLf, lines)
                                                             Click(f, "button2")
                                                             r(0) = tb.Text
                                                             ' Clicking again re-registers the text the first
                                                             ' click left in the box, reasons included.
                                                             Click(f, "button2")
                                                             r(1) = tb.Text
                                                             Click(f, "button1")
                                                         End Sub)
                                   m.Button2.PerformClick()
                                   Click(m, "button1")
                               End Sub)
        Call New guimgr(ls).showlicmgrdialog()
        Return r
    End Function

    <Fact>
    Public Sub ManagerOpensWithTheXAndZIDs()
        Dim seen As String = ""
        OnDialog(Of guilicmgr)(Sub(m)
                                   ' The expected "X1/Z1/0" shows both ID fields filled from the
                                   ' arguments and an empty list under a fresh key.
                                   seen = m.LICX.Text & "/" & m.LICZ.Text & "/" & CType(Find(m, "listBox1"), ListBox).Items.Count
                                   Click(m, "button1")
                               End Sub)
        Call New guimgr(ls).showlicmgrdialog("X1", "Z1")
        Assert.Equal("X1/Z1/0", seen)
        Assert.Equal("X1", ls.XID)
    End Sub

    <Fact>
    Public Sub InputFormShowsTheServersReasonAndTakesAnEmptyFieldAsCandoSays()
        Dim seen As String() = {"", "", ""}
        ' The first click must keep the form open and show the server's reason, and the second
        ' must show label2's own message for an empty field.
        OnDialog(Of LicReg)(Sub(f)
                                seen(0) = f.Label1.Text
                                Find(f, "textBox1").Text = ID1
                                Click(f, "button1")
                                seen(1) = Find(f, "label2").Text
                                Find(f, "textBox1").Text = ""
                                Click(f, "button1")
                                seen(2) = Find(f, "label2").Text
                                Click(f, "button2")
                            End Sub)
        ' The False argument is what makes the empty field refused, while the one-argument call at
        ' the end closes with OK on an empty field.
        Assert.Equal(DialogResult.Cancel, InputForm.Show(ls, "IDを入力", False))
        Assert.Equal({"IDを入力", "このライセンスIDは発行されていません。(notissued)", "ライセンスIDが入力されていません。"}, seen)
        Assert.Empty(ls.IDs)
        ' A fresh LicSys on the same key also sees no IDs, so nothing was stored.
        Assert.Empty(New LicSys(Corp, "Example", "").IDs)
        OnDialog(Of LicReg)(Sub(f) Click(f, "button1"))
        Assert.Equal(DialogResult.OK, InputForm.Show(ls))
    End Sub

    <Fact>
    Public Sub BulkRegistrationGivesEachLineItsReasonAndTakesItsListBack()
        Dim r As String() = Bulk(ID1, "23456789abcdefghjklmnpqrs", "ABCDE-123")
        ' The lower-case line without dashes comes back upper-cased in five groups of five, and
        ' the short line gets the format reason.
        Assert.Equal(ID1 & "(発行されていないライセンスIDです)" & vbCrLf &
                     "23456-789AB-CDEFG-HJKLM-NPQRS(発行されていないライセンスIDです)" & vbCrLf &
                     "ABCDE-123(形式が正しくありません)" & vbCrLf, r(0))
        ' Equal lists show that reasons appended by the first pass do not pile up on the second.
        Assert.Equal(r(0), r(1))
        Assert.Empty(ls.IDs)
    End Sub

    <Fact>
    Public Sub IDInfoShowsTheServersAnswerAndCopiesIt()
        Dim copied As String() = {"", ""}
        OnDialog(Of guilicmgr)(Sub(m)
                                   OnDialog(Of idinfo)(Sub(f)
                                                           ' The Ctrl+C handler and the link click must copy
                                                           ' the same text, and setting the clipboard to "-"
                                                           ' between them proves the link copied it afresh.
                                                           f.IdinfoKeyDown(f, New KeyEventArgs(Keys.Control Or Keys.C))
                                                           copied(0) = Clipboard.GetText()
                                                           Clipboard.SetText("-")
                                                           f.LinkLabel1LinkClicked(f, Nothing)
                                                           copied(1) = Clipboard.GetText()
                                                           Click(f, "button1")
                                                       End Sub)
                                   Find(m, "textBox1").Text = ID1
                                   Click(m, "button3")
                                   Click(m, "button1")
                               End Sub)
        Call New guimgr(ls).showlicmgrdialog("X1", "Z1")
        For Each s As String In {"ライセンスID:" & ID1, "XID:X1", "ZID:Z1", "状態:無効", "メッセージ:このライセンスIDは発行されていません。(notissued)"}
            Assert.Contains(s, copied(0))
        Next
        Assert.Equal(copied(0), copied(1))
    End Sub

    <Fact>
    Public Sub InputFormIsRefusedWhenTheNewInputToolIsOff()
        ' With the new input tool off, Show throws before any form opens, so no OnDialog handler
        ' is armed.
        ls.LCs.AllowNewinputTool = False
        Assert.Throws(Of NotSupportedException)(Function() InputForm.Show(ls))
    End Sub

    <Fact>
    Public Sub ShortOrForeignLinesGetTheFormatReasonAndNoServerTheLast()
        ' Without a server, only the well-formed ID reports the connection failure, so the format
        ' check needs no server; the first line has 24 characters and the second contains "!".
        Environment.SetEnvironmentVariable(ixnono.sy.regwid.ServerSetting, Nothing)
        Assert.Equal("ABCDE-FGHJK-LMNPQ-RSTUV-WXYZ(形式が正しくありません)" & vbCrLf &
                     "ABCDEFGHJKLMNPQRSTUVWXYZ!(形式が正しくありません)" & vbCrLf &
                     ID1 & "(ライセンスサーバーに接続できません)" & vbCrLf,
                     Bulk("ABCDE-FGHJK-LMNPQ-RSTUV-WXYZ", "ABCDE-FGHJK-LMNPQ-RSTUV-WXYZ!", ID1)(0))
    End Sub

End Class
