Imports System.Management
Imports ixnono.mb

Partial Public Class BLKeyForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Private columnHeader1 As ColumnHeader
    Private columnHeader2 As ColumnHeader
    Private columnHeader3 As ColumnHeader
    Private columnHeader4 As ColumnHeader
    Private contextMenuStrip1 As ContextMenuStrip
    Private toolStripSeparator2 As ToolStripSeparator
    Private reloadToolStripMenuItem As ToolStripMenuItem
    Private button4 As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' 対象ボリュームの DeviceID。すべての WMI 呼び出しがこのボリュームに結び付く。
    ''' </summary>
    Public Property VolID() As String
        Get
            Return m_volID
        End Get
        Set(ByVal value As String)
            m_volID = value
        End Set
    End Property

    ''' <summary>
    ''' Switches the form to the system message-box font before the first load of the protector
    ''' list.
    ''' </summary>
    Sub BLKeyFormLoad(sender As Object, e As EventArgs)
        Me.Font = SystemFonts.MessageBoxFont
        ReloadKeys()
    End Sub

    ''' <summary>
    ''' ボリュームの状態を読み直し、ロック解除方法を KeyProtectorType と同じ番号のグループに並べる。
    ''' 列は ID、種類、回復パスワード(種類 3)、フレンドリ名。Tag は変更ボタンと選択時の処理が読む種別。
    ''' </summary>
    Public Sub ReloadKeys()
        ' Clearing the list and resetting exkflg and TPMProtector first means both flags describe
        ' only the protectors read in this pass, even when the WMI call below fails.
        listViewEx1.Items.Clear()
        exkflg = False
        TPMProtector = ""
        Try
            ' Backslashes in the DeviceID are doubled because the WMI object path quotes it as a
            ' string literal, so a DeviceID ending in "\" becomes "\\" inside the key.
            Dim oc As New ManagementObject("root\CIMV2\Security\MicrosoftVolumeEncryption", "Win32_EncryptableVolume.DeviceID='" & m_volID.Replace("\", "\\") & "'", Nothing)
            m_qoj = oc
            ' VolumeType 0 marks the operating-system volume, and any other value leaves [type]
            ' empty.
            [type] = If(CInt(oc("VolumeType")) = 0, "OS", "")
            ' 証明書(公開キー)で保護できるのはデータボリュームだけ。
            crt = [type] <> "OS"
            Dim inParams As ManagementBaseObject = oc.GetMethodParameters("GetKeyProtectors")
            ' Type 0 asks GetKeyProtectors for protectors of every type rather than one type.
            inParams("KeyProtectorType") = 0
            Dim outParams As ManagementBaseObject = oc.InvokeMethod("GetKeyProtectors", inParams, Nothing)
            ' On a non-zero return the error is shown and the list stays empty, but the
            ' auto-unlock check below still runs.
            If CUInt(outParams("ReturnValue")) <> 0 Then
                ShowErrorAdd(CUInt(outParams("ReturnValue")))
            Else
                For Each id As String In CType(outParams("VolumeKeyProtectorID"), String())
                    inParams = oc.GetMethodParameters("GetKeyProtectorType")
                    inParams("VolumeKeyProtectorID") = id
                    ' kt serves both as the index into listViewEx1.Groups and as the Select Case
                    ' key, so the groups must sit at indexes matching the protector type numbers.
                    Dim kt As Integer = CInt(oc.InvokeMethod("GetKeyProtectorType", inParams, Nothing)("KeyProtectorType"))
                    Dim recovery As String = ""
                    If kt = 3 Then
                        inParams = oc.GetMethodParameters("GetKeyProtectorNumericalPassword")
                        inParams("VolumeKeyProtectorID") = id
                        outParams = oc.InvokeMethod("GetKeyProtectorNumericalPassword", inParams, Nothing)
                        ' If reading the numerical password fails, the recovery column is left
                        ' blank instead of aborting the reload.
                        If CUInt(outParams("ReturnValue")) = 0 Then recovery = CStr(outParams("NumericalPassword"))
                    End If
                    inParams = oc.GetMethodParameters("GetKeyProtectorFriendlyName")
                    inParams("VolumeKeyProtectorID") = id
                    outParams = oc.InvokeMethod("GetKeyProtectorFriendlyName", inParams, Nothing)
                    Dim li As New ListViewItem(id)
                    li.SubItems.Add(listViewEx1.Groups(kt).Header)
                    li.SubItems.Add(recovery)
                    li.SubItems.Add(If(CUInt(outParams("ReturnValue")) = 0, CStr(outParams("FriendlyName")), ""))
                    li.Group = listViewEx1.Groups(kt)
                    Select Case kt
                        Case 8 : li.Tag = "PW"
                        ' exkflg records that at least one protector of type 2 (the "EXK" tag)
                        ' exists on the volume.
                        Case 2 : li.Tag = "EXK" : exkflg = True
                        Case 3 : li.Tag = "Recv"
                        Case Win32.PROTECTOR_TYPE.PROTECT_TPM : li.Tag = "TPM"
                        Case Win32.PROTECTOR_TYPE.PROTECT_TPM_PIN, Win32.PROTECTOR_TYPE.PROTECT_EXTERNAL, Win32.PROTECTOR_TYPE.PROTECT_TPM_EXTERNAL : li.Tag = "TPMA"
                        Case Else : li.Tag = "NG"
                    End Select
                    ' Both "TPM" and "TPMA" tags start with "TPM", and the empty check keeps only
                    ' the first such ID in list order.
                    If li.Tag.ToString.StartsWith("TPM") AndAlso TPMProtector = "" Then TPMProtector = id
                    listViewEx1.Items.Add(li)
                Next
            End If
            outParams = oc.InvokeMethod("IsAutoUnlockEnabled", Nothing, Nothing)
            ' button6 is enabled only when the call succeeds and reports auto-unlock as enabled.
            button6.Enabled = CUInt(outParams("ReturnValue")) = 0 AndAlso CBool(outParams("IsAutoUnlockEnabled"))
        Catch ex As ManagementException
            ' Only ManagementException is caught, and items already added before the failure stay
            ' in the list.
            sharedclass.msgboxex("エラーが発生しました。", "An error occurred while trying to execute the WMI method: " & ex.Message, "", MessageBoxIcon.Error)
        End Try
        button5.Enabled = False
        ' After button5 is disabled, the selection handler is called with no sender so that it
        ' recomputes the selection-dependent controls for the freshly rebuilt list.
        ListViewEx1SelectedIndexChanged(Nothing, Nothing)
    End Sub

End Class
