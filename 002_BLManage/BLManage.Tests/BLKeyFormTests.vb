''' <summary>
''' ロック解除方法の管理(BLKeyForm)を、MainForm と同じく一覧で選んだボリュームの[ロック解除方法]から開いて使う。
''' C: は OS、D: は固定データ、E: はリムーバブルで、どれも暗号化済み。
''' </summary>
Public Class BLKeyFormTests
    Inherits ProgramTest

    ''' <summary>
    ''' Recovery password held by D:'s type 3 protector. The tests compare the list, the dialogs and
    ''' the store against it, and one test types it with spaces in place of hyphens.
    ''' </summary>
    Private Const Recovery As String = "111111-222222-333333-444444-555555-666666-000011-000022"

    Public Sub New()
        ' Three encrypted volumes are written before StartProgram, because StartProgram waits for
        ' at least one listed row. C: has a password (8) and an external key (2). D: has a
        ' recovery password (3) and an external key named USB. E: has only a password, so it is
        ' the volume whose single method must survive deletion. Each 64-character Secret is read
        ' as hex pairs: 64 "B" become 32 bytes of &HBB.
        WriteStore("<Volumes>" &
                   "<Volume DeviceID='\\?\Volume{00000000-0000-0000-0000-00000000000c}' DriveLetter='C:' VolumeType='0' ConversionStatus='1'>" &
                   "<KeyProtector ID='{C0000000-0000-0000-0000-000000000008}' KeyProtectorType='8' Secret='ospassword'/>" &
                   "<KeyProtector ID='{C0000000-0000-0000-0000-000000000002}' KeyProtectorType='2' Secret='" & New String("A"c, 64) & "'/></Volume>" &
                   "<Volume DeviceID='\\?\Volume{00000000-0000-0000-0000-00000000000d}' DriveLetter='D:' VolumeType='1' ConversionStatus='1'>" &
                   "<KeyProtector ID='{D0000000-0000-0000-0000-000000000003}' KeyProtectorType='3' Secret='" & Recovery & "'/>" &
                   "<KeyProtector ID='{D0000000-0000-0000-0000-000000000002}' KeyProtectorType='2' FriendlyName='USB' Secret='" & New String("B"c, 64) & "'/></Volume>" &
                   "<Volume DeviceID='\\?\Volume{00000000-0000-0000-0000-00000000000e}' DriveLetter='E:' VolumeType='2' ConversionStatus='1'>" &
                   "<KeyProtector ID='{E0000000-0000-0000-0000-000000000008}' KeyProtectorType='8' Secret='usbpassword'/></Volume>" &
                   "</Volumes>")
        ' The store must be written first, because the first list the program shows is read from
        ' it.
        StartProgram()
    End Sub

    ''' <summary>
    ''' ドライブを選んで BLKeyForm を開き、first をその上で実行してから閉じる。その間に開くダイアログには、
    ''' 開いた順に answers で答える。答えたダイアログの文字を返す。手順が失敗したり、答えのないダイアログが
    ''' 残ったりしたときは、ダイアログを閉じて(テストの実行を止めずに)失敗させる。
    ''' </summary>
    Private Function Keys(ByVal drive As String, ByVal first As Action(Of Form), ParamArray answers As Action(Of Form)()) As List(Of String)
        ' The row is selected first so that Button2Click opens BLKeyForm for that volume.
        SelectDrive(drive)
        ' Steps run later from the message loop through BeginInvoke, where an exception would not
        ' reach the test. So the first exception is kept here and rethrown after the modal loop
        ' ends.
        Dim failure As Exception = Nothing
        ' Wraps a step so that a failure records its exception and closes that form, which lets
        ' its ShowDialog return. Only the wrapper for first (last = True) also closes the form
        ' afterwards, which ends BLKeyForm's modal loop.
        Dim guard = Function(a As Action(Of Form), last As Boolean) As Action(Of Form)
                        Return Sub(f)
                                   Try
                                       a(f)
                                   Catch ex As Exception
                                       ' Only the first exception is kept, since later steps
                                       ' usually fail because of it.
                                       If failure Is Nothing Then failure = ex
                                       f.Close()
                                   End Try
                                   If last Then f.Close()
                               End Sub
                    End Function
        ' BLKeyForm is the first modal form opened, so first answers it and the answers follow in
        ' opening order. Texts(0) is therefore BLKeyForm, Texts(1) the next dialog, and so on; for
        ' an add, Texts(2) is the result message.
        Using d As New Dialogs({guard(first, True)}.Concat(answers.Select(Function(a) guard(a, False))).ToArray()),
              watchdog As New Timer With {.Interval = 15000}
            AddHandler watchdog.Tick, Sub()
                                          ' The first tick comes after 15 s. From then on every
                                          ' 300 ms the topmost leftover modal form is closed, so a
                                          ' stack of unanswered dialogs unwinds one by one.
                                          watchdog.Interval = 300
                                          Dim left As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
                                          If left Is Nothing Then Return
                                          If failure Is Nothing Then failure = New Exception("答えのないダイアログが残りました。")
                                          left.Close()
                                      End Sub
            watchdog.Start()
            ' This call blocks while BLKeyForm is shown modally. The Dialogs timer and the
            ' watchdog both tick inside that loop, and the call returns only after BLKeyForm is
            ' closed.
            Main.Button2Click(Nothing, Nothing)
            If failure IsNot Nothing Then Throw New Exception("手順が失敗しました。", failure)
            ' Done is true only when every step was dequeued, so a step list longer than the
            ' dialogs actually opened fails here.
            Assert.True(d.Done)
            Return d.Texts
        End Using
    End Function

    Private Shared Function KeyList(ByVal f As Form) As ListView
        Return CType(Find(f, Function(c) c.Name = "listViewEx1"), ListView)
    End Function

    ''' <summary>一覧で Tag が tag の最初の行を選ぶ。</summary>
    Private Shared Sub Pick(ByVal f As Form, ByVal tag As String)
        ' First throws when no row has the tag. The selection handler is called directly so that
        ' the buttons follow the new row before the next press.
        KeyList(f).Items.Cast(Of ListViewItem)().First(Function(li) CStr(li.Tag) = tag).Selected = True
        CType(f, BLKeyForm).ListViewEx1SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>Tag が tag の行を選んでから、文字列が button で始まるボタンを押す手順。</summary>
    Private Shared Function Row(ByVal tag As String, ByVal button As String) As Action(Of Form)
        Return Sub(f)
                   Pick(f, tag)
                   Click(button)(f)
               End Sub
    End Function

    ''' <summary>AddorChangeKeyForm で方法 radio を選び、名前と値の組で欄を埋めて[OK]を押す手順。</summary>
    Private Shared Function Method(ByVal radio As String, ParamArray fields As String()) As Action(Of Form)
        Return Sub(f)
                   CType(Find(f, Function(c) c.Name = radio), RadioButton).Checked = True
                   ' The values come in name/value pairs, e.g. ("textBox3", Dir, "checkBox1",
                   ' "True"). Step 2 reads fields(i) as a name and fields(i+1) as its value, and
                   ' an odd count would index past the end.
                   For i As Integer = 0 To fields.Length - 1 Step 2
                       Dim name As String = fields(i)
                       Dim c As Control = Find(f, Function(x) x.Name = name)
                       ' A CheckBox takes CBool of the value ("True" checks it). Any other control
                       ' takes the value as its Text.
                       If TypeOf c Is CheckBox Then CType(c, CheckBox).Checked = CBool(fields(i + 1)) Else c.Text = fields(i + 1)
                   Next
                   Click("OK")(f)
               End Sub
    End Function

    Private Function Volume(ByVal letter As String) As XElement
        ' The store file is re-read on each call, so it shows what the program wrote. First throws
        ' when the letter is absent.
        Return Store().Root.Elements("Volume").First(Function(v) v.@DriveLetter = letter)
    End Function

    Private Function Protectors(ByVal letter As String) As IEnumerable(Of XElement)
        Return Volume(letter).Elements("KeyProtector")
    End Function

    <Fact>
    Public Sub ListsEachMethodInTheGroupOfItsType()
        Dim rows As New List(Of String)
        Dim buttons As String = ""
        Keys("D:", Sub(f)
                       Dim l As ListView = KeyList(f)
                       For Each li As ListViewItem In l.Items
                           ' Each row is recorded as group index|Tag|Text|three subitems while
                           ' BLKeyForm is still open. The Text column holds the protector ID.
                           rows.Add(String.Join("|", l.Groups.IndexOf(li.Group), li.Tag, li.Text, li.SubItems(1).Text, li.SubItems(2).Text, li.SubItems(3).Text))
                       Next
                       ' The Enabled states are captured before any row is picked, in the order of
                       ' the names in this array.
                       buttons = String.Join(",", From n In {"button1", "button2", "button3", "button5", "button6"} Select Find(f, Function(c) c.Name = n).Enabled)
                       Assert.Equal(11, l.Groups.Count)
                       ' フリー版では、証明書・TPM・キーパッケージ・Active Directory の項目は出ない。
                       Pick(f, "EXK")
                       ' The "ToolStripMenuItem" suffix is stripped from each name, so
                       ' addCertToolStripMenuItem compares as addCert.
                       Dim premium = From i As ToolStripItem In l.ContextMenuStrip.Items
                                     Where {"addCert", "addTPM", "bakUpKeyPack", "backupAD"}.Contains(i.Name.Replace("ToolStripMenuItem", ""))
                       ' All four premium items must be neither Available nor Enabled, even with
                       ' the external key row selected.
                       Assert.Equal(4, premium.Count(Function(i) Not i.Available AndAlso Not i.Enabled))
                   End Sub)
        ' The recovery row is in group 3 with the password in its third column. The external key
        ' is in group 2 with its FriendlyName USB in the last column.
        Assert.Equal({"3|Recv|{D0000000-0000-0000-0000-000000000003}|回復パスワード|" & Recovery & "|", "2|EXK|{D0000000-0000-0000-0000-000000000002}|外部キー||USB"}, rows)
        Assert.Equal("True,False,False,False,False", buttons)
    End Sub

    <Fact>
    Public Sub AddsAPasswordLongEnough()
        ' "short" fails the length check, and the message is Texts(2). The second call opens a
        ' fresh BLKeyForm.
        Dim texts As List(Of String) = Keys("D:", Click("追加"),
                                            Method("radioButton1", "textBox1", "short", "textBox2", "short"), Click("OK"))
        Assert.Contains("パスワードの長さの要件を満たしていません。", texts(2))
        texts = Keys("D:", Click("追加"),
                     Method("radioButton1", "textBox1", "longpassword", "textBox2", "longpassword", "textBox5", "仕事用"), Click("OK"))
        Assert.Contains("パスワードを追加しました。", texts(2))
        ' Single also proves that the refused attempt added no protector.
        Dim pw As XElement = Protectors("D:").Single(Function(p) p.@KeyProtectorType = "8")
        Assert.Equal({"longpassword", "仕事用"}, {pw.@Secret, pw.@FriendlyName})
    End Sub

    <Fact>
    Public Sub AddsAnExternalKeySavedToAFolderOrNotSaved()
        ' Both 追加 presses run in one step. The first press returns only after its
        ' AddorChangeKeyForm and the message that follows are answered, and then the second press
        ' opens. The messages are therefore Texts(2) and Texts(4).
        Dim texts As List(Of String) = Keys("D:", Sub(f)
                                                      Click("追加")(f)
                                                      Click("追加")(f)
                                                  End Sub,
                                            Method("radioButton2", "textBox3", Dir), Click("OK"), Method("radioButton2", "textBox3", ""), Click("OK"))
        Assert.Contains("外部キーを追加・保存しました。", texts(2))
        Assert.Contains("追加された外部キーはどこにも保存されていません。", texts(4))
        ' Skip(1) passes over the existing USB key, leaving the two keys just added.
        Dim added = Protectors("D:").Where(Function(p) p.@KeyProtectorType = "2").Skip(1).ToArray()
        Assert.Equal(2, added.Length)
        ' The .bek file named by the ID without braces must hold the 32 bytes spelled by Secret,
        ' each parsed from the pair at i*2, e.g. i = 0 takes characters 0 and 1.
        Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(Dir, added(0).@ID.Trim("{"c, "}"c) & ".bek")), Enumerable.Range(0, 32).Select(Function(i) Convert.ToByte(added(0).@Secret.Substring(i * 2, 2), 16)))
        ' Only the key added with a folder wrote a file; the empty folder saved nothing.
        Assert.Single(IO.Directory.GetFiles(Dir, "*.bek"))
    End Sub

    <Fact>
    Public Sub AddsARecoveryPasswordTypedOrGenerated()
        Dim texts As List(Of String) = Keys("C:", Sub(f)
                                                      Click("追加")(f)
                                                      Click("追加")(f)
                                                  End Sub,
                                            Method("radioButton3", "textBox4", Recovery.Replace("-", " ")), Click("OK"), Method("radioButton3", "textBox4", ""), Click("OK"))
        Dim added = Protectors("C:").Where(Function(p) p.@KeyProtectorType = "3").Select(Function(p) p.@Secret).ToArray()
        Assert.Equal(Recovery, added(0))
        Assert.Contains("回復パスワード:" & Recovery, texts(2))
        ' A generated password has eight six-digit groups joined by hyphens.
        Assert.Matches("^(\d{6}-){7}\d{6}$", added(1))
        Assert.Contains("回復パスワード:" & added(1), texts(4))
    End Sub

    <Fact>
    Public Sub ChangesThePassword()
        ' Single shows that the change replaced the old password rather than adding a second one.
        Dim texts As List(Of String) = Keys("C:", Row("PW", "変更"), Method("radioButton1", "textBox1", "newpassword", "textBox2", "newpassword"), Click("OK"))
        Assert.Contains("パスワードを変更しました。", texts(2))
        Assert.Equal("newpassword", Protectors("C:").Single(Function(p) p.@KeyProtectorType = "8").@Secret)
    End Sub

    <Fact>
    Public Sub SavesTheExternalKeyAgainOrMakesANewOne()
        ' With checkBox1 set, the existing key is written again under its unchanged ID, so the
        ' file holds 32 bytes of &HBB from the 64 "B" of its Secret.
        Keys("D:", Row("EXK", "変更"), Method("radioButton2", "textBox3", Dir, "checkBox1", "True"), Click("OK"))
        Assert.Equal(Enumerable.Repeat(CByte(&HBB), 32), IO.File.ReadAllBytes(IO.Path.Combine(Dir, "D0000000-0000-0000-0000-000000000002.bek")))
        ' Without the checkbox, a new key replaces the old one: both the ID and the Secret differ,
        ' and only one type 2 protector remains.
        Dim texts As List(Of String) = Keys("D:", Row("EXK", "変更"), Method("radioButton2", "textBox3", Dir), Click("OK"))
        Assert.Contains("外部キーを変更・保存しました。", texts(2))
        Dim key As XElement = Protectors("D:").Single(Function(p) p.@KeyProtectorType = "2")
        Assert.NotEqual("{D0000000-0000-0000-0000-000000000002}", key.@ID)
        Assert.NotEqual(New String("B"c, 64), key.@Secret)
        Assert.True(IO.File.Exists(IO.Path.Combine(Dir, key.@ID.Trim("{"c, "}"c) & ".bek")))
        ' ボリュームが消えて WMI が例外を投げたときは、エラーだけを示し、保存したとは言わない。
        Dim kept As XDocument = Store()
        ' The volumes are removed from the store before OK, so the operation fails. The third step
        ' restores the saved store while the error message is open, so that later reads see D:
        ' again.
        texts = Keys("D:", Row("EXK", "変更"), Sub(f)
                                                    WriteStore("<Volumes/>")
                                                    Method("radioButton2", "textBox3", Dir, "checkBox1", "True")(f)
                                                End Sub, Sub(f)
                                                             kept.Save(Environment.GetEnvironmentVariable("BLMANAGE_WMI_STORE"))
                                                             Click("OK")(f)
                                                         End Sub)
        Assert.Contains("エラーが発生しました。", texts(2))
    End Sub

    <Fact>
    Public Sub ShowsTheRecoveryPassword()
        ' 変更 on the recovery row only shows the password (Texts(1)). The protector count stays at
        ' 2.
        Dim texts As List(Of String) = Keys("D:", Row("Recv", "変更"), Click("OK"))
        Assert.Contains(Recovery, texts(1))
        Assert.Equal(2, Protectors("D:").Count())
    End Sub

    <Fact>
    Public Sub DeletesAMethodButNotTheOnlyOneOfAProtectedVolume()
        Dim left As Integer = -1
        Keys("C:", Sub(f)
                       Row("PW", "削除")(f)
                       ' The step reads the count after Row returns, i.e. after the confirmation
                       ' was answered and the list redrawn.
                       left = KeyList(f).Items.Count
                   End Sub, Click("はい"))
        Assert.Equal(1, left)
        Assert.Equal({"2"}, Protectors("C:").Select(Function(p) p.@KeyProtectorType))
        ' E: has a single protector, so deletion is refused with a message (Texts(2)) and the
        ' store keeps that protector.
        Dim texts As List(Of String) = Keys("E:", Row("PW", "削除"), Click("はい"), Click("OK"))
        Assert.Contains("ロック解除方法を削除できません。", texts(2))
        Assert.Single(Protectors("E:"))
    End Sub

    <Fact>
    Public Sub TurnsAutoUnlockOnAndOffForAnExternalKeyOfADataVolume()
        Dim disableAllowed As Boolean
        Keys("D:", Sub(f)
                       Row("EXK", "自動ロック解除を有効")(f)
                       ' button6's state is read right after enabling; it was disabled in the
                       ' first test.
                       disableAllowed = Find(f, Function(c) c.Name = "button6").Enabled
                   End Sub, Click("はい"))
        Assert.True(disableAllowed)
        Assert.Equal("{D0000000-0000-0000-0000-000000000002}", Volume("D:").@AutoUnlockProtectorID)
        ' Disabling needs no row pick. The attribute is left as an empty string rather than
        ' removed.
        Keys("D:", Click("自動ロック解除を無効"), Click("はい"))
        Assert.Equal("", Volume("D:").@AutoUnlockProtectorID)
    End Sub

    <Fact>
    Public Sub AutoUnlockOfTheOSVolumeIsRefused()
        Dim texts As List(Of String) = Keys("C:", Row("EXK", "自動ロック解除を有効"), Click("はい"), Click("OK"))
        Assert.Contains("自動ロック解除を設定することはできません。", texts(2))
        ' Null means the attribute was never written on C:.
        Assert.Null(Volume("C:").@AutoUnlockProtectorID)
    End Sub

    <Fact>
    Public Sub ReloadShowsChangesMadeElsewhere()
        Dim counts As New List(Of Integer)
        Keys("D:", Sub(f)
                       counts.Add(KeyList(f).Items.Count)
                       Dim st As XDocument = Store()
                       ' D:'s first protector is removed directly in the file while the form is
                       ' open. The refresh button must re-read it, taking the count from 2 to 1.
                       st.Root.Elements("Volume").First(Function(v) v.@DriveLetter = "D:").Elements("KeyProtector").First().Remove()
                       st.Save(Environment.GetEnvironmentVariable("BLMANAGE_WMI_STORE"))
                       Click("最新の情報に更新")(f)
                       counts.Add(KeyList(f).Items.Count)
                   End Sub)
        Assert.Equal({2, 1}, counts)
    End Sub

    <Fact>
    Public Sub PremiumEntriesAnswerThatTheSoftwareIsNotLicensed()
        Dim texts As List(Of String) = Keys("D:", Sub(f)
                                                      ' The handlers are called directly because these
                                                      ' menu items are not available. Skip(1) drops
                                                      ' BLKeyForm's own text, leaving the four answered
                                                      ' messages.
                                                      Dim k As BLKeyForm = CType(f, BLKeyForm)
                                                      Pick(f, "Recv")
                                                      k.AddCertToolStripMenuItemClick(Nothing, Nothing)
                                                      k.AddTPMToolStripMenuItemClick(Nothing, Nothing)
                                                      k.BakUpKeyPackToolStripMenuItemClick(Nothing, Nothing)
                                                      k.BackupADToolStripMenuItemClick(Nothing, Nothing)
                                                  End Sub, Click("OK"), Click("OK"), Click("OK"), Click("OK"))
        Assert.Equal(4, texts.Skip(1).Count(Function(t) t.Contains("このソフトウェアは、この機能を使用するようにライセンスされていません。")))
        Assert.Equal(2, Protectors("D:").Count())
    End Sub

End Class
