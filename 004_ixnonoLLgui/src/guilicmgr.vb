''' <summary>
''' ライセンスの管理画面: 登録されたライセンスIDの一覧、一括登録(LicIkatu)、IDの情報(idinfo)。
''' LICX と LICZ のIDは、この画面を開いてからの要求に添える。
''' </summary>
Partial Class guilicmgr
	
	''' <summary>
	''' The LicSys whose IDs listBox1 shows; the constructor, the load handler, the bulk dialog
	''' count and the ID query all go through this one instance.
	''' </summary>
	Friend licsystem As LicSys
	''' <summary>メッセージを表示するかどうか。</summary>
	Friend mozi As Boolean = True
	
	Public Sub New(ByVal licsys As LicSys)
		InitializeComponent()
		licsystem = licsys
		' The boxes start from licsys, and GuilicmgrLoad writes them back into licsys, so any
		' change made to the boxes between construction and Load reaches the requests.
		LICX.Text = licsys.XID
		LICZ.Text = licsys.ZID
	End Sub
	
	Sub GuilicmgrLoad(sender As Object, e As EventArgs)
		licsystem.XID = LICX.Text
		licsystem.ZID = LICZ.Text
		ShowIDs()
	End Sub
	
	Sub ShowIDs()
		' Clearing first is needed because IDs returns a fresh array each time; without it every
		' ID would be listed again on each refresh.
		listBox1.Items.Clear()
		listBox1.Items.AddRange(licsystem.IDs)
	End Sub
	
	Sub ListBox1SelectedIndexChanged(sender As Object, e As EventArgs)
		If listBox1.SelectedItem IsNot Nothing Then textBox1.Text = CStr(listBox1.SelectedItem)
	End Sub
	
	Sub TextBox1TextChanged(sender As Object, e As EventArgs)
		' Button3 stays disabled while the box is empty or only spaces, so this window never
		' queries the server with a blank ID.
		button3.Enabled = textBox1.Text.Trim <> ""
	End Sub
	
	' 一括登録。
	Sub Button2Click(sender As Object, e As EventArgs)
		' Counting before and after the dialog gives the number of new IDs: 3 before and 5 after
		' reports 2. If registration replaced existing IDs, the count can stay the same or drop,
		' and then no message appears.
		Dim n As Integer = licsystem.IDs.Length
		Using f As New LicIkatu
			f.llmgr = Me
			f.ShowDialog(Me)
		End Using
		ShowIDs()
		If mozi AndAlso licsystem.IDs.Length > n Then
			mb.sharedclass.msgboxex("ライセンスIDを登録しました。", String.Format("{0} 件のライセンスIDを登録しました。", licsystem.IDs.Length - n), Me.Text, MessageBoxIcon.Information)
		End If
	End Sub
	
	' textBox1 のIDをサーバーに問い合わせ、その答えを表示する。
	Sub Button3Click(sender As Object, e As EventArgs)
		Dim d As Collections.Specialized.NameValueCollection = licsystem.IDInfo(textBox1.Text)
		Using f As New idinfo
			f.tb_lickry.Text = d("kind")
			f.tb_licid.Text = d("id")
			f.tb_xid.Text = d("xid")
			f.tb_zid.Text = d("zid")
			' limited and expired append the exp date to the label text; ng and any other status
			' fall through to licng.
			Select Case d("status")
				Case "ok" : f.tb_sta.Text = f.licok.Text
				Case "limited" : f.tb_sta.Text = f.liclim.Text & d("exp")
				Case "expired" : f.tb_sta.Text = f.licexp.Text & d("exp")
				Case Else : f.tb_sta.Text = f.licng.Text
			End Select
			f.tb_msg.Text = d("msg")
			f.tb_link.Text = d("link")
			f.tb_hash.Text = d("hash")
			f.ShowDialog(Me)
		End Using
	End Sub
End Class
