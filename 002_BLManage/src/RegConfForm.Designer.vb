Partial Class RegConfForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	
	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	Private RDVAllowUserCert1 As System.Windows.Forms.RadioButton
	Private AllowSelfCertChkBox As System.Windows.Forms.CheckBox
	Private OSEnforceUserCert As System.Windows.Forms.CheckBox
	Private OSAllowUserCert2 As System.Windows.Forms.RadioButton
	Private OSAllowUserCert1 As System.Windows.Forms.RadioButton
	Private OSAllowUserCert0 As System.Windows.Forms.RadioButton
	Private FDVEnforceUserCert As System.Windows.Forms.CheckBox
	Private FDVAllowUserCert2 As System.Windows.Forms.RadioButton
	Private FDVAllowUserCert1 As System.Windows.Forms.RadioButton
	Private FDVAllowUserCert0 As System.Windows.Forms.RadioButton
	Private RDVEnforceUserCert As System.Windows.Forms.CheckBox
	Private RDVAllowUserCert2 As System.Windows.Forms.RadioButton
	Private RDVAllowUserCert0 As System.Windows.Forms.RadioButton
	Private label2 As System.Windows.Forms.Label
	Private groupBox3 As System.Windows.Forms.GroupBox
	Private groupBox2 As System.Windows.Forms.GroupBox
	Private groupBox1 As System.Windows.Forms.GroupBox
	Private label1 As System.Windows.Forms.Label
	Private buttonex1 As ixnono.mb.buttonex
	Private buttonex2 As ixnono.mb.buttonex
	Private panel1 As System.Windows.Forms.Panel
	
	''' <summary>
	''' This method is required for Windows Forms designer support.
	''' Do not change the method contents inside the source code editor. The Forms designer might
	''' not be able to load this method if it was changed manually.
	''' </summary>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegConfForm))
		Me.panel1 = New System.Windows.Forms.Panel
		Me.buttonex2 = New ixnono.mb.buttonex
		Me.buttonex1 = New ixnono.mb.buttonex
		Me.label1 = New System.Windows.Forms.Label
		Me.AllowSelfCertChkBox = New System.Windows.Forms.CheckBox
		Me.groupBox1 = New System.Windows.Forms.GroupBox
		Me.OSEnforceUserCert = New System.Windows.Forms.CheckBox
		Me.OSAllowUserCert2 = New System.Windows.Forms.RadioButton
		Me.OSAllowUserCert1 = New System.Windows.Forms.RadioButton
		Me.OSAllowUserCert0 = New System.Windows.Forms.RadioButton
		Me.groupBox2 = New System.Windows.Forms.GroupBox
		Me.FDVEnforceUserCert = New System.Windows.Forms.CheckBox
		Me.FDVAllowUserCert2 = New System.Windows.Forms.RadioButton
		Me.FDVAllowUserCert1 = New System.Windows.Forms.RadioButton
		Me.FDVAllowUserCert0 = New System.Windows.Forms.RadioButton
		Me.groupBox3 = New System.Windows.Forms.GroupBox
		Me.RDVEnforceUserCert = New System.Windows.Forms.CheckBox
		Me.RDVAllowUserCert2 = New System.Windows.Forms.RadioButton
		Me.RDVAllowUserCert1 = New System.Windows.Forms.RadioButton
		Me.RDVAllowUserCert0 = New System.Windows.Forms.RadioButton
		Me.label2 = New System.Windows.Forms.Label
		Me.panel1.SuspendLayout()
		Me.groupBox1.SuspendLayout()
		Me.groupBox2.SuspendLayout()
		Me.groupBox3.SuspendLayout()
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
		Me.panel1.Controls.Add(Me.buttonex2)
		Me.panel1.Controls.Add(Me.buttonex1)
		Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"), System.Windows.Forms.DockStyle)
		Me.panel1.Font = Nothing
		Me.panel1.ImeMode = CType(resources.GetObject("panel1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.panel1.Location = CType(resources.GetObject("panel1.Location"), System.Drawing.Point)
		Me.panel1.Name = "panel1"
		Me.panel1.RightToLeft = CType(resources.GetObject("panel1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.panel1.Size = CType(resources.GetObject("panel1.Size"), System.Drawing.Size)
		Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"), Integer)
		'
		'buttonex2
		'
		Me.buttonex2.AccessibleDescription = Nothing
		Me.buttonex2.AccessibleName = Nothing
		Me.buttonex2.Anchor = CType(resources.GetObject("buttonex2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.buttonex2.AutoSize = CType(resources.GetObject("buttonex2.AutoSize"), Boolean)
		Me.buttonex2.AutoSizeMode = CType(resources.GetObject("buttonex2.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.buttonex2.BackgroundImage = Nothing
		Me.buttonex2.BackgroundImageLayout = CType(resources.GetObject("buttonex2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.buttonex2.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.buttonex2.Dock = CType(resources.GetObject("buttonex2.Dock"), System.Windows.Forms.DockStyle)
		Me.buttonex2.FlatStyle = CType(resources.GetObject("buttonex2.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.buttonex2.Font = Nothing
		Me.buttonex2.ImageAlign = CType(resources.GetObject("buttonex2.ImageAlign"), System.Drawing.ContentAlignment)
		Me.buttonex2.ImageIndex = CType(resources.GetObject("buttonex2.ImageIndex"), Integer)
		Me.buttonex2.ImageKey = resources.GetString("buttonex2.ImageKey")
		Me.buttonex2.ImeMode = CType(resources.GetObject("buttonex2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.buttonex2.Location = CType(resources.GetObject("buttonex2.Location"), System.Drawing.Point)
		Me.buttonex2.Name = "buttonex2"
		Me.buttonex2.Note = resources.GetString("buttonex2.Note")
		Me.buttonex2.RightToLeft = CType(resources.GetObject("buttonex2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.buttonex2.Size = CType(resources.GetObject("buttonex2.Size"), System.Drawing.Size)
		Me.buttonex2.TabIndex = CType(resources.GetObject("buttonex2.TabIndex"), Integer)
		Me.buttonex2.Text = resources.GetString("buttonex2.Text")
		Me.buttonex2.TextAlign = CType(resources.GetObject("buttonex2.TextAlign"), System.Drawing.ContentAlignment)
		Me.buttonex2.TextImageRelation = CType(resources.GetObject("buttonex2.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.buttonex2.UseVisualStyleBackColor = true
		'
		'buttonex1
		'
		Me.buttonex1.AccessibleDescription = Nothing
		Me.buttonex1.AccessibleName = Nothing
		Me.buttonex1.Anchor = CType(resources.GetObject("buttonex1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.buttonex1.AutoSize = CType(resources.GetObject("buttonex1.AutoSize"), Boolean)
		Me.buttonex1.AutoSizeMode = CType(resources.GetObject("buttonex1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.buttonex1.BackgroundImage = Nothing
		Me.buttonex1.BackgroundImageLayout = CType(resources.GetObject("buttonex1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.buttonex1.Dock = CType(resources.GetObject("buttonex1.Dock"), System.Windows.Forms.DockStyle)
		Me.buttonex1.FlatStyle = CType(resources.GetObject("buttonex1.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.buttonex1.Font = Nothing
		Me.buttonex1.ImageAlign = CType(resources.GetObject("buttonex1.ImageAlign"), System.Drawing.ContentAlignment)
		Me.buttonex1.ImageIndex = CType(resources.GetObject("buttonex1.ImageIndex"), Integer)
		Me.buttonex1.ImageKey = resources.GetString("buttonex1.ImageKey")
		Me.buttonex1.ImeMode = CType(resources.GetObject("buttonex1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.buttonex1.Location = CType(resources.GetObject("buttonex1.Location"), System.Drawing.Point)
		Me.buttonex1.Name = "buttonex1"
		Me.buttonex1.Note = resources.GetString("buttonex1.Note")
		Me.buttonex1.RightToLeft = CType(resources.GetObject("buttonex1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.buttonex1.Size = CType(resources.GetObject("buttonex1.Size"), System.Drawing.Size)
		Me.buttonex1.TabIndex = CType(resources.GetObject("buttonex1.TabIndex"), Integer)
		Me.buttonex1.Text = resources.GetString("buttonex1.Text")
		Me.buttonex1.TextAlign = CType(resources.GetObject("buttonex1.TextAlign"), System.Drawing.ContentAlignment)
		Me.buttonex1.TextImageRelation = CType(resources.GetObject("buttonex1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.buttonex1.UseVisualStyleBackColor = true
		AddHandler Me.buttonex1.Click, AddressOf Me.Buttonex1Click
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
		'AllowSelfCertChkBox
		'
		Me.AllowSelfCertChkBox.AccessibleDescription = Nothing
		Me.AllowSelfCertChkBox.AccessibleName = Nothing
		Me.AllowSelfCertChkBox.Anchor = CType(resources.GetObject("AllowSelfCertChkBox.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.AllowSelfCertChkBox.Appearance = CType(resources.GetObject("AllowSelfCertChkBox.Appearance"), System.Windows.Forms.Appearance)
		Me.AllowSelfCertChkBox.AutoSize = CType(resources.GetObject("AllowSelfCertChkBox.AutoSize"), Boolean)
		Me.AllowSelfCertChkBox.BackgroundImage = Nothing
		Me.AllowSelfCertChkBox.BackgroundImageLayout = CType(resources.GetObject("AllowSelfCertChkBox.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.AllowSelfCertChkBox.CheckAlign = CType(resources.GetObject("AllowSelfCertChkBox.CheckAlign"), System.Drawing.ContentAlignment)
		Me.AllowSelfCertChkBox.Dock = CType(resources.GetObject("AllowSelfCertChkBox.Dock"), System.Windows.Forms.DockStyle)
		Me.AllowSelfCertChkBox.FlatStyle = CType(resources.GetObject("AllowSelfCertChkBox.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.AllowSelfCertChkBox.Font = Nothing
		Me.AllowSelfCertChkBox.ImageAlign = CType(resources.GetObject("AllowSelfCertChkBox.ImageAlign"), System.Drawing.ContentAlignment)
		Me.AllowSelfCertChkBox.ImageIndex = CType(resources.GetObject("AllowSelfCertChkBox.ImageIndex"), Integer)
		Me.AllowSelfCertChkBox.ImageKey = resources.GetString("AllowSelfCertChkBox.ImageKey")
		Me.AllowSelfCertChkBox.ImeMode = CType(resources.GetObject("AllowSelfCertChkBox.ImeMode"), System.Windows.Forms.ImeMode)
		Me.AllowSelfCertChkBox.Location = CType(resources.GetObject("AllowSelfCertChkBox.Location"), System.Drawing.Point)
		Me.AllowSelfCertChkBox.Name = "AllowSelfCertChkBox"
		Me.AllowSelfCertChkBox.RightToLeft = CType(resources.GetObject("AllowSelfCertChkBox.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.AllowSelfCertChkBox.Size = CType(resources.GetObject("AllowSelfCertChkBox.Size"), System.Drawing.Size)
		Me.AllowSelfCertChkBox.TabIndex = CType(resources.GetObject("AllowSelfCertChkBox.TabIndex"), Integer)
		Me.AllowSelfCertChkBox.Text = resources.GetString("AllowSelfCertChkBox.Text")
		Me.AllowSelfCertChkBox.TextAlign = CType(resources.GetObject("AllowSelfCertChkBox.TextAlign"), System.Drawing.ContentAlignment)
		Me.AllowSelfCertChkBox.TextImageRelation = CType(resources.GetObject("AllowSelfCertChkBox.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.AllowSelfCertChkBox.UseVisualStyleBackColor = true
		'
		'groupBox1
		'
		Me.groupBox1.AccessibleDescription = Nothing
		Me.groupBox1.AccessibleName = Nothing
		Me.groupBox1.Anchor = CType(resources.GetObject("groupBox1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.groupBox1.AutoSize = CType(resources.GetObject("groupBox1.AutoSize"), Boolean)
		Me.groupBox1.AutoSizeMode = CType(resources.GetObject("groupBox1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.groupBox1.BackgroundImage = Nothing
		Me.groupBox1.BackgroundImageLayout = CType(resources.GetObject("groupBox1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.groupBox1.Controls.Add(Me.OSEnforceUserCert)
		Me.groupBox1.Controls.Add(Me.OSAllowUserCert2)
		Me.groupBox1.Controls.Add(Me.OSAllowUserCert1)
		Me.groupBox1.Controls.Add(Me.OSAllowUserCert0)
		Me.groupBox1.Dock = CType(resources.GetObject("groupBox1.Dock"), System.Windows.Forms.DockStyle)
		Me.groupBox1.Font = Nothing
		Me.groupBox1.ImeMode = CType(resources.GetObject("groupBox1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.groupBox1.Location = CType(resources.GetObject("groupBox1.Location"), System.Drawing.Point)
		Me.groupBox1.Name = "groupBox1"
		Me.groupBox1.RightToLeft = CType(resources.GetObject("groupBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.groupBox1.Size = CType(resources.GetObject("groupBox1.Size"), System.Drawing.Size)
		Me.groupBox1.TabIndex = CType(resources.GetObject("groupBox1.TabIndex"), Integer)
		Me.groupBox1.TabStop = false
		Me.groupBox1.Text = resources.GetString("groupBox1.Text")
		'
		'OSEnforceUserCert
		'
		Me.OSEnforceUserCert.AccessibleDescription = Nothing
		Me.OSEnforceUserCert.AccessibleName = Nothing
		Me.OSEnforceUserCert.Anchor = CType(resources.GetObject("OSEnforceUserCert.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.OSEnforceUserCert.Appearance = CType(resources.GetObject("OSEnforceUserCert.Appearance"), System.Windows.Forms.Appearance)
		Me.OSEnforceUserCert.AutoSize = CType(resources.GetObject("OSEnforceUserCert.AutoSize"), Boolean)
		Me.OSEnforceUserCert.BackgroundImage = Nothing
		Me.OSEnforceUserCert.BackgroundImageLayout = CType(resources.GetObject("OSEnforceUserCert.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.OSEnforceUserCert.CheckAlign = CType(resources.GetObject("OSEnforceUserCert.CheckAlign"), System.Drawing.ContentAlignment)
		Me.OSEnforceUserCert.Dock = CType(resources.GetObject("OSEnforceUserCert.Dock"), System.Windows.Forms.DockStyle)
		Me.OSEnforceUserCert.FlatStyle = CType(resources.GetObject("OSEnforceUserCert.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.OSEnforceUserCert.Font = Nothing
		Me.OSEnforceUserCert.ImageAlign = CType(resources.GetObject("OSEnforceUserCert.ImageAlign"), System.Drawing.ContentAlignment)
		Me.OSEnforceUserCert.ImageIndex = CType(resources.GetObject("OSEnforceUserCert.ImageIndex"), Integer)
		Me.OSEnforceUserCert.ImageKey = resources.GetString("OSEnforceUserCert.ImageKey")
		Me.OSEnforceUserCert.ImeMode = CType(resources.GetObject("OSEnforceUserCert.ImeMode"), System.Windows.Forms.ImeMode)
		Me.OSEnforceUserCert.Location = CType(resources.GetObject("OSEnforceUserCert.Location"), System.Drawing.Point)
		Me.OSEnforceUserCert.Name = "OSEnforceUserCert"
		Me.OSEnforceUserCert.RightToLeft = CType(resources.GetObject("OSEnforceUserCert.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.OSEnforceUserCert.Size = CType(resources.GetObject("OSEnforceUserCert.Size"), System.Drawing.Size)
		Me.OSEnforceUserCert.TabIndex = CType(resources.GetObject("OSEnforceUserCert.TabIndex"), Integer)
		Me.OSEnforceUserCert.Text = resources.GetString("OSEnforceUserCert.Text")
		Me.OSEnforceUserCert.TextAlign = CType(resources.GetObject("OSEnforceUserCert.TextAlign"), System.Drawing.ContentAlignment)
		Me.OSEnforceUserCert.TextImageRelation = CType(resources.GetObject("OSEnforceUserCert.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.OSEnforceUserCert.UseVisualStyleBackColor = true
		'
		'OSAllowUserCert2
		'
		Me.OSAllowUserCert2.AccessibleDescription = Nothing
		Me.OSAllowUserCert2.AccessibleName = Nothing
		Me.OSAllowUserCert2.Anchor = CType(resources.GetObject("OSAllowUserCert2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.OSAllowUserCert2.Appearance = CType(resources.GetObject("OSAllowUserCert2.Appearance"), System.Windows.Forms.Appearance)
		Me.OSAllowUserCert2.AutoSize = CType(resources.GetObject("OSAllowUserCert2.AutoSize"), Boolean)
		Me.OSAllowUserCert2.BackgroundImage = Nothing
		Me.OSAllowUserCert2.BackgroundImageLayout = CType(resources.GetObject("OSAllowUserCert2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.OSAllowUserCert2.CheckAlign = CType(resources.GetObject("OSAllowUserCert2.CheckAlign"), System.Drawing.ContentAlignment)
		Me.OSAllowUserCert2.Dock = CType(resources.GetObject("OSAllowUserCert2.Dock"), System.Windows.Forms.DockStyle)
		Me.OSAllowUserCert2.FlatStyle = CType(resources.GetObject("OSAllowUserCert2.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.OSAllowUserCert2.Font = Nothing
		Me.OSAllowUserCert2.ImageAlign = CType(resources.GetObject("OSAllowUserCert2.ImageAlign"), System.Drawing.ContentAlignment)
		Me.OSAllowUserCert2.ImageIndex = CType(resources.GetObject("OSAllowUserCert2.ImageIndex"), Integer)
		Me.OSAllowUserCert2.ImageKey = resources.GetString("OSAllowUserCert2.ImageKey")
		Me.OSAllowUserCert2.ImeMode = CType(resources.GetObject("OSAllowUserCert2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.OSAllowUserCert2.Location = CType(resources.GetObject("OSAllowUserCert2.Location"), System.Drawing.Point)
		Me.OSAllowUserCert2.Name = "OSAllowUserCert2"
		Me.OSAllowUserCert2.RightToLeft = CType(resources.GetObject("OSAllowUserCert2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.OSAllowUserCert2.Size = CType(resources.GetObject("OSAllowUserCert2.Size"), System.Drawing.Size)
		Me.OSAllowUserCert2.TabIndex = CType(resources.GetObject("OSAllowUserCert2.TabIndex"), Integer)
		Me.OSAllowUserCert2.TabStop = true
		Me.OSAllowUserCert2.Text = resources.GetString("OSAllowUserCert2.Text")
		Me.OSAllowUserCert2.TextAlign = CType(resources.GetObject("OSAllowUserCert2.TextAlign"), System.Drawing.ContentAlignment)
		Me.OSAllowUserCert2.TextImageRelation = CType(resources.GetObject("OSAllowUserCert2.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.OSAllowUserCert2.UseVisualStyleBackColor = true
		'
		'OSAllowUserCert1
		'
		Me.OSAllowUserCert1.AccessibleDescription = Nothing
		Me.OSAllowUserCert1.AccessibleName = Nothing
		Me.OSAllowUserCert1.Anchor = CType(resources.GetObject("OSAllowUserCert1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.OSAllowUserCert1.Appearance = CType(resources.GetObject("OSAllowUserCert1.Appearance"), System.Windows.Forms.Appearance)
		Me.OSAllowUserCert1.AutoSize = CType(resources.GetObject("OSAllowUserCert1.AutoSize"), Boolean)
		Me.OSAllowUserCert1.BackgroundImage = Nothing
		Me.OSAllowUserCert1.BackgroundImageLayout = CType(resources.GetObject("OSAllowUserCert1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.OSAllowUserCert1.CheckAlign = CType(resources.GetObject("OSAllowUserCert1.CheckAlign"), System.Drawing.ContentAlignment)
		Me.OSAllowUserCert1.Dock = CType(resources.GetObject("OSAllowUserCert1.Dock"), System.Windows.Forms.DockStyle)
		Me.OSAllowUserCert1.FlatStyle = CType(resources.GetObject("OSAllowUserCert1.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.OSAllowUserCert1.Font = Nothing
		Me.OSAllowUserCert1.ImageAlign = CType(resources.GetObject("OSAllowUserCert1.ImageAlign"), System.Drawing.ContentAlignment)
		Me.OSAllowUserCert1.ImageIndex = CType(resources.GetObject("OSAllowUserCert1.ImageIndex"), Integer)
		Me.OSAllowUserCert1.ImageKey = resources.GetString("OSAllowUserCert1.ImageKey")
		Me.OSAllowUserCert1.ImeMode = CType(resources.GetObject("OSAllowUserCert1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.OSAllowUserCert1.Location = CType(resources.GetObject("OSAllowUserCert1.Location"), System.Drawing.Point)
		Me.OSAllowUserCert1.Name = "OSAllowUserCert1"
		Me.OSAllowUserCert1.RightToLeft = CType(resources.GetObject("OSAllowUserCert1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.OSAllowUserCert1.Size = CType(resources.GetObject("OSAllowUserCert1.Size"), System.Drawing.Size)
		Me.OSAllowUserCert1.TabIndex = CType(resources.GetObject("OSAllowUserCert1.TabIndex"), Integer)
		Me.OSAllowUserCert1.TabStop = true
		Me.OSAllowUserCert1.Text = resources.GetString("OSAllowUserCert1.Text")
		Me.OSAllowUserCert1.TextAlign = CType(resources.GetObject("OSAllowUserCert1.TextAlign"), System.Drawing.ContentAlignment)
		Me.OSAllowUserCert1.TextImageRelation = CType(resources.GetObject("OSAllowUserCert1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.OSAllowUserCert1.UseVisualStyleBackColor = true
		'
		'OSAllowUserCert0
		'
		Me.OSAllowUserCert0.AccessibleDescription = Nothing
		Me.OSAllowUserCert0.AccessibleName = Nothing
		Me.OSAllowUserCert0.Anchor = CType(resources.GetObject("OSAllowUserCert0.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.OSAllowUserCert0.Appearance = CType(resources.GetObject("OSAllowUserCert0.Appearance"), System.Windows.Forms.Appearance)
		Me.OSAllowUserCert0.AutoSize = CType(resources.GetObject("OSAllowUserCert0.AutoSize"), Boolean)
		Me.OSAllowUserCert0.BackgroundImage = Nothing
		Me.OSAllowUserCert0.BackgroundImageLayout = CType(resources.GetObject("OSAllowUserCert0.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.OSAllowUserCert0.CheckAlign = CType(resources.GetObject("OSAllowUserCert0.CheckAlign"), System.Drawing.ContentAlignment)
		Me.OSAllowUserCert0.Dock = CType(resources.GetObject("OSAllowUserCert0.Dock"), System.Windows.Forms.DockStyle)
		Me.OSAllowUserCert0.FlatStyle = CType(resources.GetObject("OSAllowUserCert0.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.OSAllowUserCert0.Font = Nothing
		Me.OSAllowUserCert0.ImageAlign = CType(resources.GetObject("OSAllowUserCert0.ImageAlign"), System.Drawing.ContentAlignment)
		Me.OSAllowUserCert0.ImageIndex = CType(resources.GetObject("OSAllowUserCert0.ImageIndex"), Integer)
		Me.OSAllowUserCert0.ImageKey = resources.GetString("OSAllowUserCert0.ImageKey")
		Me.OSAllowUserCert0.ImeMode = CType(resources.GetObject("OSAllowUserCert0.ImeMode"), System.Windows.Forms.ImeMode)
		Me.OSAllowUserCert0.Location = CType(resources.GetObject("OSAllowUserCert0.Location"), System.Drawing.Point)
		Me.OSAllowUserCert0.Name = "OSAllowUserCert0"
		Me.OSAllowUserCert0.RightToLeft = CType(resources.GetObject("OSAllowUserCert0.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.OSAllowUserCert0.Size = CType(resources.GetObject("OSAllowUserCert0.Size"), System.Drawing.Size)
		Me.OSAllowUserCert0.TabIndex = CType(resources.GetObject("OSAllowUserCert0.TabIndex"), Integer)
		Me.OSAllowUserCert0.TabStop = true
		Me.OSAllowUserCert0.Text = resources.GetString("OSAllowUserCert0.Text")
		Me.OSAllowUserCert0.TextAlign = CType(resources.GetObject("OSAllowUserCert0.TextAlign"), System.Drawing.ContentAlignment)
		Me.OSAllowUserCert0.TextImageRelation = CType(resources.GetObject("OSAllowUserCert0.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.OSAllowUserCert0.UseVisualStyleBackColor = true
		'
		'groupBox2
		'
		Me.groupBox2.AccessibleDescription = Nothing
		Me.groupBox2.AccessibleName = Nothing
		Me.groupBox2.Anchor = CType(resources.GetObject("groupBox2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.groupBox2.AutoSize = CType(resources.GetObject("groupBox2.AutoSize"), Boolean)
		Me.groupBox2.AutoSizeMode = CType(resources.GetObject("groupBox2.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.groupBox2.BackgroundImage = Nothing
		Me.groupBox2.BackgroundImageLayout = CType(resources.GetObject("groupBox2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.groupBox2.Controls.Add(Me.FDVEnforceUserCert)
		Me.groupBox2.Controls.Add(Me.FDVAllowUserCert2)
		Me.groupBox2.Controls.Add(Me.FDVAllowUserCert1)
		Me.groupBox2.Controls.Add(Me.FDVAllowUserCert0)
		Me.groupBox2.Dock = CType(resources.GetObject("groupBox2.Dock"), System.Windows.Forms.DockStyle)
		Me.groupBox2.Font = Nothing
		Me.groupBox2.ImeMode = CType(resources.GetObject("groupBox2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.groupBox2.Location = CType(resources.GetObject("groupBox2.Location"), System.Drawing.Point)
		Me.groupBox2.Name = "groupBox2"
		Me.groupBox2.RightToLeft = CType(resources.GetObject("groupBox2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.groupBox2.Size = CType(resources.GetObject("groupBox2.Size"), System.Drawing.Size)
		Me.groupBox2.TabIndex = CType(resources.GetObject("groupBox2.TabIndex"), Integer)
		Me.groupBox2.TabStop = false
		Me.groupBox2.Text = resources.GetString("groupBox2.Text")
		'
		'FDVEnforceUserCert
		'
		Me.FDVEnforceUserCert.AccessibleDescription = Nothing
		Me.FDVEnforceUserCert.AccessibleName = Nothing
		Me.FDVEnforceUserCert.Anchor = CType(resources.GetObject("FDVEnforceUserCert.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.FDVEnforceUserCert.Appearance = CType(resources.GetObject("FDVEnforceUserCert.Appearance"), System.Windows.Forms.Appearance)
		Me.FDVEnforceUserCert.AutoSize = CType(resources.GetObject("FDVEnforceUserCert.AutoSize"), Boolean)
		Me.FDVEnforceUserCert.BackgroundImage = Nothing
		Me.FDVEnforceUserCert.BackgroundImageLayout = CType(resources.GetObject("FDVEnforceUserCert.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.FDVEnforceUserCert.CheckAlign = CType(resources.GetObject("FDVEnforceUserCert.CheckAlign"), System.Drawing.ContentAlignment)
		Me.FDVEnforceUserCert.Dock = CType(resources.GetObject("FDVEnforceUserCert.Dock"), System.Windows.Forms.DockStyle)
		Me.FDVEnforceUserCert.FlatStyle = CType(resources.GetObject("FDVEnforceUserCert.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.FDVEnforceUserCert.Font = Nothing
		Me.FDVEnforceUserCert.ImageAlign = CType(resources.GetObject("FDVEnforceUserCert.ImageAlign"), System.Drawing.ContentAlignment)
		Me.FDVEnforceUserCert.ImageIndex = CType(resources.GetObject("FDVEnforceUserCert.ImageIndex"), Integer)
		Me.FDVEnforceUserCert.ImageKey = resources.GetString("FDVEnforceUserCert.ImageKey")
		Me.FDVEnforceUserCert.ImeMode = CType(resources.GetObject("FDVEnforceUserCert.ImeMode"), System.Windows.Forms.ImeMode)
		Me.FDVEnforceUserCert.Location = CType(resources.GetObject("FDVEnforceUserCert.Location"), System.Drawing.Point)
		Me.FDVEnforceUserCert.Name = "FDVEnforceUserCert"
		Me.FDVEnforceUserCert.RightToLeft = CType(resources.GetObject("FDVEnforceUserCert.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.FDVEnforceUserCert.Size = CType(resources.GetObject("FDVEnforceUserCert.Size"), System.Drawing.Size)
		Me.FDVEnforceUserCert.TabIndex = CType(resources.GetObject("FDVEnforceUserCert.TabIndex"), Integer)
		Me.FDVEnforceUserCert.Text = resources.GetString("FDVEnforceUserCert.Text")
		Me.FDVEnforceUserCert.TextAlign = CType(resources.GetObject("FDVEnforceUserCert.TextAlign"), System.Drawing.ContentAlignment)
		Me.FDVEnforceUserCert.TextImageRelation = CType(resources.GetObject("FDVEnforceUserCert.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.FDVEnforceUserCert.UseVisualStyleBackColor = true
		'
		'FDVAllowUserCert2
		'
		Me.FDVAllowUserCert2.AccessibleDescription = Nothing
		Me.FDVAllowUserCert2.AccessibleName = Nothing
		Me.FDVAllowUserCert2.Anchor = CType(resources.GetObject("FDVAllowUserCert2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.FDVAllowUserCert2.Appearance = CType(resources.GetObject("FDVAllowUserCert2.Appearance"), System.Windows.Forms.Appearance)
		Me.FDVAllowUserCert2.AutoSize = CType(resources.GetObject("FDVAllowUserCert2.AutoSize"), Boolean)
		Me.FDVAllowUserCert2.BackgroundImage = Nothing
		Me.FDVAllowUserCert2.BackgroundImageLayout = CType(resources.GetObject("FDVAllowUserCert2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.FDVAllowUserCert2.CheckAlign = CType(resources.GetObject("FDVAllowUserCert2.CheckAlign"), System.Drawing.ContentAlignment)
		Me.FDVAllowUserCert2.Dock = CType(resources.GetObject("FDVAllowUserCert2.Dock"), System.Windows.Forms.DockStyle)
		Me.FDVAllowUserCert2.FlatStyle = CType(resources.GetObject("FDVAllowUserCert2.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.FDVAllowUserCert2.Font = Nothing
		Me.FDVAllowUserCert2.ImageAlign = CType(resources.GetObject("FDVAllowUserCert2.ImageAlign"), System.Drawing.ContentAlignment)
		Me.FDVAllowUserCert2.ImageIndex = CType(resources.GetObject("FDVAllowUserCert2.ImageIndex"), Integer)
		Me.FDVAllowUserCert2.ImageKey = resources.GetString("FDVAllowUserCert2.ImageKey")
		Me.FDVAllowUserCert2.ImeMode = CType(resources.GetObject("FDVAllowUserCert2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.FDVAllowUserCert2.Location = CType(resources.GetObject("FDVAllowUserCert2.Location"), System.Drawing.Point)
		Me.FDVAllowUserCert2.Name = "FDVAllowUserCert2"
		Me.FDVAllowUserCert2.RightToLeft = CType(resources.GetObject("FDVAllowUserCert2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.FDVAllowUserCert2.Size = CType(resources.GetObject("FDVAllowUserCert2.Size"), System.Drawing.Size)
		Me.FDVAllowUserCert2.TabIndex = CType(resources.GetObject("FDVAllowUserCert2.TabIndex"), Integer)
		Me.FDVAllowUserCert2.TabStop = true
		Me.FDVAllowUserCert2.Text = resources.GetString("FDVAllowUserCert2.Text")
		Me.FDVAllowUserCert2.TextAlign = CType(resources.GetObject("FDVAllowUserCert2.TextAlign"), System.Drawing.ContentAlignment)
		Me.FDVAllowUserCert2.TextImageRelation = CType(resources.GetObject("FDVAllowUserCert2.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.FDVAllowUserCert2.UseVisualStyleBackColor = true
		'
		'FDVAllowUserCert1
		'
		Me.FDVAllowUserCert1.AccessibleDescription = Nothing
		Me.FDVAllowUserCert1.AccessibleName = Nothing
		Me.FDVAllowUserCert1.Anchor = CType(resources.GetObject("FDVAllowUserCert1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.FDVAllowUserCert1.Appearance = CType(resources.GetObject("FDVAllowUserCert1.Appearance"), System.Windows.Forms.Appearance)
		Me.FDVAllowUserCert1.AutoSize = CType(resources.GetObject("FDVAllowUserCert1.AutoSize"), Boolean)
		Me.FDVAllowUserCert1.BackgroundImage = Nothing
		Me.FDVAllowUserCert1.BackgroundImageLayout = CType(resources.GetObject("FDVAllowUserCert1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.FDVAllowUserCert1.CheckAlign = CType(resources.GetObject("FDVAllowUserCert1.CheckAlign"), System.Drawing.ContentAlignment)
		Me.FDVAllowUserCert1.Dock = CType(resources.GetObject("FDVAllowUserCert1.Dock"), System.Windows.Forms.DockStyle)
		Me.FDVAllowUserCert1.FlatStyle = CType(resources.GetObject("FDVAllowUserCert1.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.FDVAllowUserCert1.Font = Nothing
		Me.FDVAllowUserCert1.ImageAlign = CType(resources.GetObject("FDVAllowUserCert1.ImageAlign"), System.Drawing.ContentAlignment)
		Me.FDVAllowUserCert1.ImageIndex = CType(resources.GetObject("FDVAllowUserCert1.ImageIndex"), Integer)
		Me.FDVAllowUserCert1.ImageKey = resources.GetString("FDVAllowUserCert1.ImageKey")
		Me.FDVAllowUserCert1.ImeMode = CType(resources.GetObject("FDVAllowUserCert1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.FDVAllowUserCert1.Location = CType(resources.GetObject("FDVAllowUserCert1.Location"), System.Drawing.Point)
		Me.FDVAllowUserCert1.Name = "FDVAllowUserCert1"
		Me.FDVAllowUserCert1.RightToLeft = CType(resources.GetObject("FDVAllowUserCert1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.FDVAllowUserCert1.Size = CType(resources.GetObject("FDVAllowUserCert1.Size"), System.Drawing.Size)
		Me.FDVAllowUserCert1.TabIndex = CType(resources.GetObject("FDVAllowUserCert1.TabIndex"), Integer)
		Me.FDVAllowUserCert1.TabStop = true
		Me.FDVAllowUserCert1.Text = resources.GetString("FDVAllowUserCert1.Text")
		Me.FDVAllowUserCert1.TextAlign = CType(resources.GetObject("FDVAllowUserCert1.TextAlign"), System.Drawing.ContentAlignment)
		Me.FDVAllowUserCert1.TextImageRelation = CType(resources.GetObject("FDVAllowUserCert1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.FDVAllowUserCert1.UseVisualStyleBackColor = true
		'
		'FDVAllowUserCert0
		'
		Me.FDVAllowUserCert0.AccessibleDescription = Nothing
		Me.FDVAllowUserCert0.AccessibleName = Nothing
		Me.FDVAllowUserCert0.Anchor = CType(resources.GetObject("FDVAllowUserCert0.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.FDVAllowUserCert0.Appearance = CType(resources.GetObject("FDVAllowUserCert0.Appearance"), System.Windows.Forms.Appearance)
		Me.FDVAllowUserCert0.AutoSize = CType(resources.GetObject("FDVAllowUserCert0.AutoSize"), Boolean)
		Me.FDVAllowUserCert0.BackgroundImage = Nothing
		Me.FDVAllowUserCert0.BackgroundImageLayout = CType(resources.GetObject("FDVAllowUserCert0.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.FDVAllowUserCert0.CheckAlign = CType(resources.GetObject("FDVAllowUserCert0.CheckAlign"), System.Drawing.ContentAlignment)
		Me.FDVAllowUserCert0.Dock = CType(resources.GetObject("FDVAllowUserCert0.Dock"), System.Windows.Forms.DockStyle)
		Me.FDVAllowUserCert0.FlatStyle = CType(resources.GetObject("FDVAllowUserCert0.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.FDVAllowUserCert0.Font = Nothing
		Me.FDVAllowUserCert0.ImageAlign = CType(resources.GetObject("FDVAllowUserCert0.ImageAlign"), System.Drawing.ContentAlignment)
		Me.FDVAllowUserCert0.ImageIndex = CType(resources.GetObject("FDVAllowUserCert0.ImageIndex"), Integer)
		Me.FDVAllowUserCert0.ImageKey = resources.GetString("FDVAllowUserCert0.ImageKey")
		Me.FDVAllowUserCert0.ImeMode = CType(resources.GetObject("FDVAllowUserCert0.ImeMode"), System.Windows.Forms.ImeMode)
		Me.FDVAllowUserCert0.Location = CType(resources.GetObject("FDVAllowUserCert0.Location"), System.Drawing.Point)
		Me.FDVAllowUserCert0.Name = "FDVAllowUserCert0"
		Me.FDVAllowUserCert0.RightToLeft = CType(resources.GetObject("FDVAllowUserCert0.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.FDVAllowUserCert0.Size = CType(resources.GetObject("FDVAllowUserCert0.Size"), System.Drawing.Size)
		Me.FDVAllowUserCert0.TabIndex = CType(resources.GetObject("FDVAllowUserCert0.TabIndex"), Integer)
		Me.FDVAllowUserCert0.TabStop = true
		Me.FDVAllowUserCert0.Text = resources.GetString("FDVAllowUserCert0.Text")
		Me.FDVAllowUserCert0.TextAlign = CType(resources.GetObject("FDVAllowUserCert0.TextAlign"), System.Drawing.ContentAlignment)
		Me.FDVAllowUserCert0.TextImageRelation = CType(resources.GetObject("FDVAllowUserCert0.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.FDVAllowUserCert0.UseVisualStyleBackColor = true
		'
		'groupBox3
		'
		Me.groupBox3.AccessibleDescription = Nothing
		Me.groupBox3.AccessibleName = Nothing
		Me.groupBox3.Anchor = CType(resources.GetObject("groupBox3.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.groupBox3.AutoSize = CType(resources.GetObject("groupBox3.AutoSize"), Boolean)
		Me.groupBox3.AutoSizeMode = CType(resources.GetObject("groupBox3.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.groupBox3.BackgroundImage = Nothing
		Me.groupBox3.BackgroundImageLayout = CType(resources.GetObject("groupBox3.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.groupBox3.Controls.Add(Me.RDVEnforceUserCert)
		Me.groupBox3.Controls.Add(Me.RDVAllowUserCert2)
		Me.groupBox3.Controls.Add(Me.RDVAllowUserCert1)
		Me.groupBox3.Controls.Add(Me.RDVAllowUserCert0)
		Me.groupBox3.Dock = CType(resources.GetObject("groupBox3.Dock"), System.Windows.Forms.DockStyle)
		Me.groupBox3.Font = Nothing
		Me.groupBox3.ImeMode = CType(resources.GetObject("groupBox3.ImeMode"), System.Windows.Forms.ImeMode)
		Me.groupBox3.Location = CType(resources.GetObject("groupBox3.Location"), System.Drawing.Point)
		Me.groupBox3.Name = "groupBox3"
		Me.groupBox3.RightToLeft = CType(resources.GetObject("groupBox3.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.groupBox3.Size = CType(resources.GetObject("groupBox3.Size"), System.Drawing.Size)
		Me.groupBox3.TabIndex = CType(resources.GetObject("groupBox3.TabIndex"), Integer)
		Me.groupBox3.TabStop = false
		Me.groupBox3.Text = resources.GetString("groupBox3.Text")
		'
		'RDVEnforceUserCert
		'
		Me.RDVEnforceUserCert.AccessibleDescription = Nothing
		Me.RDVEnforceUserCert.AccessibleName = Nothing
		Me.RDVEnforceUserCert.Anchor = CType(resources.GetObject("RDVEnforceUserCert.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.RDVEnforceUserCert.Appearance = CType(resources.GetObject("RDVEnforceUserCert.Appearance"), System.Windows.Forms.Appearance)
		Me.RDVEnforceUserCert.AutoSize = CType(resources.GetObject("RDVEnforceUserCert.AutoSize"), Boolean)
		Me.RDVEnforceUserCert.BackgroundImage = Nothing
		Me.RDVEnforceUserCert.BackgroundImageLayout = CType(resources.GetObject("RDVEnforceUserCert.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.RDVEnforceUserCert.CheckAlign = CType(resources.GetObject("RDVEnforceUserCert.CheckAlign"), System.Drawing.ContentAlignment)
		Me.RDVEnforceUserCert.Dock = CType(resources.GetObject("RDVEnforceUserCert.Dock"), System.Windows.Forms.DockStyle)
		Me.RDVEnforceUserCert.FlatStyle = CType(resources.GetObject("RDVEnforceUserCert.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.RDVEnforceUserCert.Font = Nothing
		Me.RDVEnforceUserCert.ImageAlign = CType(resources.GetObject("RDVEnforceUserCert.ImageAlign"), System.Drawing.ContentAlignment)
		Me.RDVEnforceUserCert.ImageIndex = CType(resources.GetObject("RDVEnforceUserCert.ImageIndex"), Integer)
		Me.RDVEnforceUserCert.ImageKey = resources.GetString("RDVEnforceUserCert.ImageKey")
		Me.RDVEnforceUserCert.ImeMode = CType(resources.GetObject("RDVEnforceUserCert.ImeMode"), System.Windows.Forms.ImeMode)
		Me.RDVEnforceUserCert.Location = CType(resources.GetObject("RDVEnforceUserCert.Location"), System.Drawing.Point)
		Me.RDVEnforceUserCert.Name = "RDVEnforceUserCert"
		Me.RDVEnforceUserCert.RightToLeft = CType(resources.GetObject("RDVEnforceUserCert.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.RDVEnforceUserCert.Size = CType(resources.GetObject("RDVEnforceUserCert.Size"), System.Drawing.Size)
		Me.RDVEnforceUserCert.TabIndex = CType(resources.GetObject("RDVEnforceUserCert.TabIndex"), Integer)
		Me.RDVEnforceUserCert.Text = resources.GetString("RDVEnforceUserCert.Text")
		Me.RDVEnforceUserCert.TextAlign = CType(resources.GetObject("RDVEnforceUserCert.TextAlign"), System.Drawing.ContentAlignment)
		Me.RDVEnforceUserCert.TextImageRelation = CType(resources.GetObject("RDVEnforceUserCert.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.RDVEnforceUserCert.UseVisualStyleBackColor = true
		'
		'RDVAllowUserCert2
		'
		Me.RDVAllowUserCert2.AccessibleDescription = Nothing
		Me.RDVAllowUserCert2.AccessibleName = Nothing
		Me.RDVAllowUserCert2.Anchor = CType(resources.GetObject("RDVAllowUserCert2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.RDVAllowUserCert2.Appearance = CType(resources.GetObject("RDVAllowUserCert2.Appearance"), System.Windows.Forms.Appearance)
		Me.RDVAllowUserCert2.AutoSize = CType(resources.GetObject("RDVAllowUserCert2.AutoSize"), Boolean)
		Me.RDVAllowUserCert2.BackgroundImage = Nothing
		Me.RDVAllowUserCert2.BackgroundImageLayout = CType(resources.GetObject("RDVAllowUserCert2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.RDVAllowUserCert2.CheckAlign = CType(resources.GetObject("RDVAllowUserCert2.CheckAlign"), System.Drawing.ContentAlignment)
		Me.RDVAllowUserCert2.Dock = CType(resources.GetObject("RDVAllowUserCert2.Dock"), System.Windows.Forms.DockStyle)
		Me.RDVAllowUserCert2.FlatStyle = CType(resources.GetObject("RDVAllowUserCert2.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.RDVAllowUserCert2.Font = Nothing
		Me.RDVAllowUserCert2.ImageAlign = CType(resources.GetObject("RDVAllowUserCert2.ImageAlign"), System.Drawing.ContentAlignment)
		Me.RDVAllowUserCert2.ImageIndex = CType(resources.GetObject("RDVAllowUserCert2.ImageIndex"), Integer)
		Me.RDVAllowUserCert2.ImageKey = resources.GetString("RDVAllowUserCert2.ImageKey")
		Me.RDVAllowUserCert2.ImeMode = CType(resources.GetObject("RDVAllowUserCert2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.RDVAllowUserCert2.Location = CType(resources.GetObject("RDVAllowUserCert2.Location"), System.Drawing.Point)
		Me.RDVAllowUserCert2.Name = "RDVAllowUserCert2"
		Me.RDVAllowUserCert2.RightToLeft = CType(resources.GetObject("RDVAllowUserCert2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.RDVAllowUserCert2.Size = CType(resources.GetObject("RDVAllowUserCert2.Size"), System.Drawing.Size)
		Me.RDVAllowUserCert2.TabIndex = CType(resources.GetObject("RDVAllowUserCert2.TabIndex"), Integer)
		Me.RDVAllowUserCert2.TabStop = true
		Me.RDVAllowUserCert2.Text = resources.GetString("RDVAllowUserCert2.Text")
		Me.RDVAllowUserCert2.TextAlign = CType(resources.GetObject("RDVAllowUserCert2.TextAlign"), System.Drawing.ContentAlignment)
		Me.RDVAllowUserCert2.TextImageRelation = CType(resources.GetObject("RDVAllowUserCert2.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.RDVAllowUserCert2.UseVisualStyleBackColor = true
		'
		'RDVAllowUserCert1
		'
		Me.RDVAllowUserCert1.AccessibleDescription = Nothing
		Me.RDVAllowUserCert1.AccessibleName = Nothing
		Me.RDVAllowUserCert1.Anchor = CType(resources.GetObject("RDVAllowUserCert1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.RDVAllowUserCert1.Appearance = CType(resources.GetObject("RDVAllowUserCert1.Appearance"), System.Windows.Forms.Appearance)
		Me.RDVAllowUserCert1.AutoSize = CType(resources.GetObject("RDVAllowUserCert1.AutoSize"), Boolean)
		Me.RDVAllowUserCert1.BackgroundImage = Nothing
		Me.RDVAllowUserCert1.BackgroundImageLayout = CType(resources.GetObject("RDVAllowUserCert1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.RDVAllowUserCert1.CheckAlign = CType(resources.GetObject("RDVAllowUserCert1.CheckAlign"), System.Drawing.ContentAlignment)
		Me.RDVAllowUserCert1.Dock = CType(resources.GetObject("RDVAllowUserCert1.Dock"), System.Windows.Forms.DockStyle)
		Me.RDVAllowUserCert1.FlatStyle = CType(resources.GetObject("RDVAllowUserCert1.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.RDVAllowUserCert1.Font = Nothing
		Me.RDVAllowUserCert1.ImageAlign = CType(resources.GetObject("RDVAllowUserCert1.ImageAlign"), System.Drawing.ContentAlignment)
		Me.RDVAllowUserCert1.ImageIndex = CType(resources.GetObject("RDVAllowUserCert1.ImageIndex"), Integer)
		Me.RDVAllowUserCert1.ImageKey = resources.GetString("RDVAllowUserCert1.ImageKey")
		Me.RDVAllowUserCert1.ImeMode = CType(resources.GetObject("RDVAllowUserCert1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.RDVAllowUserCert1.Location = CType(resources.GetObject("RDVAllowUserCert1.Location"), System.Drawing.Point)
		Me.RDVAllowUserCert1.Name = "RDVAllowUserCert1"
		Me.RDVAllowUserCert1.RightToLeft = CType(resources.GetObject("RDVAllowUserCert1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.RDVAllowUserCert1.Size = CType(resources.GetObject("RDVAllowUserCert1.Size"), System.Drawing.Size)
		Me.RDVAllowUserCert1.TabIndex = CType(resources.GetObject("RDVAllowUserCert1.TabIndex"), Integer)
		Me.RDVAllowUserCert1.TabStop = true
		Me.RDVAllowUserCert1.Text = resources.GetString("RDVAllowUserCert1.Text")
		Me.RDVAllowUserCert1.TextAlign = CType(resources.GetObject("RDVAllowUserCert1.TextAlign"), System.Drawing.ContentAlignment)
		Me.RDVAllowUserCert1.TextImageRelation = CType(resources.GetObject("RDVAllowUserCert1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.RDVAllowUserCert1.UseVisualStyleBackColor = true
		'
		'RDVAllowUserCert0
		'
		Me.RDVAllowUserCert0.AccessibleDescription = Nothing
		Me.RDVAllowUserCert0.AccessibleName = Nothing
		Me.RDVAllowUserCert0.Anchor = CType(resources.GetObject("RDVAllowUserCert0.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.RDVAllowUserCert0.Appearance = CType(resources.GetObject("RDVAllowUserCert0.Appearance"), System.Windows.Forms.Appearance)
		Me.RDVAllowUserCert0.AutoSize = CType(resources.GetObject("RDVAllowUserCert0.AutoSize"), Boolean)
		Me.RDVAllowUserCert0.BackgroundImage = Nothing
		Me.RDVAllowUserCert0.BackgroundImageLayout = CType(resources.GetObject("RDVAllowUserCert0.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.RDVAllowUserCert0.CheckAlign = CType(resources.GetObject("RDVAllowUserCert0.CheckAlign"), System.Drawing.ContentAlignment)
		Me.RDVAllowUserCert0.Dock = CType(resources.GetObject("RDVAllowUserCert0.Dock"), System.Windows.Forms.DockStyle)
		Me.RDVAllowUserCert0.FlatStyle = CType(resources.GetObject("RDVAllowUserCert0.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.RDVAllowUserCert0.Font = Nothing
		Me.RDVAllowUserCert0.ImageAlign = CType(resources.GetObject("RDVAllowUserCert0.ImageAlign"), System.Drawing.ContentAlignment)
		Me.RDVAllowUserCert0.ImageIndex = CType(resources.GetObject("RDVAllowUserCert0.ImageIndex"), Integer)
		Me.RDVAllowUserCert0.ImageKey = resources.GetString("RDVAllowUserCert0.ImageKey")
		Me.RDVAllowUserCert0.ImeMode = CType(resources.GetObject("RDVAllowUserCert0.ImeMode"), System.Windows.Forms.ImeMode)
		Me.RDVAllowUserCert0.Location = CType(resources.GetObject("RDVAllowUserCert0.Location"), System.Drawing.Point)
		Me.RDVAllowUserCert0.Name = "RDVAllowUserCert0"
		Me.RDVAllowUserCert0.RightToLeft = CType(resources.GetObject("RDVAllowUserCert0.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.RDVAllowUserCert0.Size = CType(resources.GetObject("RDVAllowUserCert0.Size"), System.Drawing.Size)
		Me.RDVAllowUserCert0.TabIndex = CType(resources.GetObject("RDVAllowUserCert0.TabIndex"), Integer)
		Me.RDVAllowUserCert0.TabStop = true
		Me.RDVAllowUserCert0.Text = resources.GetString("RDVAllowUserCert0.Text")
		Me.RDVAllowUserCert0.TextAlign = CType(resources.GetObject("RDVAllowUserCert0.TextAlign"), System.Drawing.ContentAlignment)
		Me.RDVAllowUserCert0.TextImageRelation = CType(resources.GetObject("RDVAllowUserCert0.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.RDVAllowUserCert0.UseVisualStyleBackColor = true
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
		'
		'RegConfForm
		'
		Me.AcceptButton = Me.buttonex1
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
		Me.CancelButton = Me.buttonex2
		Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.groupBox3)
		Me.Controls.Add(Me.groupBox2)
		Me.Controls.Add(Me.groupBox1)
		Me.Controls.Add(Me.AllowSelfCertChkBox)
		Me.Controls.Add(Me.label1)
		Me.Controls.Add(Me.panel1)
		Me.Font = Nothing
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = Nothing
		Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
		Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
		Me.MaximizeBox = false
		Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
		Me.MinimizeBox = false
		Me.Name = "RegConfForm"
		Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
		Me.ShowIcon = false
		Me.ShowInTaskbar = false
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
		Me.Text = resources.GetString("$this.Text")
		AddHandler Load, AddressOf Me.RegConfFormLoad
		Me.panel1.ResumeLayout(false)
		Me.groupBox1.ResumeLayout(false)
		Me.groupBox2.ResumeLayout(false)
		Me.groupBox3.ResumeLayout(false)
		Me.ResumeLayout(false)
	End Sub
End Class
