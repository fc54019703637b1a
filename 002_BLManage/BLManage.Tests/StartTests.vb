''' <summary>
''' 起動、ボリュームの一覧、ライセンスの画面。
''' </summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub FirstStartAcceptsAgreementAndRunsOnTheFreeLicence()
        StartProgram()
        Dim rw As ixnono.sy.regwid = CType(Field(Main, "rw"), ixnono.sy.regwid)
        ' And evaluates both fields, and both must be True.
        Assert.True(rw.regok And rw.UseEvalKey)
        Assert.Equal(1, rw.lank_sp)
        Assert.False(rw.nined)
        Assert.Equal(CStr(Field(Main, "OrgTitleText")), Main.Text)
        Dim regConf As ToolStripItem = Main.ContextMenuStrip.Items("regConfToolToolStripMenuItem")
        ' The item must be neither visible nor enabled, so its handler is called directly below;
        ' its message is Texts(0).
        Assert.False(regConf.Visible Or regConf.Enabled)
        Using d As New Dialogs(Click("OK"))
            Main.RegConfToolToolStripMenuItemClick(Nothing, Nothing)
            Assert.Contains("ライセンスされていません", d.Texts(0))
        End Using
    End Sub

    <Fact>
    Public Sub ListShowsEachVolumeInItsGroupWithItsState()
        ' C: has no ConversionStatus and no protectors, D: is Locked, and E: has
        ' KeyProtectorsDisabled, giving 無効, ロック中 and 有効(中断).
        WriteStore("<Volumes>" &
                   "<Volume DeviceID='\\?\Volume{00000000-0000-0000-0000-00000000000c}' DriveLetter='C:' VolumeType='0'/>" &
                   "<Volume DeviceID='\\?\Volume{00000000-0000-0000-0000-00000000000d}' DriveLetter='D:' VolumeType='1' ConversionStatus='1' Locked='true'><KeyProtector ID='{11111111-1111-1111-1111-111111111111}' KeyProtectorType='8' Secret='password1'/></Volume>" &
                   "<Volume DeviceID='\\?\Volume{00000000-0000-0000-0000-00000000000e}' DriveLetter='E:' VolumeType='2' ConversionStatus='1' KeyProtectorsDisabled='true'><KeyProtector ID='{22222222-2222-2222-2222-222222222222}' KeyProtectorType='8' Secret='password2'/></Volume>" &
                   "</Volumes>")
        StartProgram()
        Dim rows As New Dictionary(Of String, ListViewItem)
        For Each li As ListViewItem In List.Items
            ' Rows are keyed by drive letter and kept as references, so the later check reads the
            ' same item object after Reload.
            rows(li.SubItems(1).Text) = li
        Next
        Assert.Equal({"無効", "OS"}, {rows("C:").SubItems(2).Text, rows("C:").SubItems(3).Text})
        Assert.Equal({"ロック中", "固定"}, {rows("D:").SubItems(2).Text, rows("D:").SubItems(3).Text})
        Assert.Equal({"有効(中断)", "リムーバブル"}, {rows("E:").SubItems(2).Text, rows("E:").SubItems(3).Text})
        Assert.Equal({0, 1, 2}, {List.Groups.IndexOf(rows("C:").Group), List.Groups.IndexOf(rows("D:").Group), List.Groups.IndexOf(rows("E:").Group)})
        ' Four groups with Fdv appearing twice; the volumes sit in the first three.
        Assert.Equal({"Os", "Fdv", "Rdv", "Fdv"}, (From g As ListViewGroup In List.Groups Select CStr(g.Tag)).ToArray())
        ' 一覧の外で変わった状態は、読み直しで表に出る。
        Dim st As XDocument = Store()
        ' C: gets ConversionStatus 1 and a password protector directly in the file. After Reload,
        ' its existing row must read 有効.
        st.Root.Elements().First().Add(New XAttribute("ConversionStatus", "1"), New XElement("KeyProtector", New XAttribute("ID", "{33333333-3333-3333-3333-333333333333}"), New XAttribute("KeyProtectorType", "8"), New XAttribute("Secret", "password3")))
        st.Save(Environment.GetEnvironmentVariable("BLMANAGE_WMI_STORE"))
        Reload()
        Assert.Equal("有効", rows("C:").SubItems(2).Text)
    End Sub

    <Fact>
    Public Sub LicenceDialogShowsTheServersRefusal()
        StartProgram()
        Dim answer As String = ""
        ' バージョン情報の[ライセンス認証]で開く認証の画面で、サーバーに認証を求める。
        Using d As New Dialogs(Sub(f)
                                   Click("ライセンス認証")(f)
                                   Click("OK")(f)
                               End Sub,
                               Sub(f)
                                   Click("ライセンス認証")(f)
                                   answer = Find(f, Function(c) c.Name = "answer").Text
                                   Click("閉じる")(f)
                               End Sub)
            Main.バージョン情報AToolStripMenuItemClick(Nothing, Nothing)
            Assert.Contains("フリー版を利用しています。", d.Texts(0))
        End Using
        Assert.Contains("ライセンス認証できませんでした。", answer)
        ' The server's refusal code appears in the answer, and nined stays False.
        Assert.Contains("notissued", answer)
        Assert.False(CType(Field(Main, "rw"), ixnono.sy.regwid).nined)
    End Sub

End Class
