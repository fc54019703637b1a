Partial Class idinfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(idinfo))
        Me.label1 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.tb_lickry = New System.Windows.Forms.TextBox
        Me.panel1 = New System.Windows.Forms.Panel
        Me.button1 = New System.Windows.Forms.Button
        Me.tb_licid = New System.Windows.Forms.TextBox
        Me.label3 = New System.Windows.Forms.Label
        Me.tb_xid = New System.Windows.Forms.TextBox
        Me.label4 = New System.Windows.Forms.Label
        Me.tb_zid = New System.Windows.Forms.TextBox
        Me.label5 = New System.Windows.Forms.Label
        Me.tb_sta = New System.Windows.Forms.TextBox
        Me.label6 = New System.Windows.Forms.Label
        Me.tb_link = New System.Windows.Forms.TextBox
        Me.label9 = New System.Windows.Forms.Label
        Me.panel2 = New System.Windows.Forms.Panel
        Me.licexp = New System.Windows.Forms.Label
        Me.licng = New System.Windows.Forms.Label
        Me.liclim = New System.Windows.Forms.Label
        Me.licok = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.linkLabel1 = New System.Windows.Forms.LinkLabel
        Me.tb_msg = New System.Windows.Forms.TextBox
        Me.label7 = New System.Windows.Forms.Label
        Me.tb_hash = New System.Windows.Forms.TextBox
        Me.label10 = New System.Windows.Forms.Label
        Me.panel1.SuspendLayout()
        Me.panel2.SuspendLayout()
        Me.SuspendLayout()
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
        'tb_lickry
        '
        Me.tb_lickry.AccessibleDescription = Nothing
        Me.tb_lickry.AccessibleName = Nothing
        Me.tb_lickry.Anchor = CType(resources.GetObject("tb_lickry.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tb_lickry.BackgroundImage = Nothing
        Me.tb_lickry.BackgroundImageLayout = CType(resources.GetObject("tb_lickry.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.tb_lickry.Dock = CType(resources.GetObject("tb_lickry.Dock"), System.Windows.Forms.DockStyle)
        Me.tb_lickry.Font = Nothing
        Me.tb_lickry.ImeMode = CType(resources.GetObject("tb_lickry.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tb_lickry.Location = CType(resources.GetObject("tb_lickry.Location"), System.Drawing.Point)
        Me.tb_lickry.MaxLength = CType(resources.GetObject("tb_lickry.MaxLength"), Integer)
        Me.tb_lickry.Multiline = CType(resources.GetObject("tb_lickry.Multiline"), Boolean)
        Me.tb_lickry.Name = "tb_lickry"
        Me.tb_lickry.PasswordChar = CType(resources.GetObject("tb_lickry.PasswordChar"), Char)
        Me.tb_lickry.ReadOnly = True
        Me.tb_lickry.RightToLeft = CType(resources.GetObject("tb_lickry.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tb_lickry.ScrollBars = CType(resources.GetObject("tb_lickry.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.tb_lickry.Size = CType(resources.GetObject("tb_lickry.Size"), System.Drawing.Size)
        Me.tb_lickry.TabIndex = CType(resources.GetObject("tb_lickry.TabIndex"), Integer)
        Me.tb_lickry.TextAlign = CType(resources.GetObject("tb_lickry.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.tb_lickry.WordWrap = CType(resources.GetObject("tb_lickry.WordWrap"), Boolean)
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
        'tb_licid
        '
        Me.tb_licid.AccessibleDescription = Nothing
        Me.tb_licid.AccessibleName = Nothing
        Me.tb_licid.Anchor = CType(resources.GetObject("tb_licid.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tb_licid.BackgroundImage = Nothing
        Me.tb_licid.BackgroundImageLayout = CType(resources.GetObject("tb_licid.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.tb_licid.Dock = CType(resources.GetObject("tb_licid.Dock"), System.Windows.Forms.DockStyle)
        Me.tb_licid.Font = Nothing
        Me.tb_licid.ImeMode = CType(resources.GetObject("tb_licid.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tb_licid.Location = CType(resources.GetObject("tb_licid.Location"), System.Drawing.Point)
        Me.tb_licid.MaxLength = CType(resources.GetObject("tb_licid.MaxLength"), Integer)
        Me.tb_licid.Multiline = CType(resources.GetObject("tb_licid.Multiline"), Boolean)
        Me.tb_licid.Name = "tb_licid"
        Me.tb_licid.PasswordChar = CType(resources.GetObject("tb_licid.PasswordChar"), Char)
        Me.tb_licid.ReadOnly = True
        Me.tb_licid.RightToLeft = CType(resources.GetObject("tb_licid.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tb_licid.ScrollBars = CType(resources.GetObject("tb_licid.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.tb_licid.Size = CType(resources.GetObject("tb_licid.Size"), System.Drawing.Size)
        Me.tb_licid.TabIndex = CType(resources.GetObject("tb_licid.TabIndex"), Integer)
        Me.tb_licid.TextAlign = CType(resources.GetObject("tb_licid.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.tb_licid.WordWrap = CType(resources.GetObject("tb_licid.WordWrap"), Boolean)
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
        '
        'tb_xid
        '
        Me.tb_xid.AccessibleDescription = Nothing
        Me.tb_xid.AccessibleName = Nothing
        Me.tb_xid.Anchor = CType(resources.GetObject("tb_xid.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tb_xid.BackgroundImage = Nothing
        Me.tb_xid.BackgroundImageLayout = CType(resources.GetObject("tb_xid.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.tb_xid.Dock = CType(resources.GetObject("tb_xid.Dock"), System.Windows.Forms.DockStyle)
        Me.tb_xid.Font = Nothing
        Me.tb_xid.ImeMode = CType(resources.GetObject("tb_xid.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tb_xid.Location = CType(resources.GetObject("tb_xid.Location"), System.Drawing.Point)
        Me.tb_xid.MaxLength = CType(resources.GetObject("tb_xid.MaxLength"), Integer)
        Me.tb_xid.Multiline = CType(resources.GetObject("tb_xid.Multiline"), Boolean)
        Me.tb_xid.Name = "tb_xid"
        Me.tb_xid.PasswordChar = CType(resources.GetObject("tb_xid.PasswordChar"), Char)
        Me.tb_xid.ReadOnly = True
        Me.tb_xid.RightToLeft = CType(resources.GetObject("tb_xid.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tb_xid.ScrollBars = CType(resources.GetObject("tb_xid.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.tb_xid.Size = CType(resources.GetObject("tb_xid.Size"), System.Drawing.Size)
        Me.tb_xid.TabIndex = CType(resources.GetObject("tb_xid.TabIndex"), Integer)
        Me.tb_xid.TextAlign = CType(resources.GetObject("tb_xid.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.tb_xid.WordWrap = CType(resources.GetObject("tb_xid.WordWrap"), Boolean)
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
        '
        'tb_zid
        '
        Me.tb_zid.AccessibleDescription = Nothing
        Me.tb_zid.AccessibleName = Nothing
        Me.tb_zid.Anchor = CType(resources.GetObject("tb_zid.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tb_zid.BackgroundImage = Nothing
        Me.tb_zid.BackgroundImageLayout = CType(resources.GetObject("tb_zid.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.tb_zid.Dock = CType(resources.GetObject("tb_zid.Dock"), System.Windows.Forms.DockStyle)
        Me.tb_zid.Font = Nothing
        Me.tb_zid.ImeMode = CType(resources.GetObject("tb_zid.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tb_zid.Location = CType(resources.GetObject("tb_zid.Location"), System.Drawing.Point)
        Me.tb_zid.MaxLength = CType(resources.GetObject("tb_zid.MaxLength"), Integer)
        Me.tb_zid.Multiline = CType(resources.GetObject("tb_zid.Multiline"), Boolean)
        Me.tb_zid.Name = "tb_zid"
        Me.tb_zid.PasswordChar = CType(resources.GetObject("tb_zid.PasswordChar"), Char)
        Me.tb_zid.ReadOnly = True
        Me.tb_zid.RightToLeft = CType(resources.GetObject("tb_zid.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tb_zid.ScrollBars = CType(resources.GetObject("tb_zid.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.tb_zid.Size = CType(resources.GetObject("tb_zid.Size"), System.Drawing.Size)
        Me.tb_zid.TabIndex = CType(resources.GetObject("tb_zid.TabIndex"), Integer)
        Me.tb_zid.TextAlign = CType(resources.GetObject("tb_zid.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.tb_zid.WordWrap = CType(resources.GetObject("tb_zid.WordWrap"), Boolean)
        '
        'label5
        '
        Me.label5.AccessibleDescription = Nothing
        Me.label5.AccessibleName = Nothing
        Me.label5.Anchor = CType(resources.GetObject("label5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.label5.AutoSize = CType(resources.GetObject("label5.AutoSize"), Boolean)
        Me.label5.BackgroundImageLayout = CType(resources.GetObject("label5.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.label5.Dock = CType(resources.GetObject("label5.Dock"), System.Windows.Forms.DockStyle)
        Me.label5.Font = Nothing
        Me.label5.ImageAlign = CType(resources.GetObject("label5.ImageAlign"), System.Drawing.ContentAlignment)
        Me.label5.ImageIndex = CType(resources.GetObject("label5.ImageIndex"), Integer)
        Me.label5.ImageKey = resources.GetString("label5.ImageKey")
        Me.label5.ImeMode = CType(resources.GetObject("label5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.label5.Location = CType(resources.GetObject("label5.Location"), System.Drawing.Point)
        Me.label5.Name = "label5"
        Me.label5.RightToLeft = CType(resources.GetObject("label5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.label5.Size = CType(resources.GetObject("label5.Size"), System.Drawing.Size)
        Me.label5.TabIndex = CType(resources.GetObject("label5.TabIndex"), Integer)
        Me.label5.Text = resources.GetString("label5.Text")
        Me.label5.TextAlign = CType(resources.GetObject("label5.TextAlign"), System.Drawing.ContentAlignment)
        '
        'tb_sta
        '
        Me.tb_sta.AccessibleDescription = Nothing
        Me.tb_sta.AccessibleName = Nothing
        Me.tb_sta.Anchor = CType(resources.GetObject("tb_sta.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tb_sta.BackgroundImage = Nothing
        Me.tb_sta.BackgroundImageLayout = CType(resources.GetObject("tb_sta.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.tb_sta.Dock = CType(resources.GetObject("tb_sta.Dock"), System.Windows.Forms.DockStyle)
        Me.tb_sta.Font = Nothing
        Me.tb_sta.ImeMode = CType(resources.GetObject("tb_sta.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tb_sta.Location = CType(resources.GetObject("tb_sta.Location"), System.Drawing.Point)
        Me.tb_sta.MaxLength = CType(resources.GetObject("tb_sta.MaxLength"), Integer)
        Me.tb_sta.Multiline = CType(resources.GetObject("tb_sta.Multiline"), Boolean)
        Me.tb_sta.Name = "tb_sta"
        Me.tb_sta.PasswordChar = CType(resources.GetObject("tb_sta.PasswordChar"), Char)
        Me.tb_sta.ReadOnly = True
        Me.tb_sta.RightToLeft = CType(resources.GetObject("tb_sta.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tb_sta.ScrollBars = CType(resources.GetObject("tb_sta.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.tb_sta.Size = CType(resources.GetObject("tb_sta.Size"), System.Drawing.Size)
        Me.tb_sta.TabIndex = CType(resources.GetObject("tb_sta.TabIndex"), Integer)
        Me.tb_sta.TextAlign = CType(resources.GetObject("tb_sta.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.tb_sta.WordWrap = CType(resources.GetObject("tb_sta.WordWrap"), Boolean)
        '
        'label6
        '
        Me.label6.AccessibleDescription = Nothing
        Me.label6.AccessibleName = Nothing
        Me.label6.Anchor = CType(resources.GetObject("label6.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.label6.AutoSize = CType(resources.GetObject("label6.AutoSize"), Boolean)
        Me.label6.BackgroundImageLayout = CType(resources.GetObject("label6.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.label6.Dock = CType(resources.GetObject("label6.Dock"), System.Windows.Forms.DockStyle)
        Me.label6.Font = Nothing
        Me.label6.ImageAlign = CType(resources.GetObject("label6.ImageAlign"), System.Drawing.ContentAlignment)
        Me.label6.ImageIndex = CType(resources.GetObject("label6.ImageIndex"), Integer)
        Me.label6.ImageKey = resources.GetString("label6.ImageKey")
        Me.label6.ImeMode = CType(resources.GetObject("label6.ImeMode"), System.Windows.Forms.ImeMode)
        Me.label6.Location = CType(resources.GetObject("label6.Location"), System.Drawing.Point)
        Me.label6.Name = "label6"
        Me.label6.RightToLeft = CType(resources.GetObject("label6.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.label6.Size = CType(resources.GetObject("label6.Size"), System.Drawing.Size)
        Me.label6.TabIndex = CType(resources.GetObject("label6.TabIndex"), Integer)
        Me.label6.Text = resources.GetString("label6.Text")
        Me.label6.TextAlign = CType(resources.GetObject("label6.TextAlign"), System.Drawing.ContentAlignment)
        '
        'tb_link
        '
        Me.tb_link.AccessibleDescription = Nothing
        Me.tb_link.AccessibleName = Nothing
        Me.tb_link.Anchor = CType(resources.GetObject("tb_link.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tb_link.BackgroundImage = Nothing
        Me.tb_link.BackgroundImageLayout = CType(resources.GetObject("tb_link.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.tb_link.Dock = CType(resources.GetObject("tb_link.Dock"), System.Windows.Forms.DockStyle)
        Me.tb_link.Font = Nothing
        Me.tb_link.ImeMode = CType(resources.GetObject("tb_link.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tb_link.Location = CType(resources.GetObject("tb_link.Location"), System.Drawing.Point)
        Me.tb_link.MaxLength = CType(resources.GetObject("tb_link.MaxLength"), Integer)
        Me.tb_link.Multiline = CType(resources.GetObject("tb_link.Multiline"), Boolean)
        Me.tb_link.Name = "tb_link"
        Me.tb_link.PasswordChar = CType(resources.GetObject("tb_link.PasswordChar"), Char)
        Me.tb_link.ReadOnly = True
        Me.tb_link.RightToLeft = CType(resources.GetObject("tb_link.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tb_link.ScrollBars = CType(resources.GetObject("tb_link.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.tb_link.Size = CType(resources.GetObject("tb_link.Size"), System.Drawing.Size)
        Me.tb_link.TabIndex = CType(resources.GetObject("tb_link.TabIndex"), Integer)
        Me.tb_link.TextAlign = CType(resources.GetObject("tb_link.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.tb_link.WordWrap = CType(resources.GetObject("tb_link.WordWrap"), Boolean)
        '
        'label9
        '
        Me.label9.AccessibleDescription = Nothing
        Me.label9.AccessibleName = Nothing
        Me.label9.Anchor = CType(resources.GetObject("label9.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.label9.AutoSize = CType(resources.GetObject("label9.AutoSize"), Boolean)
        Me.label9.BackgroundImageLayout = CType(resources.GetObject("label9.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.label9.Dock = CType(resources.GetObject("label9.Dock"), System.Windows.Forms.DockStyle)
        Me.label9.Font = Nothing
        Me.label9.ImageAlign = CType(resources.GetObject("label9.ImageAlign"), System.Drawing.ContentAlignment)
        Me.label9.ImageIndex = CType(resources.GetObject("label9.ImageIndex"), Integer)
        Me.label9.ImageKey = resources.GetString("label9.ImageKey")
        Me.label9.ImeMode = CType(resources.GetObject("label9.ImeMode"), System.Windows.Forms.ImeMode)
        Me.label9.Location = CType(resources.GetObject("label9.Location"), System.Drawing.Point)
        Me.label9.Name = "label9"
        Me.label9.RightToLeft = CType(resources.GetObject("label9.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.label9.Size = CType(resources.GetObject("label9.Size"), System.Drawing.Size)
        Me.label9.TabIndex = CType(resources.GetObject("label9.TabIndex"), Integer)
        Me.label9.Text = resources.GetString("label9.Text")
        Me.label9.TextAlign = CType(resources.GetObject("label9.TextAlign"), System.Drawing.ContentAlignment)
        '
        'panel2
        '
        Me.panel2.AccessibleDescription = Nothing
        Me.panel2.AccessibleName = Nothing
        Me.panel2.Anchor = CType(resources.GetObject("panel2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.panel2.AutoScroll = CType(resources.GetObject("panel2.AutoScroll"), Boolean)
        Me.panel2.AutoSize = CType(resources.GetObject("panel2.AutoSize"), Boolean)
        Me.panel2.AutoSizeMode = CType(resources.GetObject("panel2.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.panel2.BackgroundImage = Nothing
        Me.panel2.BackgroundImageLayout = CType(resources.GetObject("panel2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.panel2.Controls.Add(Me.licexp)
        Me.panel2.Controls.Add(Me.licng)
        Me.panel2.Controls.Add(Me.liclim)
        Me.panel2.Controls.Add(Me.licok)
        Me.panel2.Dock = CType(resources.GetObject("panel2.Dock"), System.Windows.Forms.DockStyle)
        Me.panel2.Font = Nothing
        Me.panel2.ImeMode = CType(resources.GetObject("panel2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.panel2.Location = CType(resources.GetObject("panel2.Location"), System.Drawing.Point)
        Me.panel2.Name = "panel2"
        Me.panel2.RightToLeft = CType(resources.GetObject("panel2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.panel2.Size = CType(resources.GetObject("panel2.Size"), System.Drawing.Size)
        Me.panel2.TabIndex = CType(resources.GetObject("panel2.TabIndex"), Integer)
        Me.panel2.Visible = CType(resources.GetObject("panel2.Visible"), Boolean)
        '
        'licexp
        '
        Me.licexp.AccessibleDescription = Nothing
        Me.licexp.AccessibleName = Nothing
        Me.licexp.Anchor = CType(resources.GetObject("licexp.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.licexp.AutoSize = CType(resources.GetObject("licexp.AutoSize"), Boolean)
        Me.licexp.BackgroundImageLayout = CType(resources.GetObject("licexp.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.licexp.Dock = CType(resources.GetObject("licexp.Dock"), System.Windows.Forms.DockStyle)
        Me.licexp.Font = Nothing
        Me.licexp.ImageAlign = CType(resources.GetObject("licexp.ImageAlign"), System.Drawing.ContentAlignment)
        Me.licexp.ImageIndex = CType(resources.GetObject("licexp.ImageIndex"), Integer)
        Me.licexp.ImageKey = resources.GetString("licexp.ImageKey")
        Me.licexp.ImeMode = CType(resources.GetObject("licexp.ImeMode"), System.Windows.Forms.ImeMode)
        Me.licexp.Location = CType(resources.GetObject("licexp.Location"), System.Drawing.Point)
        Me.licexp.Name = "licexp"
        Me.licexp.RightToLeft = CType(resources.GetObject("licexp.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.licexp.Size = CType(resources.GetObject("licexp.Size"), System.Drawing.Size)
        Me.licexp.TabIndex = CType(resources.GetObject("licexp.TabIndex"), Integer)
        Me.licexp.Text = resources.GetString("licexp.Text")
        Me.licexp.TextAlign = CType(resources.GetObject("licexp.TextAlign"), System.Drawing.ContentAlignment)
        '
        'licng
        '
        Me.licng.AccessibleDescription = Nothing
        Me.licng.AccessibleName = Nothing
        Me.licng.Anchor = CType(resources.GetObject("licng.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.licng.AutoSize = CType(resources.GetObject("licng.AutoSize"), Boolean)
        Me.licng.BackgroundImageLayout = CType(resources.GetObject("licng.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.licng.Dock = CType(resources.GetObject("licng.Dock"), System.Windows.Forms.DockStyle)
        Me.licng.Font = Nothing
        Me.licng.ImageAlign = CType(resources.GetObject("licng.ImageAlign"), System.Drawing.ContentAlignment)
        Me.licng.ImageIndex = CType(resources.GetObject("licng.ImageIndex"), Integer)
        Me.licng.ImageKey = resources.GetString("licng.ImageKey")
        Me.licng.ImeMode = CType(resources.GetObject("licng.ImeMode"), System.Windows.Forms.ImeMode)
        Me.licng.Location = CType(resources.GetObject("licng.Location"), System.Drawing.Point)
        Me.licng.Name = "licng"
        Me.licng.RightToLeft = CType(resources.GetObject("licng.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.licng.Size = CType(resources.GetObject("licng.Size"), System.Drawing.Size)
        Me.licng.TabIndex = CType(resources.GetObject("licng.TabIndex"), Integer)
        Me.licng.Text = resources.GetString("licng.Text")
        Me.licng.TextAlign = CType(resources.GetObject("licng.TextAlign"), System.Drawing.ContentAlignment)
        '
        'liclim
        '
        Me.liclim.AccessibleDescription = Nothing
        Me.liclim.AccessibleName = Nothing
        Me.liclim.Anchor = CType(resources.GetObject("liclim.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.liclim.AutoSize = CType(resources.GetObject("liclim.AutoSize"), Boolean)
        Me.liclim.BackgroundImageLayout = CType(resources.GetObject("liclim.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.liclim.Dock = CType(resources.GetObject("liclim.Dock"), System.Windows.Forms.DockStyle)
        Me.liclim.Font = Nothing
        Me.liclim.ImageAlign = CType(resources.GetObject("liclim.ImageAlign"), System.Drawing.ContentAlignment)
        Me.liclim.ImageIndex = CType(resources.GetObject("liclim.ImageIndex"), Integer)
        Me.liclim.ImageKey = resources.GetString("liclim.ImageKey")
        Me.liclim.ImeMode = CType(resources.GetObject("liclim.ImeMode"), System.Windows.Forms.ImeMode)
        Me.liclim.Location = CType(resources.GetObject("liclim.Location"), System.Drawing.Point)
        Me.liclim.Name = "liclim"
        Me.liclim.RightToLeft = CType(resources.GetObject("liclim.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.liclim.Size = CType(resources.GetObject("liclim.Size"), System.Drawing.Size)
        Me.liclim.TabIndex = CType(resources.GetObject("liclim.TabIndex"), Integer)
        Me.liclim.Text = resources.GetString("liclim.Text")
        Me.liclim.TextAlign = CType(resources.GetObject("liclim.TextAlign"), System.Drawing.ContentAlignment)
        '
        'licok
        '
        Me.licok.AccessibleDescription = Nothing
        Me.licok.AccessibleName = Nothing
        Me.licok.Anchor = CType(resources.GetObject("licok.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.licok.AutoSize = CType(resources.GetObject("licok.AutoSize"), Boolean)
        Me.licok.BackgroundImageLayout = CType(resources.GetObject("licok.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.licok.Dock = CType(resources.GetObject("licok.Dock"), System.Windows.Forms.DockStyle)
        Me.licok.Font = Nothing
        Me.licok.ImageAlign = CType(resources.GetObject("licok.ImageAlign"), System.Drawing.ContentAlignment)
        Me.licok.ImageIndex = CType(resources.GetObject("licok.ImageIndex"), Integer)
        Me.licok.ImageKey = resources.GetString("licok.ImageKey")
        Me.licok.ImeMode = CType(resources.GetObject("licok.ImeMode"), System.Windows.Forms.ImeMode)
        Me.licok.Location = CType(resources.GetObject("licok.Location"), System.Drawing.Point)
        Me.licok.Name = "licok"
        Me.licok.RightToLeft = CType(resources.GetObject("licok.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.licok.Size = CType(resources.GetObject("licok.Size"), System.Drawing.Size)
        Me.licok.TabIndex = CType(resources.GetObject("licok.TabIndex"), Integer)
        Me.licok.Text = resources.GetString("licok.Text")
        Me.licok.TextAlign = CType(resources.GetObject("licok.TextAlign"), System.Drawing.ContentAlignment)
        '
        'label8
        '
        Me.label8.AccessibleDescription = Nothing
        Me.label8.AccessibleName = Nothing
        Me.label8.Anchor = CType(resources.GetObject("label8.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.label8.AutoSize = CType(resources.GetObject("label8.AutoSize"), Boolean)
        Me.label8.BackgroundImageLayout = CType(resources.GetObject("label8.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.label8.Dock = CType(resources.GetObject("label8.Dock"), System.Windows.Forms.DockStyle)
        Me.label8.Font = Nothing
        Me.label8.ImageAlign = CType(resources.GetObject("label8.ImageAlign"), System.Drawing.ContentAlignment)
        Me.label8.ImageIndex = CType(resources.GetObject("label8.ImageIndex"), Integer)
        Me.label8.ImageKey = resources.GetString("label8.ImageKey")
        Me.label8.ImeMode = CType(resources.GetObject("label8.ImeMode"), System.Windows.Forms.ImeMode)
        Me.label8.Location = CType(resources.GetObject("label8.Location"), System.Drawing.Point)
        Me.label8.Name = "label8"
        Me.label8.RightToLeft = CType(resources.GetObject("label8.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.label8.Size = CType(resources.GetObject("label8.Size"), System.Drawing.Size)
        Me.label8.TabIndex = CType(resources.GetObject("label8.TabIndex"), Integer)
        Me.label8.Text = resources.GetString("label8.Text")
        Me.label8.TextAlign = CType(resources.GetObject("label8.TextAlign"), System.Drawing.ContentAlignment)
        '
        'linkLabel1
        '
        Me.linkLabel1.AccessibleDescription = Nothing
        Me.linkLabel1.AccessibleName = Nothing
        Me.linkLabel1.Anchor = CType(resources.GetObject("linkLabel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.linkLabel1.AutoSize = CType(resources.GetObject("linkLabel1.AutoSize"), Boolean)
        Me.linkLabel1.BackgroundImageLayout = CType(resources.GetObject("linkLabel1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.linkLabel1.Dock = CType(resources.GetObject("linkLabel1.Dock"), System.Windows.Forms.DockStyle)
        Me.linkLabel1.Font = Nothing
        Me.linkLabel1.ImageAlign = CType(resources.GetObject("linkLabel1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.linkLabel1.ImageIndex = CType(resources.GetObject("linkLabel1.ImageIndex"), Integer)
        Me.linkLabel1.ImageKey = resources.GetString("linkLabel1.ImageKey")
        Me.linkLabel1.ImeMode = CType(resources.GetObject("linkLabel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.linkLabel1.Location = CType(resources.GetObject("linkLabel1.Location"), System.Drawing.Point)
        Me.linkLabel1.Name = "linkLabel1"
        Me.linkLabel1.RightToLeft = CType(resources.GetObject("linkLabel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.linkLabel1.Size = CType(resources.GetObject("linkLabel1.Size"), System.Drawing.Size)
        Me.linkLabel1.TabIndex = CType(resources.GetObject("linkLabel1.TabIndex"), Integer)
        Me.linkLabel1.TabStop = True
        Me.linkLabel1.Text = resources.GetString("linkLabel1.Text")
        Me.linkLabel1.TextAlign = CType(resources.GetObject("linkLabel1.TextAlign"), System.Drawing.ContentAlignment)
        AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
        '
        'tb_msg
        '
        Me.tb_msg.AccessibleDescription = Nothing
        Me.tb_msg.AccessibleName = Nothing
        Me.tb_msg.Anchor = CType(resources.GetObject("tb_msg.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tb_msg.BackgroundImage = Nothing
        Me.tb_msg.BackgroundImageLayout = CType(resources.GetObject("tb_msg.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.tb_msg.Dock = CType(resources.GetObject("tb_msg.Dock"), System.Windows.Forms.DockStyle)
        Me.tb_msg.Font = Nothing
        Me.tb_msg.ImeMode = CType(resources.GetObject("tb_msg.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tb_msg.Location = CType(resources.GetObject("tb_msg.Location"), System.Drawing.Point)
        Me.tb_msg.MaxLength = CType(resources.GetObject("tb_msg.MaxLength"), Integer)
        Me.tb_msg.Multiline = CType(resources.GetObject("tb_msg.Multiline"), Boolean)
        Me.tb_msg.Name = "tb_msg"
        Me.tb_msg.PasswordChar = CType(resources.GetObject("tb_msg.PasswordChar"), Char)
        Me.tb_msg.ReadOnly = True
        Me.tb_msg.RightToLeft = CType(resources.GetObject("tb_msg.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tb_msg.ScrollBars = CType(resources.GetObject("tb_msg.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.tb_msg.Size = CType(resources.GetObject("tb_msg.Size"), System.Drawing.Size)
        Me.tb_msg.TabIndex = CType(resources.GetObject("tb_msg.TabIndex"), Integer)
        Me.tb_msg.TextAlign = CType(resources.GetObject("tb_msg.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.tb_msg.WordWrap = CType(resources.GetObject("tb_msg.WordWrap"), Boolean)
        '
        'label7
        '
        Me.label7.AccessibleDescription = Nothing
        Me.label7.AccessibleName = Nothing
        Me.label7.Anchor = CType(resources.GetObject("label7.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.label7.AutoSize = CType(resources.GetObject("label7.AutoSize"), Boolean)
        Me.label7.BackgroundImageLayout = CType(resources.GetObject("label7.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.label7.Dock = CType(resources.GetObject("label7.Dock"), System.Windows.Forms.DockStyle)
        Me.label7.Font = Nothing
        Me.label7.ImageAlign = CType(resources.GetObject("label7.ImageAlign"), System.Drawing.ContentAlignment)
        Me.label7.ImageIndex = CType(resources.GetObject("label7.ImageIndex"), Integer)
        Me.label7.ImageKey = resources.GetString("label7.ImageKey")
        Me.label7.ImeMode = CType(resources.GetObject("label7.ImeMode"), System.Windows.Forms.ImeMode)
        Me.label7.Location = CType(resources.GetObject("label7.Location"), System.Drawing.Point)
        Me.label7.Name = "label7"
        Me.label7.RightToLeft = CType(resources.GetObject("label7.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.label7.Size = CType(resources.GetObject("label7.Size"), System.Drawing.Size)
        Me.label7.TabIndex = CType(resources.GetObject("label7.TabIndex"), Integer)
        Me.label7.Text = resources.GetString("label7.Text")
        Me.label7.TextAlign = CType(resources.GetObject("label7.TextAlign"), System.Drawing.ContentAlignment)
        '
        'tb_hash
        '
        Me.tb_hash.AccessibleDescription = Nothing
        Me.tb_hash.AccessibleName = Nothing
        Me.tb_hash.Anchor = CType(resources.GetObject("tb_hash.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tb_hash.BackgroundImage = Nothing
        Me.tb_hash.BackgroundImageLayout = CType(resources.GetObject("tb_hash.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.tb_hash.Dock = CType(resources.GetObject("tb_hash.Dock"), System.Windows.Forms.DockStyle)
        Me.tb_hash.Font = Nothing
        Me.tb_hash.ImeMode = CType(resources.GetObject("tb_hash.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tb_hash.Location = CType(resources.GetObject("tb_hash.Location"), System.Drawing.Point)
        Me.tb_hash.MaxLength = CType(resources.GetObject("tb_hash.MaxLength"), Integer)
        Me.tb_hash.Multiline = CType(resources.GetObject("tb_hash.Multiline"), Boolean)
        Me.tb_hash.Name = "tb_hash"
        Me.tb_hash.PasswordChar = CType(resources.GetObject("tb_hash.PasswordChar"), Char)
        Me.tb_hash.ReadOnly = True
        Me.tb_hash.RightToLeft = CType(resources.GetObject("tb_hash.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tb_hash.ScrollBars = CType(resources.GetObject("tb_hash.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.tb_hash.Size = CType(resources.GetObject("tb_hash.Size"), System.Drawing.Size)
        Me.tb_hash.TabIndex = CType(resources.GetObject("tb_hash.TabIndex"), Integer)
        Me.tb_hash.TextAlign = CType(resources.GetObject("tb_hash.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.tb_hash.WordWrap = CType(resources.GetObject("tb_hash.WordWrap"), Boolean)
        '
        'label10
        '
        Me.label10.AccessibleDescription = Nothing
        Me.label10.AccessibleName = Nothing
        Me.label10.Anchor = CType(resources.GetObject("label10.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.label10.AutoSize = CType(resources.GetObject("label10.AutoSize"), Boolean)
        Me.label10.BackgroundImageLayout = CType(resources.GetObject("label10.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.label10.Dock = CType(resources.GetObject("label10.Dock"), System.Windows.Forms.DockStyle)
        Me.label10.Font = Nothing
        Me.label10.ImageAlign = CType(resources.GetObject("label10.ImageAlign"), System.Drawing.ContentAlignment)
        Me.label10.ImageIndex = CType(resources.GetObject("label10.ImageIndex"), Integer)
        Me.label10.ImageKey = resources.GetString("label10.ImageKey")
        Me.label10.ImeMode = CType(resources.GetObject("label10.ImeMode"), System.Windows.Forms.ImeMode)
        Me.label10.Location = CType(resources.GetObject("label10.Location"), System.Drawing.Point)
        Me.label10.Name = "label10"
        Me.label10.RightToLeft = CType(resources.GetObject("label10.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.label10.Size = CType(resources.GetObject("label10.Size"), System.Drawing.Size)
        Me.label10.TabIndex = CType(resources.GetObject("label10.TabIndex"), Integer)
        Me.label10.Text = resources.GetString("label10.Text")
        Me.label10.TextAlign = CType(resources.GetObject("label10.TextAlign"), System.Drawing.ContentAlignment)
        '
        'idinfo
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
        Me.CancelButton = Me.button1
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.tb_hash)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.tb_msg)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.tb_link)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.tb_sta)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.tb_zid)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.tb_xid)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.tb_licid)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.tb_lickry)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.linkLabel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.KeyPreview = True
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.Name = "idinfo"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        AddHandler Me.Load, AddressOf Me.IdinfoLoad
        AddHandler Me.KeyPress, AddressOf Me.IdinfoKeyPress
        AddHandler Me.KeyDown, AddressOf Me.IdinfoKeyDown
        Me.panel1.ResumeLayout(False)
        Me.panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private label10 As System.Windows.Forms.Label
    Friend tb_hash As System.Windows.Forms.TextBox
    Friend licexp As System.Windows.Forms.Label
    Private label9 As System.Windows.Forms.Label
    Friend tb_link As System.Windows.Forms.TextBox
    Private linkLabel1 As System.Windows.Forms.LinkLabel
    Private label8 As System.Windows.Forms.Label
    Friend licok As System.Windows.Forms.Label
    Friend liclim As System.Windows.Forms.Label
    Friend licng As System.Windows.Forms.Label
    Private panel2 As System.Windows.Forms.Panel
    Private label7 As System.Windows.Forms.Label
    Friend tb_msg As System.Windows.Forms.TextBox
    Private label6 As System.Windows.Forms.Label
    Friend tb_sta As System.Windows.Forms.TextBox
    Private label5 As System.Windows.Forms.Label
    Friend tb_zid As System.Windows.Forms.TextBox
    Private label4 As System.Windows.Forms.Label
    Friend tb_xid As System.Windows.Forms.TextBox
    Private label3 As System.Windows.Forms.Label
    Friend tb_licid As System.Windows.Forms.TextBox
    Private button1 As System.Windows.Forms.Button
    Private panel1 As System.Windows.Forms.Panel
    Friend tb_lickry As System.Windows.Forms.TextBox
    Private label2 As System.Windows.Forms.Label
    Private label1 As System.Windows.Forms.Label

End Class
