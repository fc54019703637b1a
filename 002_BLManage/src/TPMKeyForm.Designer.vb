<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TPMKeyForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TPMKeyForm))
        Me.textBoxEx3 = New ixnono.mb.TextBoxEx
        Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.panel2 = New System.Windows.Forms.Panel
        Me.lb_PinCanUseChar = New System.Windows.Forms.Label
        Me.lb_PinOnlyUseNumber = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.textBoxEx1 = New ixnono.mb.TextBoxEx
        Me.textBoxEx2 = New ixnono.mb.TextBoxEx
        Me.label5 = New System.Windows.Forms.Label
        Me.button3 = New System.Windows.Forms.Button
        Me.pictureBox1 = New System.Windows.Forms.PictureBox
        Me.textBoxEx5 = New ixnono.mb.TextBoxEx
        Me.radioButton2 = New System.Windows.Forms.CheckBox
        Me.radioButton1 = New System.Windows.Forms.CheckBox
        Me.panel1 = New System.Windows.Forms.Panel
        Me.button2 = New System.Windows.Forms.Button
        Me.button1 = New System.Windows.Forms.Button
        Me.checkBox1 = New System.Windows.Forms.CheckBox
        Me.label2 = New System.Windows.Forms.Label
        Me.panel3 = New System.Windows.Forms.Panel
        Me.panel5 = New System.Windows.Forms.Panel
        Me.label3 = New System.Windows.Forms.Label
        Me.panel2.SuspendLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel1.SuspendLayout()
        Me.panel3.SuspendLayout()
        Me.panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'textBoxEx3
        '
        Me.textBoxEx3.AccessibleDescription = Nothing
        Me.textBoxEx3.AccessibleName = Nothing
        Me.textBoxEx3.Anchor = CType(resources.GetObject("textBoxEx3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.textBoxEx3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.textBoxEx3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
        Me.textBoxEx3.BackgroundImage = Nothing
        Me.textBoxEx3.BackgroundImageLayout = CType(resources.GetObject("textBoxEx3.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.textBoxEx3.CueBanner = resources.GetString("textBoxEx3.CueBanner")
        Me.textBoxEx3.Dock = CType(resources.GetObject("textBoxEx3.Dock"), System.Windows.Forms.DockStyle)
        Me.textBoxEx3.Font = Nothing
        Me.textBoxEx3.ImeMode = CType(resources.GetObject("textBoxEx3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.textBoxEx3.Location = CType(resources.GetObject("textBoxEx3.Location"), System.Drawing.Point)
        Me.textBoxEx3.MaxLength = CType(resources.GetObject("textBoxEx3.MaxLength"), Integer)
        Me.textBoxEx3.Multiline = CType(resources.GetObject("textBoxEx3.Multiline"), Boolean)
        Me.textBoxEx3.Name = "textBoxEx3"
        Me.textBoxEx3.PasswordChar = CType(resources.GetObject("textBoxEx3.PasswordChar"), Char)
        Me.textBoxEx3.RightToLeft = CType(resources.GetObject("textBoxEx3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.textBoxEx3.ScrollBars = CType(resources.GetObject("textBoxEx3.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.textBoxEx3.Size = CType(resources.GetObject("textBoxEx3.Size"), System.Drawing.Size)
        Me.textBoxEx3.TabIndex = CType(resources.GetObject("textBoxEx3.TabIndex"), Integer)
        Me.textBoxEx3.TextAlign = CType(resources.GetObject("textBoxEx3.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.textBoxEx3.WordWrap = CType(resources.GetObject("textBoxEx3.WordWrap"), Boolean)
        '
        'folderBrowserDialog1
        '
        Me.folderBrowserDialog1.Description = resources.GetString("folderBrowserDialog1.Description")
        Me.folderBrowserDialog1.SelectedPath = resources.GetString("folderBrowserDialog1.SelectedPath")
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
        Me.panel2.Controls.Add(Me.lb_PinCanUseChar)
        Me.panel2.Controls.Add(Me.lb_PinOnlyUseNumber)
        Me.panel2.Controls.Add(Me.label1)
        Me.panel2.Controls.Add(Me.textBoxEx1)
        Me.panel2.Controls.Add(Me.textBoxEx2)
        Me.panel2.Dock = CType(resources.GetObject("panel2.Dock"), System.Windows.Forms.DockStyle)
        Me.panel2.Font = Nothing
        Me.panel2.ImeMode = CType(resources.GetObject("panel2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.panel2.Location = CType(resources.GetObject("panel2.Location"), System.Drawing.Point)
        Me.panel2.Name = "panel2"
        Me.panel2.RightToLeft = CType(resources.GetObject("panel2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.panel2.Size = CType(resources.GetObject("panel2.Size"), System.Drawing.Size)
        Me.panel2.TabIndex = CType(resources.GetObject("panel2.TabIndex"), Integer)
        '
        'lb_PinCanUseChar
        '
        Me.lb_PinCanUseChar.AccessibleDescription = Nothing
        Me.lb_PinCanUseChar.AccessibleName = Nothing
        Me.lb_PinCanUseChar.Anchor = CType(resources.GetObject("lb_PinCanUseChar.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lb_PinCanUseChar.AutoSize = CType(resources.GetObject("lb_PinCanUseChar.AutoSize"), Boolean)
        Me.lb_PinCanUseChar.BackgroundImageLayout = CType(resources.GetObject("lb_PinCanUseChar.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.lb_PinCanUseChar.Dock = CType(resources.GetObject("lb_PinCanUseChar.Dock"), System.Windows.Forms.DockStyle)
        Me.lb_PinCanUseChar.Font = Nothing
        Me.lb_PinCanUseChar.ImageAlign = CType(resources.GetObject("lb_PinCanUseChar.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lb_PinCanUseChar.ImageIndex = CType(resources.GetObject("lb_PinCanUseChar.ImageIndex"), Integer)
        Me.lb_PinCanUseChar.ImageKey = resources.GetString("lb_PinCanUseChar.ImageKey")
        Me.lb_PinCanUseChar.ImeMode = CType(resources.GetObject("lb_PinCanUseChar.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lb_PinCanUseChar.Location = CType(resources.GetObject("lb_PinCanUseChar.Location"), System.Drawing.Point)
        Me.lb_PinCanUseChar.Name = "lb_PinCanUseChar"
        Me.lb_PinCanUseChar.RightToLeft = CType(resources.GetObject("lb_PinCanUseChar.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lb_PinCanUseChar.Size = CType(resources.GetObject("lb_PinCanUseChar.Size"), System.Drawing.Size)
        Me.lb_PinCanUseChar.TabIndex = CType(resources.GetObject("lb_PinCanUseChar.TabIndex"), Integer)
        Me.lb_PinCanUseChar.Text = resources.GetString("lb_PinCanUseChar.Text")
        Me.lb_PinCanUseChar.TextAlign = CType(resources.GetObject("lb_PinCanUseChar.TextAlign"), System.Drawing.ContentAlignment)
        Me.lb_PinCanUseChar.Visible = CType(resources.GetObject("lb_PinCanUseChar.Visible"), Boolean)
        '
        'lb_PinOnlyUseNumber
        '
        Me.lb_PinOnlyUseNumber.AccessibleDescription = Nothing
        Me.lb_PinOnlyUseNumber.AccessibleName = Nothing
        Me.lb_PinOnlyUseNumber.Anchor = CType(resources.GetObject("lb_PinOnlyUseNumber.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lb_PinOnlyUseNumber.AutoSize = CType(resources.GetObject("lb_PinOnlyUseNumber.AutoSize"), Boolean)
        Me.lb_PinOnlyUseNumber.BackgroundImageLayout = CType(resources.GetObject("lb_PinOnlyUseNumber.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.lb_PinOnlyUseNumber.Dock = CType(resources.GetObject("lb_PinOnlyUseNumber.Dock"), System.Windows.Forms.DockStyle)
        Me.lb_PinOnlyUseNumber.Font = Nothing
        Me.lb_PinOnlyUseNumber.ImageAlign = CType(resources.GetObject("lb_PinOnlyUseNumber.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lb_PinOnlyUseNumber.ImageIndex = CType(resources.GetObject("lb_PinOnlyUseNumber.ImageIndex"), Integer)
        Me.lb_PinOnlyUseNumber.ImageKey = resources.GetString("lb_PinOnlyUseNumber.ImageKey")
        Me.lb_PinOnlyUseNumber.ImeMode = CType(resources.GetObject("lb_PinOnlyUseNumber.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lb_PinOnlyUseNumber.Location = CType(resources.GetObject("lb_PinOnlyUseNumber.Location"), System.Drawing.Point)
        Me.lb_PinOnlyUseNumber.Name = "lb_PinOnlyUseNumber"
        Me.lb_PinOnlyUseNumber.RightToLeft = CType(resources.GetObject("lb_PinOnlyUseNumber.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lb_PinOnlyUseNumber.Size = CType(resources.GetObject("lb_PinOnlyUseNumber.Size"), System.Drawing.Size)
        Me.lb_PinOnlyUseNumber.TabIndex = CType(resources.GetObject("lb_PinOnlyUseNumber.TabIndex"), Integer)
        Me.lb_PinOnlyUseNumber.Text = resources.GetString("lb_PinOnlyUseNumber.Text")
        Me.lb_PinOnlyUseNumber.TextAlign = CType(resources.GetObject("lb_PinOnlyUseNumber.TextAlign"), System.Drawing.ContentAlignment)
        Me.lb_PinOnlyUseNumber.Visible = CType(resources.GetObject("lb_PinOnlyUseNumber.Visible"), Boolean)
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
        'textBoxEx1
        '
        Me.textBoxEx1.AccessibleDescription = Nothing
        Me.textBoxEx1.AccessibleName = Nothing
        Me.textBoxEx1.Anchor = CType(resources.GetObject("textBoxEx1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.textBoxEx1.BackgroundImage = Nothing
        Me.textBoxEx1.BackgroundImageLayout = CType(resources.GetObject("textBoxEx1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.textBoxEx1.CueBanner = resources.GetString("textBoxEx1.CueBanner")
        Me.textBoxEx1.Dock = CType(resources.GetObject("textBoxEx1.Dock"), System.Windows.Forms.DockStyle)
        Me.textBoxEx1.Font = Nothing
        Me.textBoxEx1.ImeMode = CType(resources.GetObject("textBoxEx1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.textBoxEx1.Location = CType(resources.GetObject("textBoxEx1.Location"), System.Drawing.Point)
        Me.textBoxEx1.MaxLength = CType(resources.GetObject("textBoxEx1.MaxLength"), Integer)
        Me.textBoxEx1.Multiline = CType(resources.GetObject("textBoxEx1.Multiline"), Boolean)
        Me.textBoxEx1.Name = "textBoxEx1"
        Me.textBoxEx1.PasswordChar = CType(resources.GetObject("textBoxEx1.PasswordChar"), Char)
        Me.textBoxEx1.RightToLeft = CType(resources.GetObject("textBoxEx1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.textBoxEx1.ScrollBars = CType(resources.GetObject("textBoxEx1.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.textBoxEx1.Size = CType(resources.GetObject("textBoxEx1.Size"), System.Drawing.Size)
        Me.textBoxEx1.TabIndex = CType(resources.GetObject("textBoxEx1.TabIndex"), Integer)
        Me.textBoxEx1.TextAlign = CType(resources.GetObject("textBoxEx1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.textBoxEx1.UseSystemPasswordChar = True
        Me.textBoxEx1.WordWrap = CType(resources.GetObject("textBoxEx1.WordWrap"), Boolean)
        '
        'textBoxEx2
        '
        Me.textBoxEx2.AccessibleDescription = Nothing
        Me.textBoxEx2.AccessibleName = Nothing
        Me.textBoxEx2.Anchor = CType(resources.GetObject("textBoxEx2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.textBoxEx2.BackgroundImage = Nothing
        Me.textBoxEx2.BackgroundImageLayout = CType(resources.GetObject("textBoxEx2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.textBoxEx2.CueBanner = resources.GetString("textBoxEx2.CueBanner")
        Me.textBoxEx2.Dock = CType(resources.GetObject("textBoxEx2.Dock"), System.Windows.Forms.DockStyle)
        Me.textBoxEx2.Font = Nothing
        Me.textBoxEx2.ImeMode = CType(resources.GetObject("textBoxEx2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.textBoxEx2.Location = CType(resources.GetObject("textBoxEx2.Location"), System.Drawing.Point)
        Me.textBoxEx2.Margin = CType(resources.GetObject("textBoxEx2.Margin"), System.Windows.Forms.Padding)
        Me.textBoxEx2.MaxLength = CType(resources.GetObject("textBoxEx2.MaxLength"), Integer)
        Me.textBoxEx2.Multiline = CType(resources.GetObject("textBoxEx2.Multiline"), Boolean)
        Me.textBoxEx2.Name = "textBoxEx2"
        Me.textBoxEx2.PasswordChar = CType(resources.GetObject("textBoxEx2.PasswordChar"), Char)
        Me.textBoxEx2.RightToLeft = CType(resources.GetObject("textBoxEx2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.textBoxEx2.ScrollBars = CType(resources.GetObject("textBoxEx2.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.textBoxEx2.Size = CType(resources.GetObject("textBoxEx2.Size"), System.Drawing.Size)
        Me.textBoxEx2.TabIndex = CType(resources.GetObject("textBoxEx2.TabIndex"), Integer)
        Me.textBoxEx2.TextAlign = CType(resources.GetObject("textBoxEx2.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.textBoxEx2.UseSystemPasswordChar = True
        Me.textBoxEx2.WordWrap = CType(resources.GetObject("textBoxEx2.WordWrap"), Boolean)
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
        'button3
        '
        Me.button3.AccessibleDescription = Nothing
        Me.button3.AccessibleName = Nothing
        Me.button3.Anchor = CType(resources.GetObject("button3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.button3.AutoSize = CType(resources.GetObject("button3.AutoSize"), Boolean)
        Me.button3.AutoSizeMode = CType(resources.GetObject("button3.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.button3.BackgroundImage = Nothing
        Me.button3.BackgroundImageLayout = CType(resources.GetObject("button3.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.button3.Dock = CType(resources.GetObject("button3.Dock"), System.Windows.Forms.DockStyle)
        Me.button3.FlatStyle = CType(resources.GetObject("button3.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button3.Font = Nothing
        Me.button3.ImageAlign = CType(resources.GetObject("button3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button3.ImageIndex = CType(resources.GetObject("button3.ImageIndex"), Integer)
        Me.button3.ImageKey = resources.GetString("button3.ImageKey")
        Me.button3.ImeMode = CType(resources.GetObject("button3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button3.Location = CType(resources.GetObject("button3.Location"), System.Drawing.Point)
        Me.button3.Name = "button3"
        Me.button3.RightToLeft = CType(resources.GetObject("button3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button3.Size = CType(resources.GetObject("button3.Size"), System.Drawing.Size)
        Me.button3.TabIndex = CType(resources.GetObject("button3.TabIndex"), Integer)
        Me.button3.Text = resources.GetString("button3.Text")
        Me.button3.TextAlign = CType(resources.GetObject("button3.TextAlign"), System.Drawing.ContentAlignment)
        Me.button3.TextImageRelation = CType(resources.GetObject("button3.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.button3.UseVisualStyleBackColor = True
        '
        'pictureBox1
        '
        Me.pictureBox1.AccessibleDescription = Nothing
        Me.pictureBox1.AccessibleName = Nothing
        Me.pictureBox1.Anchor = CType(resources.GetObject("pictureBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.pictureBox1.BackgroundImage = Nothing
        Me.pictureBox1.BackgroundImageLayout = CType(resources.GetObject("pictureBox1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.pictureBox1.Dock = CType(resources.GetObject("pictureBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.pictureBox1.Font = Nothing
        Me.pictureBox1.ImageLocation = Nothing
        Me.pictureBox1.ImeMode = CType(resources.GetObject("pictureBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.pictureBox1.Location = CType(resources.GetObject("pictureBox1.Location"), System.Drawing.Point)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.RightToLeft = CType(resources.GetObject("pictureBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.pictureBox1.Size = CType(resources.GetObject("pictureBox1.Size"), System.Drawing.Size)
        Me.pictureBox1.SizeMode = CType(resources.GetObject("pictureBox1.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.pictureBox1.TabIndex = CType(resources.GetObject("pictureBox1.TabIndex"), Integer)
        Me.pictureBox1.TabStop = False
        Me.pictureBox1.WaitOnLoad = CType(resources.GetObject("pictureBox1.WaitOnLoad"), Boolean)
        '
        'textBoxEx5
        '
        Me.textBoxEx5.AccessibleDescription = Nothing
        Me.textBoxEx5.AccessibleName = Nothing
        Me.textBoxEx5.Anchor = CType(resources.GetObject("textBoxEx5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.textBoxEx5.BackgroundImage = Nothing
        Me.textBoxEx5.BackgroundImageLayout = CType(resources.GetObject("textBoxEx5.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.textBoxEx5.CueBanner = resources.GetString("textBoxEx5.CueBanner")
        Me.textBoxEx5.Dock = CType(resources.GetObject("textBoxEx5.Dock"), System.Windows.Forms.DockStyle)
        Me.textBoxEx5.Font = Nothing
        Me.textBoxEx5.ImeMode = CType(resources.GetObject("textBoxEx5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.textBoxEx5.Location = CType(resources.GetObject("textBoxEx5.Location"), System.Drawing.Point)
        Me.textBoxEx5.MaxLength = CType(resources.GetObject("textBoxEx5.MaxLength"), Integer)
        Me.textBoxEx5.Multiline = CType(resources.GetObject("textBoxEx5.Multiline"), Boolean)
        Me.textBoxEx5.Name = "textBoxEx5"
        Me.textBoxEx5.PasswordChar = CType(resources.GetObject("textBoxEx5.PasswordChar"), Char)
        Me.textBoxEx5.RightToLeft = CType(resources.GetObject("textBoxEx5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.textBoxEx5.ScrollBars = CType(resources.GetObject("textBoxEx5.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.textBoxEx5.Size = CType(resources.GetObject("textBoxEx5.Size"), System.Drawing.Size)
        Me.textBoxEx5.TabIndex = CType(resources.GetObject("textBoxEx5.TabIndex"), Integer)
        Me.textBoxEx5.TextAlign = CType(resources.GetObject("textBoxEx5.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.textBoxEx5.WordWrap = CType(resources.GetObject("textBoxEx5.WordWrap"), Boolean)
        '
        'radioButton2
        '
        Me.radioButton2.AccessibleDescription = Nothing
        Me.radioButton2.AccessibleName = Nothing
        Me.radioButton2.Anchor = CType(resources.GetObject("radioButton2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.radioButton2.Appearance = CType(resources.GetObject("radioButton2.Appearance"), System.Windows.Forms.Appearance)
        Me.radioButton2.AutoSize = CType(resources.GetObject("radioButton2.AutoSize"), Boolean)
        Me.radioButton2.BackgroundImage = Nothing
        Me.radioButton2.BackgroundImageLayout = CType(resources.GetObject("radioButton2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.radioButton2.CheckAlign = CType(resources.GetObject("radioButton2.CheckAlign"), System.Drawing.ContentAlignment)
        Me.radioButton2.Dock = CType(resources.GetObject("radioButton2.Dock"), System.Windows.Forms.DockStyle)
        Me.radioButton2.FlatStyle = CType(resources.GetObject("radioButton2.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.radioButton2.Font = Nothing
        Me.radioButton2.ImageAlign = CType(resources.GetObject("radioButton2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.radioButton2.ImageIndex = CType(resources.GetObject("radioButton2.ImageIndex"), Integer)
        Me.radioButton2.ImageKey = resources.GetString("radioButton2.ImageKey")
        Me.radioButton2.ImeMode = CType(resources.GetObject("radioButton2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.radioButton2.Location = CType(resources.GetObject("radioButton2.Location"), System.Drawing.Point)
        Me.radioButton2.Name = "radioButton2"
        Me.radioButton2.RightToLeft = CType(resources.GetObject("radioButton2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.radioButton2.Size = CType(resources.GetObject("radioButton2.Size"), System.Drawing.Size)
        Me.radioButton2.TabIndex = CType(resources.GetObject("radioButton2.TabIndex"), Integer)
        Me.radioButton2.Text = resources.GetString("radioButton2.Text")
        Me.radioButton2.TextAlign = CType(resources.GetObject("radioButton2.TextAlign"), System.Drawing.ContentAlignment)
        Me.radioButton2.TextImageRelation = CType(resources.GetObject("radioButton2.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.radioButton2.UseVisualStyleBackColor = True
        AddHandler Me.radioButton2.CheckedChanged, New System.EventHandler(AddressOf Me.RadioButton2CheckedChanged)
        '
        'radioButton1
        '
        Me.radioButton1.AccessibleDescription = Nothing
        Me.radioButton1.AccessibleName = Nothing
        Me.radioButton1.Anchor = CType(resources.GetObject("radioButton1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.radioButton1.Appearance = CType(resources.GetObject("radioButton1.Appearance"), System.Windows.Forms.Appearance)
        Me.radioButton1.AutoSize = CType(resources.GetObject("radioButton1.AutoSize"), Boolean)
        Me.radioButton1.BackgroundImage = Nothing
        Me.radioButton1.BackgroundImageLayout = CType(resources.GetObject("radioButton1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.radioButton1.CheckAlign = CType(resources.GetObject("radioButton1.CheckAlign"), System.Drawing.ContentAlignment)
        Me.radioButton1.Dock = CType(resources.GetObject("radioButton1.Dock"), System.Windows.Forms.DockStyle)
        Me.radioButton1.FlatStyle = CType(resources.GetObject("radioButton1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.radioButton1.Font = Nothing
        Me.radioButton1.ImageAlign = CType(resources.GetObject("radioButton1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.radioButton1.ImageIndex = CType(resources.GetObject("radioButton1.ImageIndex"), Integer)
        Me.radioButton1.ImageKey = resources.GetString("radioButton1.ImageKey")
        Me.radioButton1.ImeMode = CType(resources.GetObject("radioButton1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.radioButton1.Location = CType(resources.GetObject("radioButton1.Location"), System.Drawing.Point)
        Me.radioButton1.Name = "radioButton1"
        Me.radioButton1.RightToLeft = CType(resources.GetObject("radioButton1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.radioButton1.Size = CType(resources.GetObject("radioButton1.Size"), System.Drawing.Size)
        Me.radioButton1.TabIndex = CType(resources.GetObject("radioButton1.TabIndex"), Integer)
        Me.radioButton1.Text = resources.GetString("radioButton1.Text")
        Me.radioButton1.TextAlign = CType(resources.GetObject("radioButton1.TextAlign"), System.Drawing.ContentAlignment)
        Me.radioButton1.TextImageRelation = CType(resources.GetObject("radioButton1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.radioButton1.UseVisualStyleBackColor = True
        AddHandler Me.radioButton1.CheckedChanged, New System.EventHandler(AddressOf Me.RadioButton1CheckedChanged)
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
        Me.panel1.Controls.Add(Me.button2)
        Me.panel1.Controls.Add(Me.button1)
        Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"), System.Windows.Forms.DockStyle)
        Me.panel1.Font = Nothing
        Me.panel1.ImeMode = CType(resources.GetObject("panel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.panel1.Location = CType(resources.GetObject("panel1.Location"), System.Drawing.Point)
        Me.panel1.Margin = CType(resources.GetObject("panel1.Margin"), System.Windows.Forms.Padding)
        Me.panel1.Name = "panel1"
        Me.panel1.RightToLeft = CType(resources.GetObject("panel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.panel1.Size = CType(resources.GetObject("panel1.Size"), System.Drawing.Size)
        Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"), Integer)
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
        Me.button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button2.Dock = CType(resources.GetObject("button2.Dock"), System.Windows.Forms.DockStyle)
        Me.button2.FlatStyle = CType(resources.GetObject("button2.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button2.Font = Nothing
        Me.button2.ImageAlign = CType(resources.GetObject("button2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button2.ImageIndex = CType(resources.GetObject("button2.ImageIndex"), Integer)
        Me.button2.ImageKey = resources.GetString("button2.ImageKey")
        Me.button2.ImeMode = CType(resources.GetObject("button2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button2.Location = CType(resources.GetObject("button2.Location"), System.Drawing.Point)
        Me.button2.Margin = CType(resources.GetObject("button2.Margin"), System.Windows.Forms.Padding)
        Me.button2.Name = "button2"
        Me.button2.RightToLeft = CType(resources.GetObject("button2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button2.Size = CType(resources.GetObject("button2.Size"), System.Drawing.Size)
        Me.button2.TabIndex = CType(resources.GetObject("button2.TabIndex"), Integer)
        Me.button2.Text = resources.GetString("button2.Text")
        Me.button2.TextAlign = CType(resources.GetObject("button2.TextAlign"), System.Drawing.ContentAlignment)
        Me.button2.TextImageRelation = CType(resources.GetObject("button2.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.button2.UseVisualStyleBackColor = True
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
        Me.button1.Dock = CType(resources.GetObject("button1.Dock"), System.Windows.Forms.DockStyle)
        Me.button1.FlatStyle = CType(resources.GetObject("button1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button1.Font = Nothing
        Me.button1.ImageAlign = CType(resources.GetObject("button1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button1.ImageIndex = CType(resources.GetObject("button1.ImageIndex"), Integer)
        Me.button1.ImageKey = resources.GetString("button1.ImageKey")
        Me.button1.ImeMode = CType(resources.GetObject("button1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button1.Location = CType(resources.GetObject("button1.Location"), System.Drawing.Point)
        Me.button1.Margin = CType(resources.GetObject("button1.Margin"), System.Windows.Forms.Padding)
        Me.button1.Name = "button1"
        Me.button1.RightToLeft = CType(resources.GetObject("button1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button1.Size = CType(resources.GetObject("button1.Size"), System.Drawing.Size)
        Me.button1.TabIndex = CType(resources.GetObject("button1.TabIndex"), Integer)
        Me.button1.Text = resources.GetString("button1.Text")
        Me.button1.TextAlign = CType(resources.GetObject("button1.TextAlign"), System.Drawing.ContentAlignment)
        Me.button1.TextImageRelation = CType(resources.GetObject("button1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.button1.UseVisualStyleBackColor = True
        AddHandler Me.button1.Click, New System.EventHandler(AddressOf Me.Button1Click)
        '
        'checkBox1
        '
        Me.checkBox1.AccessibleDescription = Nothing
        Me.checkBox1.AccessibleName = Nothing
        Me.checkBox1.Anchor = CType(resources.GetObject("checkBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.checkBox1.Appearance = CType(resources.GetObject("checkBox1.Appearance"), System.Windows.Forms.Appearance)
        Me.checkBox1.AutoSize = CType(resources.GetObject("checkBox1.AutoSize"), Boolean)
        Me.checkBox1.BackgroundImage = Nothing
        Me.checkBox1.BackgroundImageLayout = CType(resources.GetObject("checkBox1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.checkBox1.CheckAlign = CType(resources.GetObject("checkBox1.CheckAlign"), System.Drawing.ContentAlignment)
        Me.checkBox1.Dock = CType(resources.GetObject("checkBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.checkBox1.FlatStyle = CType(resources.GetObject("checkBox1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.checkBox1.Font = Nothing
        Me.checkBox1.ImageAlign = CType(resources.GetObject("checkBox1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.checkBox1.ImageIndex = CType(resources.GetObject("checkBox1.ImageIndex"), Integer)
        Me.checkBox1.ImageKey = resources.GetString("checkBox1.ImageKey")
        Me.checkBox1.ImeMode = CType(resources.GetObject("checkBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.checkBox1.Location = CType(resources.GetObject("checkBox1.Location"), System.Drawing.Point)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.RightToLeft = CType(resources.GetObject("checkBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.checkBox1.Size = CType(resources.GetObject("checkBox1.Size"), System.Drawing.Size)
        Me.checkBox1.TabIndex = CType(resources.GetObject("checkBox1.TabIndex"), Integer)
        Me.checkBox1.Text = resources.GetString("checkBox1.Text")
        Me.checkBox1.TextAlign = CType(resources.GetObject("checkBox1.TextAlign"), System.Drawing.ContentAlignment)
        Me.checkBox1.TextImageRelation = CType(resources.GetObject("checkBox1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.checkBox1.UseVisualStyleBackColor = True
        Me.checkBox1.Visible = CType(resources.GetObject("checkBox1.Visible"), Boolean)
        AddHandler Me.checkBox1.CheckedChanged, New System.EventHandler(AddressOf Me.CheckBox1CheckedChanged)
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
        'panel3
        '
        Me.panel3.AccessibleDescription = Nothing
        Me.panel3.AccessibleName = Nothing
        Me.panel3.Anchor = CType(resources.GetObject("panel3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.panel3.AutoScroll = CType(resources.GetObject("panel3.AutoScroll"), Boolean)
        Me.panel3.AutoSize = CType(resources.GetObject("panel3.AutoSize"), Boolean)
        Me.panel3.AutoSizeMode = CType(resources.GetObject("panel3.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.panel3.BackgroundImage = Nothing
        Me.panel3.BackgroundImageLayout = CType(resources.GetObject("panel3.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.panel3.Controls.Add(Me.checkBox1)
        Me.panel3.Controls.Add(Me.button3)
        Me.panel3.Controls.Add(Me.textBoxEx3)
        Me.panel3.Controls.Add(Me.label2)
        Me.panel3.Dock = CType(resources.GetObject("panel3.Dock"), System.Windows.Forms.DockStyle)
        Me.panel3.Font = Nothing
        Me.panel3.ImeMode = CType(resources.GetObject("panel3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.panel3.Location = CType(resources.GetObject("panel3.Location"), System.Drawing.Point)
        Me.panel3.Name = "panel3"
        Me.panel3.RightToLeft = CType(resources.GetObject("panel3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.panel3.Size = CType(resources.GetObject("panel3.Size"), System.Drawing.Size)
        Me.panel3.TabIndex = CType(resources.GetObject("panel3.TabIndex"), Integer)
        '
        'panel5
        '
        Me.panel5.AccessibleDescription = Nothing
        Me.panel5.AccessibleName = Nothing
        Me.panel5.Anchor = CType(resources.GetObject("panel5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.panel5.AutoScroll = CType(resources.GetObject("panel5.AutoScroll"), Boolean)
        Me.panel5.AutoSize = CType(resources.GetObject("panel5.AutoSize"), Boolean)
        Me.panel5.AutoSizeMode = CType(resources.GetObject("panel5.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.panel5.BackgroundImage = Nothing
        Me.panel5.BackgroundImageLayout = CType(resources.GetObject("panel5.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.panel5.Controls.Add(Me.label5)
        Me.panel5.Controls.Add(Me.pictureBox1)
        Me.panel5.Dock = CType(resources.GetObject("panel5.Dock"), System.Windows.Forms.DockStyle)
        Me.panel5.Font = Nothing
        Me.panel5.ImeMode = CType(resources.GetObject("panel5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.panel5.Location = CType(resources.GetObject("panel5.Location"), System.Drawing.Point)
        Me.panel5.Name = "panel5"
        Me.panel5.RightToLeft = CType(resources.GetObject("panel5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.panel5.Size = CType(resources.GetObject("panel5.Size"), System.Drawing.Size)
        Me.panel5.TabIndex = CType(resources.GetObject("panel5.TabIndex"), Integer)
        Me.panel5.Visible = CType(resources.GetObject("panel5.Visible"), Boolean)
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
        'TPMKeyForm
        '
        Me.AcceptButton = Me.button1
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
        Me.CancelButton = Me.button2
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.textBoxEx5)
        Me.Controls.Add(Me.radioButton2)
        Me.Controls.Add(Me.radioButton1)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.panel3)
        Me.Controls.Add(Me.panel5)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.Name = "TPMKeyForm"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        AddHandler Me.Load, New System.EventHandler(AddressOf Me.TPMKeyFormLoad)
        Me.panel2.ResumeLayout(False)
        Me.panel2.PerformLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel1.ResumeLayout(False)
        Me.panel3.ResumeLayout(False)
        Me.panel3.PerformLayout()
        Me.panel5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private lb_PinOnlyUseNumber As System.Windows.Forms.Label
    Private lb_PinCanUseChar As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private panel5 As System.Windows.Forms.Panel
    Private panel3 As System.Windows.Forms.Panel
    Private label2 As System.Windows.Forms.Label
    Private checkBox1 As System.Windows.Forms.CheckBox
    Private button1 As System.Windows.Forms.Button
    Private button2 As System.Windows.Forms.Button
    Private panel1 As System.Windows.Forms.Panel
    Private radioButton1 As System.Windows.Forms.CheckBox
    Private radioButton2 As System.Windows.Forms.CheckBox
    Private textBoxEx5 As ixnono.mb.TextBoxEx
    Private pictureBox1 As System.Windows.Forms.PictureBox
    Private button3 As System.Windows.Forms.Button
    Private label5 As System.Windows.Forms.Label
    Private textBoxEx2 As ixnono.mb.TextBoxEx
    Private textBoxEx1 As ixnono.mb.TextBoxEx
    Private label1 As System.Windows.Forms.Label
    Private panel2 As System.Windows.Forms.Panel
    Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Private textBoxEx3 As ixnono.mb.TextBoxEx
End Class
