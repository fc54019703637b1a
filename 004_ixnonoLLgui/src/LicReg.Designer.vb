<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicReg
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicReg))
		Me.Label1 = New System.Windows.Forms.Label
		Me.textBox1 = New System.Windows.Forms.TextBox
		Me.label2 = New System.Windows.Forms.Label
		Me.panel1 = New System.Windows.Forms.Panel
		Me.button1 = New System.Windows.Forms.Button
		Me.button2 = New System.Windows.Forms.Button
		Me.panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
		Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
		Me.Label1.Text = resources.GetString("Label1.Text")
		'
		'textBox1
		'
		Me.textBox1.Location = CType(resources.GetObject("textBox1.Location"), System.Drawing.Point)
		Me.textBox1.Name = "textBox1"
		Me.textBox1.Size = CType(resources.GetObject("textBox1.Size"), System.Drawing.Size)
		Me.textBox1.TabIndex = CType(resources.GetObject("textBox1.TabIndex"), Integer)
		'
		'label2
		'
		Me.label2.ForeColor = System.Drawing.Color.Firebrick
		Me.label2.Location = CType(resources.GetObject("label2.Location"), System.Drawing.Point)
		Me.label2.Name = "label2"
		Me.label2.Size = CType(resources.GetObject("label2.Size"), System.Drawing.Size)
		Me.label2.TabIndex = CType(resources.GetObject("label2.TabIndex"), Integer)
		Me.label2.Text = resources.GetString("label2.Text")
		Me.label2.Visible = CType(resources.GetObject("label2.Visible"), Boolean)
		'
		'panel1
		'
		Me.panel1.BackColor = System.Drawing.SystemColors.Control
		Me.panel1.Controls.Add(Me.button1)
		Me.panel1.Controls.Add(Me.button2)
		Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"), System.Windows.Forms.DockStyle)
		Me.panel1.Location = CType(resources.GetObject("panel1.Location"), System.Drawing.Point)
		Me.panel1.Name = "panel1"
		Me.panel1.Size = CType(resources.GetObject("panel1.Size"), System.Drawing.Size)
		Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"), Integer)
		'
		'button1
		'
		Me.button1.Location = CType(resources.GetObject("button1.Location"), System.Drawing.Point)
		Me.button1.Name = "button1"
		Me.button1.Size = CType(resources.GetObject("button1.Size"), System.Drawing.Size)
		Me.button1.TabIndex = CType(resources.GetObject("button1.TabIndex"), Integer)
		Me.button1.Text = resources.GetString("button1.Text")
		Me.button1.UseVisualStyleBackColor = True
		AddHandler Me.button1.Click, AddressOf Me.Button1Click
		'
		'button2
		'
		Me.button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.button2.Location = CType(resources.GetObject("button2.Location"), System.Drawing.Point)
		Me.button2.Name = "button2"
		Me.button2.Size = CType(resources.GetObject("button2.Size"), System.Drawing.Size)
		Me.button2.TabIndex = CType(resources.GetObject("button2.TabIndex"), Integer)
		Me.button2.Text = resources.GetString("button2.Text")
		Me.button2.UseVisualStyleBackColor = True
		'
		'LicReg
		'
		Me.AcceptButton = Me.button1
		Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"), System.Drawing.SizeF)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Window
		Me.CancelButton = Me.button2
		Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.textBox1)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.panel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "LicReg"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
		Me.Text = resources.GetString("$this.Text")
		Me.panel1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Private components As System.ComponentModel.IContainer
	Friend Label1 As System.Windows.Forms.Label
	Private textBox1 As System.Windows.Forms.TextBox
	Private label2 As System.Windows.Forms.Label
	Private panel1 As System.Windows.Forms.Panel
	Private button1 As System.Windows.Forms.Button
	Private button2 As System.Windows.Forms.Button
End Class
