''' <summary>
''' InputForm.Show の画面: ライセンスIDを一つ入力させ、lm.RegID で登録する。登録できなければ、その理由を表示して閉じない。
''' </summary>
Partial Class LicReg
	
	''' <summary>
	''' Must be set before OK is clicked, since any non-empty input goes to its RegID.
	''' </summary>
	Friend lm As LicSys
	''' <summary>True なら、入力したIDで登録済みのIDを置き換える。</summary>
	Friend kyo As Boolean = True
	''' <summary>True なら、何も入力しなくても OK で閉じる。</summary>
	Friend cando As Boolean = True
	' label2 の最初の文(入力がないときの知らせ)。
	Dim nyuryoku As String
	
	Public Sub New()
		InitializeComponent()
		' Read after InitializeComponent so the designer text survives later server reasons
		' written to label2.
		nyuryoku = label2.Text
	End Sub
	
	Sub Button1Click(sender As Object, e As EventArgs)
		Dim id As String = textBox1.Text.Trim
		Dim r As Integer
		If id = "" Then
			If cando Then
				Me.DialogResult = DialogResult.OK
				Return
			End If
			label2.Text = nyuryoku
		Else
			r = lm.RegID(id, kyo, False)
			' すでに登録されているIDも、登録できたものとする。
			If r >= 0 OrElse r = -2 Then
				Me.DialogResult = DialogResult.OK
				Return
			End If
			' The tests show ErrorID as a short code, such as notissued.
			label2.Text = lm.ErrorMessage & "(" & lm.ErrorID & ")"
		End If
		label2.Visible = True
	End Sub
End Class
