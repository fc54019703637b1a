''' <summary>
''' Exercises the mb dialogs by arranging an answer before each blocking call. Answer starts a timer
''' that keeps ticking inside the modal dialog's message loop until a form is open, then hands the
''' newest open form to an action that clicks a button found by caption, types into a control, or
''' closes the form. The blocking call then returns and its result is asserted, so Answer or Click
''' must come before the call it answers. NumOnlyRefusesALetter instead feeds characters straight
''' into the box's window procedure.
''' </summary>
Public Class MbDialogTests

    ' 開いたダイアログにタイマーから答える。
    Private Shared Sub Answer(ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               If Application.OpenForms.Count = 0 Then Return
                               ' Stopping before act keeps one timer from answering a second
                               ' dialog; the last OpenForms entry is taken as the dialog that was
                               ' just opened.
                               t.Stop()
                               act(Application.OpenForms(Application.OpenForms.Count - 1))
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Depth-first search by Text that returns the first match, so captions must be given exactly,
    ''' mnemonic included, as in "いいえ(&amp;N)".
    ''' </summary>
    Private Shared Function Find(ByVal c As Control, ByVal text As String) As Control
        For Each child As Control In c.Controls
            If child.Text = text Then Return child
            Dim found As Control = Find(child, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Shared Sub Click(ByVal text As String)
        Answer(Sub(f) DirectCast(Find(f, text), Button).PerformClick())
    End Sub

    Private Shared Function ThreeChoices() As mb.selectform
        Dim sf As New mb.selectform With {.Title = "暗号化処理", .Body = "保護の状態をどのようにしますか?", .showcancel = True}
        sf.btn1Visible = True : sf.btn1Text = "保護を有効にする" : sf.btn1Note = "説明1"
        sf.btn2Visible = True : sf.btn2Text = "暗号化も実行する" : sf.btn2Note = "説明2"
        sf.btn3Visible = True : sf.btn3Text = "暗号化のみ実行する" : sf.btn3Note = "説明3"
        Return sf
    End Function

    <Fact>
    Public Sub SelectformGoReturnsTheClickedNumberAndMinusOneOnCancel()
        Click("暗号化も実行する")
        ' Clicking the button built from btn2Text makes go return 2; clicking Cancel returns -1.
        Assert.Equal(2, ThreeChoices().go())
        Click("キャンセル")
        Assert.Equal(-1, ThreeChoices().go())
    End Sub

    <Fact>
    Public Sub InboxReturnsTypedTextAndCancelSetsCanceled()
        Answer(Sub(f)
                   f.Controls.Find("inboxText", True)(0).Text = "新しいID"
                   DirectCast(Find(f, "OK"), Button).PerformClick()
               End Sub)
        Assert.Equal("新しいID", mb.sharedclass.inbox("組織ID", "入力してください。", "古いID", False, ""))
        Assert.False(mb.sharedclass.Canceled)

        Answer(Sub(f)
                   f.Controls.Find("inboxText", True)(0).Text = "捨てる文字"
                   DirectCast(Find(f, "キャンセル"), Button).PerformClick()
               End Sub)
        ' After cancel, inbox returns the default value "古いID", not the text typed before
        ' cancelling.
        Assert.Equal("古いID", mb.sharedclass.inbox("組織ID", "入力してください。", "古いID", False, ""))
        Assert.True(mb.sharedclass.Canceled)
    End Sub

    <Fact>
    Public Sub MsgboxexReturnsThePressedButtonAndNoWhenClosed()
        Click("いいえ(&N)")
        Assert.Equal(DialogResult.No, mb.sharedclass.msgboxex("暗号化しますか?", "本文", "", MessageBoxIcon.Information, MessageBoxButtons.YesNo))
        ' 閉じるボックスで閉じると、Cancel のない YesNo では No になる。
        Answer(Sub(f) f.Close())
        Assert.Equal(DialogResult.No, mb.sharedclass.msgboxex("暗号化しますか?", "本文", "", MessageBoxIcon.Information, MessageBoxButtons.YesNo))
    End Sub

    ' 打鍵と同じく WM_CHAR を受け取らせる。
    Private Class TypedBox
        Inherits mb.TextBoxEx
        Public Sub Type(ByVal keys As String)
            For Each c As Char In keys
                ' Calling WndProc directly passes each message through the box's own key handling,
                ' so OnKeyPress filters every character: "1a2" leaves "12".
                WndProc(Message.Create(Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero))
            Next
        End Sub
    End Class

    <Fact>
    Public Sub NumOnlyRefusesALetter()
        Using f As New Form, tb As New TypedBox With {.NumOnly = True}
            f.Controls.Add(tb)
            f.Show()
            tb.Type("1a2")
            Assert.Equal("12", tb.Text)
        End Using
    End Sub

End Class
