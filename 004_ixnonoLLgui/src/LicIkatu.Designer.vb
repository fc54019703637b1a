<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicIkatu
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicIkatu))
		Me.panel1 = New System.Windows.Forms.Panel
		Me.label4 = New System.Windows.Forms.Label
		Me.button1 = New System.Windows.Forms.Button
		Me.label1 = New System.Windows.Forms.Label
		Me.textBox1 = New System.Windows.Forms.TextBox
		Me.button2 = New System.Windows.Forms.Button
		Me.label2 = New System.Windows.Forms.Label
		Me.label3 = New System.Windows.Forms.Label
		Me.panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'panel1
		'
		Me.panel1.AccessibleDescription = Nothing
		Me.panel1.AccessibleName = Nothing
		Me.panel1.Anchor = CType(resources.GetObject("panel1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.panel1.AutoScroll = CType(resources.GetObject("panel1.AutoScroll"), Boolean)
		Me.panel1.AutoSize = CType(resources.GetObject("panel1.AutoSize"), Boolean)
		Me.panel1.AutoSizeMode = CType(resources.GetObject("panel1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.panel1.BackColor = System.Drawing.SystemColors.Control
		Me.panel1.BackgroundImage = Nothing
		Me.panel1.BackgroundImageLayout = CType(resources.GetObject("panel1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.panel1.Controls.Add(Me.label4)
		Me.panel1.Controls.Add(Me.button1)
		Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"), System.Windows.Forms.DockStyle)
		Me.panel1.Font = Nothing
		Me.panel1.ImeMode = CType(resources.GetObject("panel1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.panel1.Location = CType(resources.GetObject("panel1.Location"), System.Drawing.Point)
		Me.panel1.Name = "panel1"
		Me.panel1.RightToLeft = CType(resources.GetObject("panel1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.panel1.Size = CType(resources.GetObject("panel1.Size"), System.Drawing.Size)
		Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"), Integer)
		'
		'label4
		'
		Me.label4.AccessibleDescription = Nothing
		Me.label4.AccessibleName = Nothing
		Me.label4.Anchor = CType(resources.GetObject("label4.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.label4.AutoSize = CType(resources.GetObject("label4.AutoSize"), Boolean)
		Me.label4.BackgroundImageLayout = CType(resources.GetObject("label4.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.label4.Dock = CType(resources.GetObject("label4.Dock"), System.Windows.Forms.DockStyle)
		Me.label4.Font = Nothing
		Me.label4.ImageAlign = CType(resources.GetObject("label4.ImageAlign"), System.Drawing.ContentAlignment)
		Me.label4.ImageIndex = CType(resources.GetObject("label4.ImageIndex"), Integer)
		Me.label4.ImageKey = resources.GetString("label4.ImageKey")
		Me.label4.ImeMode = CType(resources.GetObject("label4.ImeMode"), System.Windows.Forms.ImeMode)
		Me.label4.Location = CType(resources.GetObject("label4.Location"), System.Drawing.Point)
		Me.label4.Name = "label4"
		Me.label4.RightToLeft = CType(resources.GetObject("label4.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.label4.Size = CType(resources.GetObject("label4.Size"), System.Drawing.Size)
		Me.label4.TabIndex = CType(resources.GetObject("label4.TabIndex"), Integer)
		Me.label4.Text = resources.GetString("label4.Text")
		Me.label4.TextAlign = CType(resources.GetObject("label4.TextAlign"), System.Drawing.ContentAlignment)
		Me.label4.Visible = CType(resources.GetObject("label4.Visible"), Boolean)
		'
		'button1
		'
		Me.button1.AccessibleDescription = Nothing
		Me.button1.AccessibleName = Nothing
		Me.button1.Anchor = CType(resources.GetObject("button1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.button1.AutoSize = CType(resources.GetObject("button1.AutoSize"), Boolean)
		Me.button1.AutoSizeMode = CType(resources.GetObject("button1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.button1.BackgroundImage = Nothing
		Me.button1.BackgroundImageLayout = CType(resources.GetObject("button1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.button1.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.button1.Dock = CType(resources.GetObject("button1.Dock"), System.Windows.Forms.DockStyle)
		Me.button1.FlatStyle = CType(resources.GetObject("button1.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.button1.Font = Nothing
		Me.button1.ImageAlign = CType(resources.GetObject("button1.ImageAlign"), System.Drawing.ContentAlignment)
		Me.button1.ImageIndex = CType(resources.GetObject("button1.ImageIndex"), Integer)
		Me.button1.ImageKey = resources.GetString("button1.ImageKey")
		Me.button1.ImeMode = CType(resources.GetObject("button1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.button1.Location = CType(resources.GetObject("button1.Location"), System.Drawing.Point)
		Me.button1.Name = "button1"
		Me.button1.RightToLeft = CType(resources.GetObject("button1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.button1.Size = CType(resources.GetObject("button1.Size"), System.Drawing.Size)
		Me.button1.TabIndex = CType(resources.GetObject("button1.TabIndex"), Integer)
		Me.button1.Text = resources.GetString("button1.Text")
		Me.button1.TextAlign = CType(resources.GetObject("button1.TextAlign"), System.Drawing.ContentAlignment)
		Me.button1.TextImageRelation = CType(resources.GetObject("button1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.button1.UseVisualStyleBackColor = True
		'
		'label1
		'
		Me.label1.AccessibleDescription = Nothing
		Me.label1.AccessibleName = Nothing
		Me.label1.Anchor = CType(resources.GetObject("label1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.label1.AutoSize = CType(resources.GetObject("label1.AutoSize"), Boolean)
		Me.label1.BackgroundImageLayout = CType(resources.GetObject("label1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.label1.Dock = CType(resources.GetObject("label1.Dock"), System.Windows.Forms.DockStyle)
		Me.label1.Font = Nothing
		Me.label1.ImageAlign = CType(resources.GetObject("label1.ImageAlign"), System.Drawing.ContentAlignment)
		Me.label1.ImageIndex = CType(resources.GetObject("label1.ImageIndex"), Integer)
		Me.label1.ImageKey = resources.GetString("label1.ImageKey")
		Me.label1.ImeMode = CType(resources.GetObject("label1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.label1.Location = CType(resources.GetObject("label1.Location"), System.Drawing.Point)
		Me.label1.Name = "label1"
		Me.label1.RightToLeft = CType(resources.GetObject("label1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.label1.Size = CType(resources.GetObject("label1.Size"), System.Drawing.Size)
		Me.label1.TabIndex = CType(resources.GetObject("label1.TabIndex"), Integer)
		Me.label1.Text = resources.GetString("label1.Text")
		Me.label1.TextAlign = CType(resources.GetObject("label1.TextAlign"), System.Drawing.ContentAlignment)
		'
		'textBox1
		'
		Me.textBox1.AccessibleDescription = Nothing
		Me.textBox1.AccessibleName = Nothing
		Me.textBox1.Anchor = CType(resources.GetObject("textBox1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.textBox1.BackgroundImage = Nothing
		Me.textBox1.BackgroundImageLayout = CType(resources.GetObject("textBox1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.textBox1.Dock = CType(resources.GetObject("textBox1.Dock"), System.Windows.Forms.DockStyle)
		Me.textBox1.Font = Nothing
		Me.textBox1.ImeMode = CType(resources.GetObject("textBox1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.textBox1.Location = CType(resources.GetObject("textBox1.Location"), System.Drawing.Point)
		Me.textBox1.MaxLength = CType(resources.GetObject("textBox1.MaxLength"), Integer)
		Me.textBox1.Multiline = CType(resources.GetObject("textBox1.Multiline"), Boolean)
		Me.textBox1.Name = "textBox1"
		Me.textBox1.PasswordChar = CType(resources.GetObject("textBox1.PasswordChar"), Char)
		Me.textBox1.RightToLeft = CType(resources.GetObject("textBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.textBox1.ScrollBars = CType(resources.GetObject("textBox1.ScrollBars"), System.Windows.Forms.ScrollBars)
		Me.textBox1.Size = CType(resources.GetObject("textBox1.Size"), System.Drawing.Size)
		Me.textBox1.TabIndex = CType(resources.GetObject("textBox1.TabIndex"), Integer)
		Me.textBox1.TextAlign = CType(resources.GetObject("textBox1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.textBox1.WordWrap = CType(resources.GetObject("textBox1.WordWrap"), Boolean)
		AddHandler Me.textBox1.TextChanged, AddressOf Me.TextBox1TextChanged
		'
		'button2
		'
		Me.button2.AccessibleDescription = Nothing
		Me.button2.AccessibleName = Nothing
		Me.button2.Anchor = CType(resources.GetObject("button2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.button2.AutoSize = CType(resources.GetObject("button2.AutoSize"), Boolean)
		Me.button2.AutoSizeMode = CType(resources.GetObject("button2.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.button2.BackgroundImage = Nothing
		Me.button2.BackgroundImageLayout = CType(resources.GetObject("button2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.button2.Dock = CType(resources.GetObject("button2.Dock"), System.Windows.Forms.DockStyle)
		Me.button2.Enabled = CType(resources.GetObject("button2.Enabled"), Boolean)
		Me.button2.FlatStyle = CType(resources.GetObject("button2.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.button2.Font = Nothing
		Me.button2.ImageAlign = CType(resources.GetObject("button2.ImageAlign"), System.Drawing.ContentAlignment)
		Me.button2.ImageIndex = CType(resources.GetObject("button2.ImageIndex"), Integer)
		Me.button2.ImageKey = resources.GetString("button2.ImageKey")
		Me.button2.ImeMode = CType(resources.GetObject("button2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.button2.Location = CType(resources.GetObject("button2.Location"), System.Drawing.Point)
		Me.button2.Name = "button2"
		Me.button2.RightToLeft = CType(resources.GetObject("button2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.button2.Size = CType(resources.GetObject("button2.Size"), System.Drawing.Size)
		Me.button2.TabIndex = CType(resources.GetObject("button2.TabIndex"), Integer)
		Me.button2.Text = resources.GetString("button2.Text")
		Me.button2.TextAlign = CType(resources.GetObject("button2.TextAlign"), System.Drawing.ContentAlignment)
		Me.button2.TextImageRelation = CType(resources.GetObject("button2.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.button2.UseVisualStyleBackColor = True
		AddHandler Me.button2.Click, AddressOf Me.Button2Click
		'
		'label2
		'
		Me.label2.AccessibleDescription = Nothing
		Me.label2.AccessibleName = Nothing
		Me.label2.Anchor = CType(resources.GetObject("label2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.label2.AutoSize = CType(resources.GetObject("label2.AutoSize"), Boolean)
		Me.label2.BackgroundImageLayout = CType(resources.GetObject("label2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.label2.Dock = CType(resources.GetObject("label2.Dock"), System.Windows.Forms.DockStyle)
		Me.label2.Font = Nothing
		Me.label2.ImageAlign = CType(resources.GetObject("label2.ImageAlign"), System.Drawing.ContentAlignment)
		Me.label2.ImageIndex = CType(resources.GetObject("label2.ImageIndex"), Integer)
		Me.label2.ImageKey = resources.GetString("label2.ImageKey")
		Me.label2.ImeMode = CType(resources.GetObject("label2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.label2.Location = CType(resources.GetObject("label2.Location"), System.Drawing.Point)
		Me.label2.Name = "label2"
		Me.label2.RightToLeft = CType(resources.GetObject("label2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.label2.Size = CType(resources.GetObject("label2.Size"), System.Drawing.Size)
		Me.label2.TabIndex = CType(resources.GetObject("label2.TabIndex"), Integer)
		Me.label2.Text = resources.GetString("label2.Text")
		Me.label2.TextAlign = CType(resources.GetObject("label2.TextAlign"), System.Drawing.ContentAlignment)
		Me.label2.Visible = CType(resources.GetObject("label2.Visible"), Boolean)
		'
		'label3
		'
		Me.label3.AccessibleDescription = Nothing
		Me.label3.AccessibleName = Nothing
		Me.label3.Anchor = CType(resources.GetObject("label3.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.label3.AutoSize = CType(resources.GetObject("label3.AutoSize"), Boolean)
		Me.label3.BackgroundImageLayout = CType(resources.GetObject("label3.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.label3.Dock = CType(resources.GetObject("label3.Dock"), System.Windows.Forms.DockStyle)
		Me.label3.Font = Nothing
		Me.label3.ImageAlign = CType(resources.GetObject("label3.ImageAlign"), System.Drawing.ContentAlignment)
		Me.label3.ImageIndex = CType(resources.GetObject("label3.ImageIndex"), Integer)
		Me.label3.ImageKey = resources.GetString("label3.ImageKey")
		Me.label3.ImeMode = CType(resources.GetObject("label3.ImeMode"), System.Windows.Forms.ImeMode)
		Me.label3.Location = CType(resources.GetObject("label3.Location"), System.Drawing.Point)
		Me.label3.Name = "label3"
		Me.label3.RightToLeft = CType(resources.GetObject("label3.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.label3.Size = CType(resources.GetObject("label3.Size"), System.Drawing.Size)
		Me.label3.TabIndex = CType(resources.GetObject("label3.TabIndex"), Integer)
		Me.label3.Text = resources.GetString("label3.Text")
		Me.label3.TextAlign = CType(resources.GetObject("label3.TextAlign"), System.Drawing.ContentAlignment)
		Me.label3.Visible = CType(resources.GetObject("label3.Visible"), Boolean)
		'
		'LicIkatu
		'
		Me.AccessibleDescription = Nothing
		Me.AccessibleName = Nothing
		Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"), System.Drawing.SizeF)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
		Me.AutoSize = CType(resources.GetObject("$this.AutoSize"), Boolean)
		Me.AutoSizeMode = CType(resources.GetObject("$this.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.BackColor = System.Drawing.SystemColors.Window
		Me.BackgroundImage = Nothing
		Me.BackgroundImageLayout = CType(resources.GetObject("$this.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
		Me.Controls.Add(Me.label3)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.button2)
		Me.Controls.Add(Me.textBox1)
		Me.Controls.Add(Me.label1)
		Me.Controls.Add(Me.panel1)
		Me.Font = Nothing
		Me.Icon = Nothing
		Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
		Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
		Me.MaximizeBox = False
		Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
		Me.MinimizeBox = False
		Me.Name = "LicIkatu"
		Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
		Me.Text = resources.GetString("$this.Text")
		Me.panel1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Private components As System.ComponentModel.IContainer
	Private label3 As System.Windows.Forms.Label
	Private label2 As System.Windows.Forms.Label
	Private button2 As System.Windows.Forms.Button
	Private textBox1 As System.Windows.Forms.TextBox
	Private label1 As System.Windows.Forms.Label
	Private button1 As System.Windows.Forms.Button
	Private panel1 As System.Windows.Forms.Panel
	Private label4 As System.Windows.Forms.Label
End Class
