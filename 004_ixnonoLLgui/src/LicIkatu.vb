' Registers each code pasted into textBox1 through llmgr.licsystem.RegID, which must be set before
' the button is clicked. Each line is cleaned, checked for length and allowed characters, then
' given separators. Failed lines are collected with a reason taken from label4's text.
Imports ixnono.LL
Imports System.Windows.Forms

Class LicIkatu
	
	Dim reasons As String()
	Friend llmgr As guilicmgr

	Public Sub New()
		InitializeComponent()
		Me.MinimumSize = Me.Size
		' Button2Click indexes reasons 0 to 4, so label4 needs at least five non-empty lines.
		reasons = label4.Text.Split(ControlChars.CrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
	End Sub
	
	Public Sub Button2Click(sender As Object, e As EventArgs)
		Dim lines As String() = Me.textBox1.Text.Split(ControlChars.CrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

		Dim errstr As String = ""
		Dim mae As String
		Dim line As String = ""
		Dim lineNoKakko As String = ""
		Dim idxKakko As Integer = 0
		Dim regResult As Integer

		label3.Visible = True
		label3.Update()
		label2.Visible = False
		Dim pd As New mb.ProgressDialog
		Dim dtnext As DateTime = DateTime.Now
		Dim pdShowed As Boolean = False

		Dim ctr As Integer = 0
		For Each mae In lines
			' dtnext is never moved forward, so after the first three seconds the progress dialog
			' is refreshed on every line.
			If dtnext.AddSeconds(3) < DateTime.Now Then
				If Not pdShowed Then
					pd.Show(Me)
					pdShowed = True
				End If

				pd.Title = ""
				pd.PbMuq = False
				pd.Message = label3.Text & String.Format("({0}/{1})", ctr, lines.Length)
				pd.Maximum = lines.Length * 10
				pd.Value = ctr * 10
				pd.TopMost = True
			End If

			' Text from the first "(" onward is dropped, so a "code(reason)" line written back
			' after a failed run can be submitted again unchanged.
			idxKakko = mae.IndexOf("(")
			If idxKakko >= 0 Then
				lineNoKakko = mae.Remove(idxKakko)
			Else
				lineNoKakko = mae
			End If
			line = lineNoKakko.Trim.Trim("()".ToCharArray).Replace(llmgr.licsystem.LCs.SplitChar, "")
			If line.Length < llmgr.licsystem.LCs.Ketasu Then
				errstr &= lineNoKakko & "(" & reasons(0) & ")" & vbCrLf
			Else
				line = line.Substring(0, llmgr.licsystem.LCs.Ketasu).ToUpper
				' Trim strips allowed characters only from the ends, so any disallowed character
				' leaves a non-empty remainder.
				If line.Trim(llmgr.licsystem.LCs.AllowChars.ToCharArray) <> "" Then
					errstr &= line & "(" & reasons(0) & ")" & vbCrLf
				Else
					' Each insert position counts separators already inserted by earlier passes.
					For i = 0 To llmgr.licsystem.LCs.HaifunB.Length - 1
						line = line.Insert(llmgr.licsystem.LCs.HaifunB(i), llmgr.licsystem.LCs.SplitChar)
					Next
					regResult = llmgr.licsystem.RegID(line, False, False)
					' Non-negative results and -2 (already registered) add no error line.
					If regResult >= 0 Then
					ElseIf regResult = -1 Then
						errstr &= line & "(" & reasons(1) & ")" & vbCrLf
					ElseIf regResult = -2 Then
						'すでに登録されている。
					ElseIf regResult = -3 Then
						errstr &= line & "(" & reasons(2) & ")" & vbCrLf
					ElseIf regResult = -4 Then
						errstr &= line & "(" & reasons(3) & ")" & vbCrLf
					Else
						errstr &= line & "(" & reasons(4) & ")" & vbCrLf
					End If
				End If
			End If
			ctr += 1
			' After 10001 lines the loop stops, and the rest are neither registered nor reported.
			If ctr > 10000 Then Exit For
		Next
		If pdShowed Then
			pd.Message = label3.Text & String.Format("({0}/{1})", ctr, lines.Length)
			pd.Value = pd.Maximum
			Threading.Thread.Sleep(1000)
			pd.Close()
		End If
		label3.Visible = False

		' The dialog closes with OK only when no line failed; otherwise the failures replace the
		' input for editing and retry.
		If errstr = "" Then
			Me.DialogResult = DialogResult.OK
		Else
			Me.textBox1.Text = errstr
			label2.Visible = True
		End If
	End Sub
	
	Public Sub TextBox1TextChanged(sender As Object, e As EventArgs)
		If Me.textBox1.Text = "" Then
			Me.button2.Enabled = False
		Else
			Me.button2.Enabled = True
		End If
	End Sub
End Class
