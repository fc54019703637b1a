' Shows and edits the certificate-related values under the HKLM policy key
' SOFTWARE\Policies\Microsoft\FVE. On load, the form reads seven DWORD values into radio-button
' groups and check boxes, creating the key if it is missing. The OK handler writes the current
' control states back under the same names. Both handlers first check rw and stop with a message
' when the check fails. rw must therefore be assigned before the form is shown.
Imports System.ComponentModel
Imports ixnono.mb
Imports ixnono.sy
Imports Microsoft.Win32
Public Partial Class RegConfForm
	Inherits Form
	
	Public Sub New()
		'
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		'
		Me.InitializeComponent()
		
		' Set after InitializeComponent so that it overrides any font the designer assigned.
		Me.Font = SystemFonts.MessageBoxFont
	End Sub
	
	''' <summary>
	''' Both handlers read this without a Nothing check, so the caller has to set it first.
	''' </summary>
	Friend rw As regwid
	
	Sub RegConfFormLoad(sender As Object, e As EventArgs)
		' If the check fails, a stop message is shown and the form closes before the registry is
		' touched.
		If rw.nined = False OrElse rw.lank_sp < 2 Then
			sharedclass.msgboxex("ライセンスされていません", "このソフトウェアは、この機能を使用するようにライセンスされていません。", "", MessageBoxIcon.Stop)
			Me.Close()
			Exit Sub
		End If
		Dim reg As RegistryKey
		' Opened read-only, because this handler only reads the values.
		reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\FVE", false)
		If reg Is Nothing Then
			' Creating the key needs write access to HKLM. If it succeeds, the loop below finds no
			' names and every control keeps its default.
			reg = Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\FVE")
		End If
		' The defaults apply when a value is absent or unreadable: 1 for the three Allow values
		' and 0 for the others.
		Dim vOSAllowUserCert as Integer = 1
		Dim vFDVAllowUserCert as Integer = 1
		Dim vRDVAllowUserCert as Integer = 1
		Dim vOSEnforceUserCert as Integer = 0
		Dim vFDVEnforceUserCert as Integer = 0
		Dim vRDVEnforceUserCert as Integer = 0
		Dim vAllowSelfCert as Integer = 0
		Dim strIter as String
		' Names are matched case-insensitively. A value that fails conversion with a
		' FormatException or InvalidCastException (text or binary) keeps its default, but any other
		' exception escapes the loop; the key is closed either way.
		Try
		For Each strIter In reg.GetValueNames
			Try
				If strIter.ToLower() = "OSAllowUserCert".ToLower()
					vOSAllowUserCert = CInt(reg.GetValue(strIter))
				End If
				If strIter.ToLower() = "FDVAllowUserCert".ToLower()
					vFDVAllowUserCert = CInt(reg.GetValue(strIter))
				End If
				If strIter.ToLower() = "RDVAllowUserCert".ToLower()
					vRDVAllowUserCert = CInt(reg.GetValue(strIter))
				End If
				If strIter.ToLower() = "OSEnforceUserCert".ToLower()
					vOSEnforceUserCert = CInt(reg.GetValue(strIter))
				End If
				If strIter.ToLower() = "FDVEnforceUserCert".ToLower()
					vFDVEnforceUserCert = CInt(reg.GetValue(strIter))
				End If
				If strIter.ToLower() = "RDVEnforceUserCert".ToLower()
					vRDVEnforceUserCert = CInt(reg.GetValue(strIter))
				End If
				If strIter.ToLower() = "SelfSignedCertificates".ToLower()
					vAllowSelfCert = CInt(reg.GetValue(strIter))
				End If
			Catch ex As FormatException
			Catch ex As InvalidCastException
			End Try
		Next
		Finally
		reg.Close()
		End Try
		' A stored value outside 0 to 2 is shown as option 1, the same as the default. For
		' example, a stored 5 selects OSAllowUserCert1 and is saved back as 1.
		Select Case vOSAllowUserCert
			Case 0
				OSAllowUserCert0.Checked = True
				OSAllowUserCert1.Checked = False
				OSAllowUserCert2.Checked = False
			Case 1
				OSAllowUserCert1.Checked = True
				OSAllowUserCert0.Checked = False
				OSAllowUserCert2.Checked = False
			Case 2
				OSAllowUserCert2.Checked = True
				OSAllowUserCert1.Checked = False
				OSAllowUserCert0.Checked = False
			Case Else
				OSAllowUserCert1.Checked = True
				OSAllowUserCert0.Checked = False
				OSAllowUserCert2.Checked = False
		End Select
		Select Case vFDVAllowUserCert
			Case 0
				FDVAllowUserCert0.Checked = True
				FDVAllowUserCert1.Checked = False
				FDVAllowUserCert2.Checked = False
			Case 1
				FDVAllowUserCert1.Checked = True
				FDVAllowUserCert0.Checked = False
				FDVAllowUserCert2.Checked = False
			Case 2
				FDVAllowUserCert2.Checked = True
				FDVAllowUserCert1.Checked = False
				FDVAllowUserCert0.Checked = False
			Case Else
				FDVAllowUserCert1.Checked = True
				FDVAllowUserCert0.Checked = False
				FDVAllowUserCert2.Checked = False
		End Select
		Select Case vRDVAllowUserCert
			Case 0
				RDVAllowUserCert0.Checked = True
				RDVAllowUserCert1.Checked = False
				RDVAllowUserCert2.Checked = False
			Case 1
				RDVAllowUserCert1.Checked = True
				RDVAllowUserCert0.Checked = False
				RDVAllowUserCert2.Checked = False
			Case 2
				RDVAllowUserCert2.Checked = True
				RDVAllowUserCert1.Checked = False
				RDVAllowUserCert0.Checked = False
			Case Else
				RDVAllowUserCert1.Checked = True
				RDVAllowUserCert0.Checked = False
				RDVAllowUserCert2.Checked = False
		End Select
		' Any value of 1 or more ticks the box, and zero or a negative value clears it. A stored 3
		' is ticked and is written back as 1.
		If vOSEnforceUserCert >= 1 Then
			OSEnforceUserCert.Checked = True
		Else
			OSEnforceUserCert.Checked = False
		End If
		If vFDVEnforceUserCert >= 1 Then
			FDVEnforceUserCert.Checked = True
		Else
			FDVEnforceUserCert.Checked = False
		End If
		If vRDVEnforceUserCert >= 1 Then
			RDVEnforceUserCert.Checked = True
		Else
			RDVEnforceUserCert.Checked = False
		End If
		If vAllowSelfCert >= 1 Then
			AllowSelfCertChkBox.Checked = True
		Else
			AllowSelfCertChkBox.Checked = False
		End If
	End Sub
	
	Sub Buttonex1Click(sender As Object, e As EventArgs)
		' When this check fails, the dialog result is Cancel and nothing is written.
		If rw.nined = False OrElse rw.lank_sp < 2 Then
			sharedclass.msgboxex("ライセンスされていません", "このソフトウェアは、この機能を使用するようにライセンスされていません。", "", MessageBoxIcon.Stop)
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Exit Sub
		End If
		Dim reg As RegistryKey
		' Opened writable. It relies on the key existing, which the load handler ensures by
		' creating it when absent.
		reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\FVE", true)
		' Every value is written as a DWORD, so the form normalizes any other stored type.
		If AllowSelfCertChkBox.Checked Then
			reg.SetValue("SelfSignedCertificates", 1, RegistryValueKind.DWord)
		Else
			reg.SetValue("SelfSignedCertificates", 0, RegistryValueKind.DWord)
		End If
		' If none of the three buttons in a group is checked, that value is left unchanged. The
		' same applies to the FDV and RDV groups below.
		If OSAllowUserCert0.Checked Then
			reg.SetValue("OSAllowUserCert", 0, RegistryValueKind.DWord)
		Else If OSAllowUserCert1.Checked Then
			reg.SetValue("OSAllowUserCert", 1, RegistryValueKind.DWord)
		Else If OSAllowUserCert2.Checked Then
			reg.SetValue("OSAllowUserCert", 2, RegistryValueKind.DWord)
		End If
		If OSEnforceUserCert.Checked
			reg.SetValue("OSEnforceUserCert", 1, RegistryValueKind.DWord)
		Else
			reg.SetValue("OSEnforceUserCert", 0, RegistryValueKind.DWord)
		End If
		If FDVAllowUserCert0.Checked Then
			reg.SetValue("FDVAllowUserCert", 0, RegistryValueKind.DWord)
		Else If FDVAllowUserCert1.Checked Then
			reg.SetValue("FDVAllowUserCert", 1, RegistryValueKind.DWord)
		Else If FDVAllowUserCert2.Checked Then
			reg.SetValue("FDVAllowUserCert", 2, RegistryValueKind.DWord)
		End If
		If FDVEnforceUserCert.Checked
			reg.SetValue("FDVEnforceUserCert", 1, RegistryValueKind.DWord)
		Else
			reg.SetValue("FDVEnforceUserCert", 0, RegistryValueKind.DWord)
		End If
		If RDVAllowUserCert0.Checked Then
			reg.SetValue("RDVAllowUserCert", 0, RegistryValueKind.DWord)
		Else If RDVAllowUserCert1.Checked Then
			reg.SetValue("RDVAllowUserCert", 1, RegistryValueKind.DWord)
		Else If RDVAllowUserCert2.Checked Then
			reg.SetValue("RDVAllowUserCert", 2, RegistryValueKind.DWord)
		End If
		If RDVEnforceUserCert.Checked
			reg.SetValue("RDVEnforceUserCert", 1, RegistryValueKind.DWord)
		Else
			reg.SetValue("RDVEnforceUserCert", 0, RegistryValueKind.DWord)
		End If
		' The key is closed only on this path. An exception from SetValue would leave it open.
		reg.Close()
		' Setting DialogResult to OK closes a modal dialog and reports success to the code that
		' opened it.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub
End Class
