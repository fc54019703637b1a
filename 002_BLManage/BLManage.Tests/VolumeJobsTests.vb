''' <summary>
''' 主画面のボリュームの操作: 暗号化、復号化、ロック解除、再ロック、保護の中断と再開、組織ID。
''' </summary>
Public Class VolumeJobsTests
    Inherits ProgramTest

    ''' <summary>
    ''' Device IDs that locate each volume in the store.
    ''' </summary>
    Private Const C As String = "\\?\Volume{00000000-0000-0000-0000-00000000000c}"
    Private Const D As String = "\\?\Volume{00000000-0000-0000-0000-00000000000d}"
    Private Const PW As String = "<KeyProtector ID='{11111111-1111-1111-1111-111111111111}' KeyProtectorType='8' Secret='password1'/>"
    Private Const Recovery As String = "111111-222222-333333-444444-555555-666666-000011-000022"
    ''' <summary>
    ''' 32 bytes as hex pairs 00 to 1F, the same bytes the .bek file gets from Enumerable.Range(0,
    ''' 32).
    ''' </summary>
    Private Const KeyHex As String = "000102030405060708090A0B0C0D0E0F101112131415161718191A1B1C1D1E1F"

    ' C: と、その後ろに d の中身を持つ D: の保存ファイル。
    Private Sub Volumes(ByVal cAttributes As String, ByVal c As String, ByVal dAttributes As String, ByVal d As String)
        ' Attributes and content are inserted verbatim. The constants are qualified because the
        ' parameters c and d hide C and D, since VB names ignore case.
        WriteStore("<Volumes><Volume DeviceID='" & VolumeJobsTests.C & "' DriveLetter='C:' VolumeType='0' " & cAttributes & ">" & c & "</Volume>" &
                   "<Volume DeviceID='" & VolumeJobsTests.D & "' DriveLetter='D:' VolumeType='1' " & dAttributes & ">" & d & "</Volume></Volumes>")
    End Sub

    Private Function Volume(ByVal id As String) As XElement
        Return Store().Root.Elements().First(Function(v) v.@DeviceID = id)
    End Function

    ' fvenotify.exe が volume を知らされるまで待つ。
    Private Shared Sub WaitNotified(ByVal volume As String)
        Dim log As String = Environment.GetEnvironmentVariable("FVENOTIFY_LOG")
        ' Substring(4) drops the "\\?\" prefix, so the log must contain the "Volume{...}" part.
        WaitUntil(Function() IO.File.Exists(log) AndAlso IO.File.ReadAllText(log).Contains(volume.Substring(4)))
    End Sub

    Private Shared Function Pick(ByVal radio As String, ByVal box As String, ByVal value As String) As Action(Of Form)
        Return Sub(f)
                   ' Checks the radio button first, then fills the box and presses OK.
                   CType(Find(f, Function(x) x.Name = radio), RadioButton).Checked = True
                   Fill(box, value, "OK")(f)
               End Sub
    End Function

    <Fact>
    Public Sub EncryptDataVolumeAfterPreEncryptionOnUsedSpaceWithXts()
        Volumes("", "", "", "")
        StartProgram()
        SelectDrive("D:")
        ' The answers follow the prompt order: confirm, used space only, AES-XTS, confirm.
        Using New Dialogs(Click("はい"), Click("使用領域のみ暗号化する"), Click("AES-XTS"), Click("はい"))
            Main.Button3Click(Nothing, Nothing)
        End Using
        Dim v As XElement = Volume(D)
        ' The store must record ConversionStatus 1, EncryptionMethod 6 and suspended protectors.
        Assert.Equal({"1", "6", "true"}, {v.@ConversionStatus, v.@EncryptionMethod, v.@KeyProtectorsDisabled})
        WaitNotified(D)
    End Sub

    <Fact>
    Public Sub EncryptOsVolumeAfterSystemTestOnWholeVolumeWithCbc()
        Volumes("", PW, "", "")
        StartProgram()
        SelectDrive("C:")
        ' The OS volume is asked in a different order; the fourth answered dialog (Texts(3)) asks
        ' for a restart.
        Using d As New Dialogs(Click("すべての領域を暗号化する"), Click("AES-CBC"), Click("システムテストを行ってから暗号化する"), Click("はい"))
            Main.Button3Click(Nothing, Nothing)
            Assert.Contains("PCを再起動する必要があります", d.Texts(3))
        End Using
        Assert.Equal({"1", "3"}, {Volume(C).@ConversionStatus, Volume(C).@EncryptionMethod})
        WaitNotified(C)
    End Sub

    <Fact>
    Public Sub DecryptRemovesProtectionAndNoChangesNothing()
        Volumes("", "", "ConversionStatus='1'", PW)
        StartProgram()
        SelectDrive("D:")
        Using New Dialogs(Click("いいえ"))
            ' "いいえ" leaves ConversionStatus at 1. "はい" sets it to 0 and removes every protector
            ' element.
            Main.Button4Click(Nothing, Nothing)
        End Using
        Assert.Equal("1", Volume(D).@ConversionStatus)
        Using New Dialogs(Click("はい"))
            Main.Button4Click(Nothing, Nothing)
        End Using
        Assert.Equal("0", Volume(D).@ConversionStatus)
        Assert.Empty(Volume(D).Elements())
    End Sub

    <Fact>
    Public Sub UnlockWithPasswordRefusesTheWrongOne()
        Volumes("", "", "ConversionStatus='1' Locked='true'", PW)
        StartProgram()
        SelectDrive("D:")
        ' The wrong password leaves Locked "true" with its message in Texts(1); the right one sets
        ' "false".
        Using d As New Dialogs(Fill("textBox1", "wrongpass", "OK"), Click("OK"))
            Main.Button5Click(Nothing, Nothing)
            Assert.Contains("このパスワードでは、ロックを解除できませんでした。", d.Texts(1))
        End Using
        Assert.Equal("true", Volume(D).@Locked)
        Using New Dialogs(Fill("textBox1", "password1", "OK"))
            Main.Button5Click(Nothing, Nothing)
        End Using
        Assert.Equal("false", Volume(D).@Locked)
        WaitNotified(D)
    End Sub

    <Fact>
    Public Sub UnlockWithRecoveryPasswordRefusesAWrongFormat()
        Volumes("", "", "ConversionStatus='1' Locked='true'", PW & "<KeyProtector ID='{22222222-2222-2222-2222-222222222222}' KeyProtectorType='3' Secret='" & Recovery & "'/>")
        StartProgram()
        SelectDrive("D:")
        ' Two groups fail the format check before any unlock is tried.
        Using d As New Dialogs(Pick("radioButton3", "textBox4", "123456-123456"), Click("OK"))
            Main.Button5Click(Nothing, Nothing)
            Assert.Contains("回復パスワードの要件を満たしていません。", d.Texts(1))
        End Using
        Using New Dialogs(Pick("radioButton3", "textBox4", Recovery))
            Main.Button5Click(Nothing, Nothing)
        End Using
        Assert.Equal("false", Volume(D).@Locked)
        WaitNotified(D)
    End Sub

    <Fact>
    Public Sub UnlockWithExternalKeyFolderNeedsTheBekFile()
        Volumes("", "", "ConversionStatus='1' Locked='true'", "<KeyProtector ID='{33333333-3333-3333-3333-333333333333}' KeyProtectorType='2' Secret='" & KeyHex & "'/>")
        Dim folder As String = IO.Path.Combine(Dir, "keys")
        IO.Directory.CreateDirectory(folder)
        StartProgram()
        SelectDrive("D:")
        ' An empty folder is refused. Then a file named after the protector ID with the KeyHex
        ' bytes unlocks the volume.
        Using d As New Dialogs(Fill("textBox3", folder, "OK"), Click("OK"))
            Main.Button5Click(Nothing, Nothing)
            Assert.Contains("指定したパスには、利用できる外部キーが存在しませんでした。", d.Texts(1))
        End Using
        IO.File.WriteAllBytes(IO.Path.Combine(folder, "33333333-3333-3333-3333-333333333333.bek"), Enumerable.Range(0, 32).Select(Function(i) CByte(i)).ToArray())
        Using New Dialogs(Fill("textBox3", folder, "OK"))
            Main.Button5Click(Nothing, Nothing)
        End Using
        Assert.Equal("false", Volume(D).@Locked)
        WaitNotified(D)
    End Sub

    <Fact>
    Public Sub UnlockWithCertificateFile()
        Dim pfx As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "test.pfx")
        ' The protector's Secret is the thumbprint of the certificate in test.pfx, opened with
        ' "pfxpass".
        Volumes("", "", "ConversionStatus='1' Locked='true'", "<KeyProtector ID='{44444444-4444-4444-4444-444444444444}' KeyProtectorType='7' Secret='" & New Security.Cryptography.X509Certificates.X509Certificate2(pfx, "pfxpass").Thumbprint & "'/>")
        StartProgram()
        SelectDrive("D:")
        ' The open-file dialog is answered with the pfx path, then the password prompt with its
        ' password.
        Using New Dialogs(Sub(f) FileDialogOpen(f, pfx), Fill("inboxText", "pfxpass", "OK"))
            Main.Button5Click(Nothing, Nothing)
        End Using
        Assert.Equal("false", Volume(D).@Locked)
        WaitNotified(D)
    End Sub

    ' Mono の OpenFileDialog のファイル名の欄に path を入れて開く。
    Private Shared Sub FileDialogOpen(ByVal f As Form, ByVal path As String)
        ' The file name field is taken as the first editable drop-down ComboBox.
        Find(f, Function(x) TypeOf x Is ComboBox AndAlso CType(x, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = path
        Click("Open")(f)
    End Sub

    <Fact>
    Public Sub RelockDataVolumeButNotTheOsVolume()
        Volumes("ConversionStatus='1'", PW, "ConversionStatus='1'", PW)
        StartProgram()
        SelectDrive("C:")
        ' The relock of C: is confirmed and then refused with a message (Texts(1)); D: is relocked
        ' afterwards.
        Using d As New Dialogs(Click("はい"), Click("OK"))
            Main.Button6Click(Nothing, Nothing)
            Assert.Contains("オペレーティングシステムドライブは再ロックを行うことはできません。", d.Texts(1))
        End Using
        SelectDrive("D:")
        Using New Dialogs(Click("はい"))
            Main.Button6Click(Nothing, Nothing)
        End Using
        ' C: has no Locked attribute, so Nothing must differ from "true".
        Assert.NotEqual("true", Volume(C).@Locked)
        Assert.Equal("true", Volume(D).@Locked)
        Reload()
        ' D: must still be the selected row after Reload, and it now shows ロック中.
        Assert.Equal("ロック中", List.SelectedItems(0).SubItems(2).Text)
    End Sub

    <Fact>
    Public Sub SuspendAndResumeProtection()
        Volumes("", "", "ConversionStatus='1'", PW)
        StartProgram()
        SelectDrive("D:")
        ' Suspending asks for confirmation and then reports (Texts(1)); resuming only reports
        ' (Texts(0)).
        Using d As New Dialogs(Click("はい"), Click("OK"))
            Main.DisableProtectToolStripMenuItemClick(Nothing, Nothing)
            Assert.Contains("ボリュームの保護を中断しました", d.Texts(1))
        End Using
        Assert.Equal("true", Volume(D).@KeyProtectorsDisabled)
        Using d As New Dialogs(Click("OK"))
            Main.EnableProtectToolStripMenuItemClick(Nothing, Nothing)
            Assert.Contains("ボリュームの保護を再開しました", d.Texts(0))
        End Using
        Assert.Equal("false", Volume(D).@KeyProtectorsDisabled)
    End Sub

    <Fact>
    Public Sub ChangeOrganisationIdAndCancelKeepsIt()
        Volumes("", "", "ConversionStatus='1' IdentificationField='OLD'", PW)
        StartProgram()
        SelectDrive("D:")
        ' Cancel keeps "OLD" even though "NEW" was typed; OK stores "NEW" and reports in Texts(1).
        Using New Dialogs(Fill("inboxText", "NEW", "キャンセル"))
            Main.ChangeIDToolStripMenuItemClick(Nothing, Nothing)
        End Using
        Assert.Equal("OLD", Volume(D).@IdentificationField)
        Using d As New Dialogs(Fill("inboxText", "NEW", "OK"), Click("OK"))
            Main.ChangeIDToolStripMenuItemClick(Nothing, Nothing)
            Assert.Contains("組織IDを設定しました。", d.Texts(1))
        End Using
        Assert.Equal("NEW", Volume(D).@IdentificationField)
    End Sub

End Class
