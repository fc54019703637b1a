<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class guilicmgr
	Inherits System.Windows.Forms.Form
	
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	''' <summary>
	''' Designerサポートに必要なメソッドです。
	''' このメソッドの内容をコード エディタで変更しないでください。
	''' </summary>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(guilicmgr))
		Me.label1 = New System.Windows.Forms.Label
		Me.listBox1 = New System.Windows.Forms.ListBox
		Me.Button2 = New System.Windows.Forms.Button
		Me.label2 = New System.Windows.Forms.Label
		Me.textBox1 = New System.Windows.Forms.TextBox
		Me.button3 = New System.Windows.Forms.Button
		Me.label3 = New System.Windows.Forms.Label
		Me.LICX = New System.Windows.Forms.TextBox
		Me.label4 = New System.Windows.Forms.Label
		Me.LICZ = New System.Windows.Forms.TextBox
		Me.panel1 = New System.Windows.Forms.Panel
		Me.button1 = New System.Windows.Forms.Button
		Me.panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'label1
		'
		Me.label1.AutoSize = CType(resources.GetObject("label1.AutoSize"), Boolean)
		Me.label1.Location = CType(resources.GetObject("label1.Location"), System.Drawing.Point)
		Me.label1.Name = "label1"
		Me.label1.TabIndex = CType(resources.GetObject("label1.TabIndex"), Integer)
		Me.label1.Text = resources.GetString("label1.Text")
		'
		'listBox1
		'
		Me.listBox1.IntegralHeight = False
		Me.listBox1.Location = CType(resources.GetObject("listBox1.Location"), System.Drawing.Point)
		Me.listBox1.Name = "listBox1"
		Me.listBox1.Size = CType(resources.GetObject("listBox1.Size"), System.Drawing.Size)
		Me.listBox1.TabIndex = CType(resources.GetObject("listBox1.TabIndex"), Integer)
		AddHandler Me.listBox1.SelectedIndexChanged, AddressOf Me.ListBox1SelectedIndexChanged
		'
		'Button2
		'
		Me.Button2.Location = CType(resources.GetObject("Button2.Location"), System.Drawing.Point)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = CType(resources.GetObject("Button2.Size"), System.Drawing.Size)
		Me.Button2.TabIndex = CType(resources.GetObject("Button2.TabIndex"), Integer)
		Me.Button2.Text = resources.GetString("Button2.Text")
		Me.Button2.UseVisualStyleBackColor = True
		AddHandler Me.Button2.Click, AddressOf Me.Button2Click
		'
		'label2
		'
		Me.label2.AutoSize = CType(resources.GetObject("label2.AutoSize"), Boolean)
		Me.label2.Location = CType(resources.GetObject("label2.Location"), System.Drawing.Point)
		Me.label2.Name = "label2"
		Me.label2.TabIndex = CType(resources.GetObject("label2.TabIndex"), Integer)
		Me.label2.Text = resources.GetString("label2.Text")
		'
		'textBox1
		'
		Me.textBox1.Location = CType(resources.GetObject("textBox1.Location"), System.Drawing.Point)
		Me.textBox1.Name = "textBox1"
		Me.textBox1.Size = CType(resources.GetObject("textBox1.Size"), System.Drawing.Size)
		Me.textBox1.TabIndex = CType(resources.GetObject("textBox1.TabIndex"), Integer)
		AddHandler Me.textBox1.TextChanged, AddressOf Me.TextBox1TextChanged
		'
		'button3
		'
		Me.button3.Enabled = CType(resources.GetObject("button3.Enabled"), Boolean)
		Me.button3.Location = CType(resources.GetObject("button3.Location"), System.Drawing.Point)
		Me.button3.Name = "button3"
		Me.button3.Size = CType(resources.GetObject("button3.Size"), System.Drawing.Size)
		Me.button3.TabIndex = CType(resources.GetObject("button3.TabIndex"), Integer)
		Me.button3.Text = resources.GetString("button3.Text")
		Me.button3.UseVisualStyleBackColor = True
		AddHandler Me.button3.Click, AddressOf Me.Button3Click
		'
		'label3
		'
		Me.label3.AutoSize = CType(resources.GetObject("label3.AutoSize"), Boolean)
		Me.label3.Location = CType(resources.GetObject("label3.Location"), System.Drawing.Point)
		Me.label3.Name = "label3"
		Me.label3.TabIndex = CType(resources.GetObject("label3.TabIndex"), Integer)
		Me.label3.Text = resources.GetString("label3.Text")
		'
		'LICX
		'
		Me.LICX.Location = CType(resources.GetObject("LICX.Location"), System.Drawing.Point)
		Me.LICX.Name = "LICX"
		Me.LICX.ReadOnly = True
		Me.LICX.Size = CType(resources.GetObject("LICX.Size"), System.Drawing.Size)
		Me.LICX.TabIndex = CType(resources.GetObject("LICX.TabIndex"), Integer)
		'
		'label4
		'
		Me.label4.AutoSize = CType(resources.GetObject("label4.AutoSize"), Boolean)
		Me.label4.Location = CType(resources.GetObject("label4.Location"), System.Drawing.Point)
		Me.label4.Name = "label4"
		Me.label4.TabIndex = CType(resources.GetObject("label4.TabIndex"), Integer)
		Me.label4.Text = resources.GetString("label4.Text")
		'
		'LICZ
		'
		Me.LICZ.Location = CType(resources.GetObject("LICZ.Location"), System.Drawing.Point)
		Me.LICZ.Name = "LICZ"
		Me.LICZ.ReadOnly = True
		Me.LICZ.Size = CType(resources.GetObject("LICZ.Size"), System.Drawing.Size)
		Me.LICZ.TabIndex = CType(resources.GetObject("LICZ.TabIndex"), Integer)
		'
		'panel1
		'
		Me.panel1.BackColor = System.Drawing.SystemColors.Control
		Me.panel1.Controls.Add(Me.button1)
		Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"), System.Windows.Forms.DockStyle)
		Me.panel1.Location = CType(resources.GetObject("panel1.Location"), System.Drawing.Point)
		Me.panel1.Name = "panel1"
		Me.panel1.Size = CType(resources.GetObject("panel1.Size"), System.Drawing.Size)
		Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"), Integer)
		'
		'button1
		'
		Me.button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.button1.Location = CType(resources.GetObject("button1.Location"), System.Drawing.Point)
		Me.button1.Name = "button1"
		Me.button1.Size = CType(resources.GetObject("button1.Size"), System.Drawing.Size)
		Me.button1.TabIndex = CType(resources.GetObject("button1.TabIndex"), Integer)
		Me.button1.Text = resources.GetString("button1.Text")
		Me.button1.UseVisualStyleBackColor = True
		'
		'guilicmgr
		'
		Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"), System.Drawing.SizeF)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Window
		Me.CancelButton = Me.button1
		Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
		Me.Controls.Add(Me.label1)
		Me.Controls.Add(Me.listBox1)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.textBox1)
		Me.Controls.Add(Me.button3)
		Me.Controls.Add(Me.label3)
		Me.Controls.Add(Me.LICX)
		Me.Controls.Add(Me.label4)
		Me.Controls.Add(Me.LICZ)
		Me.Controls.Add(Me.panel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "guilicmgr"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
		Me.Text = resources.GetString("$this.Text")
		AddHandler Me.Load, AddressOf Me.GuilicmgrLoad
		Me.panel1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Private components As System.ComponentModel.IContainer
	Private label1 As System.Windows.Forms.Label
	Private listBox1 As System.Windows.Forms.ListBox
	Friend Button2 As System.Windows.Forms.Button
	Private label2 As System.Windows.Forms.Label
	Private textBox1 As System.Windows.Forms.TextBox
	Private button3 As System.Windows.Forms.Button
	Private label3 As System.Windows.Forms.Label
	Friend LICX As System.Windows.Forms.TextBox
	Private label4 As System.Windows.Forms.Label
	Friend LICZ As System.Windows.Forms.TextBox
	Private panel1 As System.Windows.Forms.Panel
	Private button1 As System.Windows.Forms.Button
End Class
