' Builds a labelled text summary from the form caption and its fields, then puts it on the
' clipboard when the link is clicked or Ctrl+C is pressed, retrying once after a repaint if the
' clipboard refuses.
Imports ixnono.mb
Public Partial Class idinfo
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	
	Sub LinkLabel1LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
		copydata()
	End Sub
	
	Sub IdinfoKeyPress(sender As Object, e As KeyPressEventArgs)
	End Sub
	
	Sub IdinfoKeyDown(sender As Object, e As KeyEventArgs)
		' Both conditions must hold, so a plain C keystroke without Control does nothing.
		If e.KeyCode = Keys.C And e.Control Then
			copydata
		End If
	End Sub
	
	''' <summary>
	''' The isRetry flag allows exactly one extra attempt, so a clipboard that stays locked ends in
	''' a message box instead of endless recursion.
	''' </summary>
	Sub copydata(Optional isRetry As Boolean = False)
        Dim str As String = Me.Text
        str &= vbCrLf & label2.Text & tb_lickry.Text
        str &= vbCrLf & label3.Text & tb_licid.Text
        str &= vbCrLf & label4.Text & tb_xid.Text
        str &= vbCrLf & label5.Text & tb_zid.Text
        str &= vbCrLf & label6.Text & tb_sta.Text
        str &= vbCrLf & label7.Text & tb_msg.Text
        str &= vbCrLf & label9.Text & tb_link.Text
        str &= vbCrLf & label10.Text & tb_hash.Text & vbCrLf
        Try
            My.Computer.Clipboard.SetText(str)
        Catch ex As System.Runtime.InteropServices.ExternalException
            If Not isRetry Then
                Me.Refresh()
                copydata(True)
            Else
                sharedclass.msgboxex("Error", "Copy error. Please try again.", "Error", MessageBoxIcon.Hand)
            End If
        End Try
    End Sub
    
    Sub IdinfoLoad(sender As Object, e As EventArgs)
        Try
        	' The result is discarded and any ExternalException is swallowed, so a clipboard
        	' failure at load never stops the form from opening.
        	My.Computer.Clipboard.ContainsText()
        Catch ex As System.Runtime.InteropServices.ExternalException
        	
        End Try
    End Sub
End Class
