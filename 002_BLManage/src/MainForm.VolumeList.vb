' Lists BitLocker volumes from WMI in a list view and keeps that list current, and also checks the
' OS at construction and elevation at load. ReloadBitLocker stops timer1 and starts
' backgroundWorker2. BackgroundWorker2DoWork queries Win32_EncryptableVolume off the UI thread and
' builds one ListViewItem per volume. BackgroundWorker2RunWorkerCompleted merges those items into
' listViewEx1 by DeviceID, keeping the selection and focus, and re-enables timer1. Button2Click
' passes the selected volume's WMI object to BLKeyForm.
Imports Microsoft.Win32
Imports System.Security.Principal
Imports System.Security.Cryptography
Imports System.Management
Imports System.Net.Mail
Imports System.ServiceProcess

Imports ixnono.wtool
Imports ixnono.mb
Imports ixnono.sy
Imports ixnono.ad

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared with BLKeyForm through Button2Click, so the dialog works on this same instance rather
    ''' than a new one.
    ''' </summary>
    Dim rw As New regwid
    ''' <summary>
    ''' Reset to False in MainFormLoad before the first reload.
    ''' </summary>
    Friend rwdone As Boolean = False

    ''' <summary>
    ''' Indexed by the values of SndLocalLank. For every index i, Sndeditonname(i) equals
    ''' editonname1(SndLocalLank(i)). For example, i = 6 gives lank 2 and "Premium" in both tables.
    ''' </summary>
    Dim editonname1() As String = {"", "", "Premium", "Preview"}
    Dim aaa() As String = {"KA1VA", "JY0UN", "AAAAA"}
    Dim aab() As String = {"BLC", "BLP", "BLB"}
    Dim aaa2() As String = {"QA1VA", "HU0UN", "AAAAA"}
    Dim aab2() As String = {"A1V", "U0U"}
    Dim aaa3() As String = {"KA1EA", "JY0VW", "AAAAA"}


    Dim Sndaaa() As String = {"XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX", "XXXXX"}
    ''' <summary>
    ''' Sndaaa, Sndaab and SndAllowLank each have 10 entries. SndAllowLank holds index + 1, so index
    ''' 0 gives 1 and index 9 gives 10.
    ''' </summary>
    Dim Sndaab() As String = {"US1", "US2", "US3", "US4", "US5", "US6", "US7", "US8", "US9", "USP"}
    ''' <summary>
    ''' Sndeditonname_s, Sndeditonname and SndLocalLank are parallel 11-entry tables. For example,
    ''' index 6 is "Pro", "Premium" and lank 2.
    ''' </summary>
    Dim Sndeditonname_s() As String = {"", "Core", "Basic", "BasicPlus", "Standard", "StandardPlus", "Pro", "ProPlus", "Enterprise", "Ultimate", "Preview"}
    Dim Sndeditonname() As String = {"", "", "", "", "", "", "Premium", "Premium", "Premium", "Premium", "Preview"}
    Dim SndLocalLank() As Integer = {0, 1, 1, 1, 1, 1, 2, 2, 2, 2, 3}
    Dim SndAllowLank() As Integer = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}

    Dim setupdone As Boolean = False
    Dim isClosed As Boolean = False

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        If Environment.OSVersion.Version.Major <= 5 Then
            ' Version 5 and below covers XP and Server 2003. FailFast ends the process at once, so
            ' no form is ever shown on those systems.
            sharedclass.msgboxex("お使いのOSバージョンでは使用できません。", "Bitlockerは、Windows Vistaで追加された、新しい暗号化機能です。WindowsXP(およびWindows Server 2003)以前のOSでは、利用することができません。", "", System.Windows.Forms.MessageBoxIcon.Error)
            Environment.FailFast("このOSでは使用できません")
        ElseIf Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor <= 0 Then
            sharedclass.msgboxex("Windows Vistaでは動作に制限が出る可能性があります。", "Windows Vista(およびWindows Server 2008)においては、拡張されたBitLockerの機能が実装されてないため、一部の操作に制限が出る可能性があります。また、SPが適用されていない場合は、OSボリュームのみ暗号化可能です。", "", System.Windows.Forms.MessageBoxIcon.Warning)
        End If

        ' This is a case-sensitive substring test on the OS name. It only warns, because BitLocker
        ' may already be installed.
        If My.Computer.Info.OSFullName.IndexOf("Server") <> -1 Then
            sharedclass.msgboxex("Server系OSの場合、Bitlockerを追加インストールしないと正常に動作しません。", "Server系のOSの場合、標準ではBitLockerの機能はインストールされていません。そのため、Bitlockerを追加でインストールする必要があります。既にインストールしている場合は、このメッセージは無視してください。", "", System.Windows.Forms.MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Updates existing rows in place instead of rebuilding the list, so rows that survive a
    ''' refresh keep their identity. New DeviceIDs are appended, and rows whose DeviceID no longer
    ''' appears are removed.
    ''' </summary>
    Public Sub BackgroundWorker2RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' Check for the occurence of an error.
        If e.Error Is Nothing Then
            ' Selection is captured by item text (DeviceID) before the merge, so it can be
            ' reapplied once rows have been added or removed.
            Dim SelectedTextList As New System.Collections.ObjectModel.Collection(Of String)
            For Each li1 As ListViewItem In Me.listViewEx1.SelectedItems
                SelectedTextList.Add(li1.Text)
            Next
            Dim FocusedItem As ListViewItem = Me.listViewEx1.FocusedItem
            ' Starts as every current row. Each match is removed, so whatever is left at the end
            ' is a volume the scan no longer reported.
            Dim exlist1 As New System.Collections.ObjectModel.Collection(Of ListViewItem)
            For Each li1 As ListViewItem In Me.listViewEx1.Items
                exlist1.Add(li1)
            Next
            Dim itemexist As Boolean
            ' e.Result is the collection that BackgroundWorker2DoWork stored.
            For Each li1 As ListViewItem In CType(e.Result, System.Collections.ObjectModel.Collection(Of ListViewItem))
                itemexist = False
                For Each exli1 As ListViewItem In exlist1
                    If exli1.Text = li1.Text Then
                        exli1.SubItems.Clear()
                        exli1.Text = li1.Text
                        For Each subli As ListViewItem.ListViewSubItem In li1.SubItems
                            ' Skips the sub-item that repeats the item's own text (the DeviceID
                            ' column), so it is not duplicated after Text is set again.
                            If subli.Text <> li1.Text Then
                                exli1.SubItems.Add(subli)
                            End If
                        Next
                        exli1.Group = li1.Group
                        exli1.Tag = li1.Tag
                        ' Removing from exlist1 while enumerating it is allowed only because Exit
                        ' For leaves the loop immediately afterwards.
                        exlist1.Remove(exli1)
                        itemexist = True
                        Exit For
                    End If
                Next
                If itemexist = False Then
                    Me.listViewEx1.Items.Add(li1)
                End If
            Next
            For Each li1 As ListViewItem In exlist1
                Me.listViewEx1.Items.Remove(li1)
            Next
            For Each vv2 As String In SelectedTextList
                ' Every row whose text matches a remembered DeviceID is reselected. Selections of
                ' rows that were removed are simply dropped.
                For i3 As Integer = 0 To Me.listViewEx1.Items.Count - 1
                    If Me.listViewEx1.Items(i3).Text = vv2 Then
                        Me.listViewEx1.SelectedIndices.Add(i3)
                    End If
                Next
            Next
            Me.listViewEx1.FocusedItem = FocusedItem
            ' timer1 is turned back on only after a successful scan. After an error it stays off,
            ' because ReloadBitLocker disabled it.
            Me.timer1.Enabled = True
        Else
            sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " + e.Error.Message, "", System.Windows.Forms.MessageBoxIcon.Error)
        End If
        ' Runs after both success and error, so controls that depend on the selection are
        ' refreshed either way.
        Me.ListViewEx1SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Public Sub BackgroundWorker2DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim exlist As New System.Collections.ObjectModel.Collection(Of ListViewItem)

        Try
            ' This namespace needs administrator rights. MainFormLoad relaunches elevated before
            ' the first reload for that reason.
            Dim omn As New ManagementObjectSearcher("root\CIMV2\Security\MicrosoftVolumeEncryption", "SELECT * FROM Win32_EncryptableVolume")
            For Each oj As ManagementObject In omn.Get
                ' DeviceID becomes the row text. It is the key the completion handler matches rows
                ' on.
                Dim li1 As New ListViewItem(CStr(oj.Item("DeviceID")))
                ' The live ManagementObject is kept in Tag. Button2Click hands it to BLKeyForm,
                ' and the merge copies it onto existing rows.
                li1.Tag = oj
                li1.SubItems.Add(CStr(oj.Item("DriveLetter")))
                ' Suffix appended to the conversion label when protection is off. For example,
                ' ConversionStatus 1 with ProtectionStatus 0 shows "有効(中断)".
                Dim kuu As String = String.Empty

                ' Takes the older path on 6.0 and 6.1. Newer versions read ConversionStatus and
                ' VolumeType directly from the instance.
                If Environment.OSVersion.Version.Major < 6 Or (Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor <= 1) Then
                    If Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor = 1 Then
                        ' The DeviceID is placed inside single quotes in the object path, with its
                        ' backslashes escaped as the path syntax requires.
                        Dim omo1 As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & CStr(oj.Item("DeviceID")).Replace("\", "\\") & "'", Nothing)
                        Dim MIn As ManagementBaseObject
                        Dim MOut As ManagementBaseObject
                        ' On 6.1 the conversion state is obtained by invoking GetConversionStatus
                        ' and reading its out-parameters.
                        MIn = omo1.GetMethodParameters("GetConversionStatus")

                        MOut = omo1.InvokeMethod("GetConversionStatus", MIn, Nothing)

                        Dim ProtectionStatus As UInteger = CUInt(oj.Item("ProtectionStatus"))
                        If ProtectionStatus = 0 Then
                            kuu = "(中断)"
                        End If

                        ' The out-parameter ConversionStatus is read only when ReturnValue is 0.
                        If CUInt(MOut.Item("ReturnValue")) = 0 Then
                            Dim ConversionStatus As UInteger = CUInt(MOut.Item("ConversionStatus"))
                            If ConversionStatus = 0 Then
                                li1.SubItems.Add("無効")
                            ElseIf ConversionStatus = 1 Then
                                li1.SubItems.Add("有効" & kuu)
                            ElseIf ConversionStatus = 2 Then
                                li1.SubItems.Add("暗号化中" & kuu)
                            ElseIf ConversionStatus = 3 Then
                                li1.SubItems.Add("解除中" & kuu)
                            ElseIf ConversionStatus = 4 Then
                                li1.SubItems.Add("一時停止" & kuu)
                            ElseIf ConversionStatus = 5 Then
                                li1.SubItems.Add("一時停止" & kuu) 'Unknownと思われる
                            ElseIf ConversionStatus = UInteger.MaxValue Then
                                li1.SubItems.Add("ロック中")
                            Else
                                li1.SubItems.Add(CStr(MOut.Item("ConversionStatus")))
                            End If
                        ElseIf CUInt(MOut.Item("ReturnValue")) = 2150694912UL Then
                            li1.SubItems.Add("ロック中")
                        Else
                            ' Any other return code falls back to a label based only on
                            ' ProtectionStatus.
                            Select Case CUInt(oj.Item("ProtectionStatus"))
                                Case 0
                                    li1.SubItems.Add("無効")
                                Case 1
                                    li1.SubItems.Add("有効")
                                Case 2
                                    li1.SubItems.Add("不明")
                                Case Else
                                    li1.SubItems.Add(CStr(oj.Item("ProtectionStatus")))
                            End Select
                        End If
                    Else
                        ' On 6.0 only ProtectionStatus is shown, so there are no conversion
                        ' states.
                        Select Case CUInt(oj.Item("ProtectionStatus"))
                            Case 0
                                li1.SubItems.Add("無効")
                            Case 1
                                li1.SubItems.Add("有効")
                            Case 2
                                li1.SubItems.Add("不明")
                            Case Else
                                li1.SubItems.Add(CStr(oj.Item("ProtectionStatus")))
                        End Select
                    End If
                    ' Compares the first two characters of the system directory with DriveLetter.
                    ' For example, "C:\Windows\system32" gives "C:", which matches a DriveLetter
                    ' of "C:".
                    If Environment.SystemDirectory.Substring(0, 2) = CStr(oj.Item("DriveLetter")) Then
                        li1.SubItems.Add("OS")
                        li1.Group = Me.listViewEx1.Groups(0)
                    Else
                        li1.SubItems.Add("データ")
                        ' The older path does not tell fixed and removable volumes apart, so every
                        ' non-OS volume goes to group 3. listViewEx1 must therefore have at least
                        ' four groups.
                        li1.Group = Me.listViewEx1.Groups(3)
                    End If
                Else
                    Dim ProtectionStatus As UInteger = CUInt(oj.Item("ProtectionStatus"))
                    If ProtectionStatus = 0 Then
                        kuu = "(中断)"
                    End If

                    Dim ConversionStatus As UInteger = CUInt(oj.Item("ConversionStatus"))
                    If ConversionStatus = 0 Then
                        li1.SubItems.Add("無効")
                    ElseIf ConversionStatus = 1 Then
                        li1.SubItems.Add("有効" & kuu)
                    ElseIf ConversionStatus = 2 Then
                        li1.SubItems.Add("暗号化中" & kuu)
                    ElseIf ConversionStatus = 3 Then
                        li1.SubItems.Add("解除中" & kuu)
                    ElseIf ConversionStatus = 4 Then
                        li1.SubItems.Add("一時停止" & kuu)
                    ElseIf ConversionStatus = 5 Then
                        li1.SubItems.Add("一時停止" & kuu) 'Unknownと思われる
                    ElseIf ConversionStatus = UInteger.MaxValue Then
                        li1.SubItems.Add("ロック中" & kuu)
                    Else
                        li1.SubItems.Add(CStr(oj.Item("ConversionStatus")) & kuu)
                    End If
                    ' VolumeType 0, 1 and 2 map to groups 0, 1 and 2. Any other value shows the
                    ' raw number and assigns no group.
                    Select Case CInt(oj.Item("VolumeType"))
                        Case 0
                            li1.SubItems.Add("OS")
                            li1.Group = Me.listViewEx1.Groups(0)
                        Case 1
                            li1.SubItems.Add("固定")
                            li1.Group = Me.listViewEx1.Groups(1)
                        Case 2
                            li1.SubItems.Add("リムーバブル")
                            li1.Group = Me.listViewEx1.Groups(2)
                        Case Else
                            li1.SubItems.Add(CStr(oj.Item("VolumeType")))
                    End Select
                End If
                exlist.Add(li1)
            Next

            ' Only this finished list reaches the UI thread. DoWork never touches
            ' listViewEx1.Items.
            e.Result = exlist
        Catch ex As ManagementException
            ' Rethrowing makes the BackgroundWorker report the failure through e.Error, which the
            ' completion handler shows in a message box.
            Throw ex
        End Try
    End Sub

    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReloadBitLocker()
    End Sub
    ''' <summary>
    ''' Starts a refresh unless one is already running. A request made while backgroundWorker2 is
    ''' busy is dropped, not queued.
    ''' </summary>
    Public Sub ReloadBitLocker()
        Me.timer1.Enabled = False
        If Me.backgroundWorker2.IsBusy <> True Then
            ' Start the asynchronous operation.
            Me.backgroundWorker2.RunWorkerAsync()
        End If
    End Sub

    Public Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Does nothing unless exactly one row is selected, because the dialog works on a single
        ' volume.
        If Me.listViewEx1.SelectedItems.Count = 1 Then
            Dim fr As New BLKeyForm
            fr.VolID = Me.listViewEx1.SelectedItems(0).Text
            ' The Tag set in BackgroundWorker2DoWork, the volume's ManagementObject.
            fr.Qoj = CType(Me.listViewEx1.SelectedItems(0).Tag, ManagementObject)
            fr.Icon = Me.Icon
            fr.rw = Me.rw
            fr.mf = Me
            fr.ShowDialog()
        End If
    End Sub

    Public Sub MainFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Font = System.Drawing.SystemFonts.MessageBoxFont
        OrgTitleText = Me.Text

        ' Without elevation the WMI query would fail, so the app relaunches its own exe via
        ' StartAdmin and ends this process.
        If IsAdmin() = False Then
            StartAdmin(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe")
            Application.Exit()
            End
        End If

        ' The list starts disabled.
        Me.listViewEx1.Enabled = False

        Me.rwdone = False
        ' Called with Nothing arguments to set the controls' initial state before any rows exist.
        ListViewEx1SelectedIndexChanged(Nothing, Nothing)
        ReloadBitLocker()
    End Sub

    ''' <summary>
    ''' 画面が表示されたら、ライセンスの確認(backgroundWorker1)を始める。
    ''' </summary>
    Public Sub MainFormShown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ma = New MenuStripAnimation(Me)
        ma.Uan = True
        ma.UseN = True
        Me.backgroundWorker1.RunWorkerAsync()
    End Sub


End Class
