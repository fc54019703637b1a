Partial Class MainForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' This method is required for Windows Forms designer support.
	''' Do not change the method contents inside the source code editor. The Forms designer might
	''' not be able to load this method if it was changed manually.
	''' </summary>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.listViewEx1 = New ixnono.mb.ListViewEx
		Me.columnHeader1 = New System.Windows.Forms.ColumnHeader
		Me.columnHeader2 = New System.Windows.Forms.ColumnHeader
		Me.columnHeader3 = New System.Windows.Forms.ColumnHeader
		Me.columnHeader4 = New System.Windows.Forms.ColumnHeader
		Me.contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.unLockModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.encryptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.decryptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.unlockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.relockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.enableProtectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.disableProtectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.changeIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.reloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.button1 = New System.Windows.Forms.Button
		Me.button2 = New System.Windows.Forms.Button
		Me.button3 = New System.Windows.Forms.Button
		Me.button4 = New System.Windows.Forms.Button
		Me.timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.button5 = New System.Windows.Forms.Button
		Me.button6 = New System.Windows.Forms.Button
		Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.regConfToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.バージョン情報AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.backgroundWorker1 = New System.ComponentModel.BackgroundWorker
		Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.backgroundWorker2 = New System.ComponentModel.BackgroundWorker
		Me.contextMenuStrip2.SuspendLayout()
		Me.contextMenuStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'listViewEx1
		'
		Me.listViewEx1.AccessibleDescription = Nothing
		Me.listViewEx1.AccessibleName = Nothing
		Me.listViewEx1.Alignment = CType(resources.GetObject("listViewEx1.Alignment"), System.Windows.Forms.ListViewAlignment)
		Me.listViewEx1.Anchor = CType(resources.GetObject("listViewEx1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.listViewEx1.BackgroundImage = Nothing
		Me.listViewEx1.BackgroundImageLayout = CType(resources.GetObject("listViewEx1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.listViewEx1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2, Me.columnHeader3, Me.columnHeader4})
		Me.listViewEx1.ContextMenuStrip = Me.contextMenuStrip2
		Me.listViewEx1.Dock = CType(resources.GetObject("listViewEx1.Dock"), System.Windows.Forms.DockStyle)
		Me.listViewEx1.Enabled = CType(resources.GetObject("listViewEx1.Enabled"), Boolean)
		Me.listViewEx1.Font = Nothing
		Me.listViewEx1.FullRowSelect = True
		Me.listViewEx1.GridLines = True
		Me.listViewEx1.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {CType(resources.GetObject("listViewEx1.Groups"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups1"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups2"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups3"), System.Windows.Forms.ListViewGroup)})
		Me.listViewEx1.ImeMode = CType(resources.GetObject("listViewEx1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.listViewEx1.LabelWrap = CType(resources.GetObject("listViewEx1.LabelWrap"), Boolean)
		Me.listViewEx1.Location = CType(resources.GetObject("listViewEx1.Location"), System.Drawing.Point)
		Me.listViewEx1.Margin = CType(resources.GetObject("listViewEx1.Margin"), System.Windows.Forms.Padding)
		Me.listViewEx1.MultiSelect = False
		Me.listViewEx1.Name = "listViewEx1"
		Me.listViewEx1.RightToLeft = CType(resources.GetObject("listViewEx1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.listViewEx1.RightToLeftLayout = CType(resources.GetObject("listViewEx1.RightToLeftLayout"), Boolean)
		Me.listViewEx1.Size = CType(resources.GetObject("listViewEx1.Size"), System.Drawing.Size)
		Me.listViewEx1.TabIndex = CType(resources.GetObject("listViewEx1.TabIndex"), Integer)
		Me.listViewEx1.UseCompatibleStateImageBehavior = False
		Me.listViewEx1.UseVistaStyle = True
		Me.listViewEx1.View = System.Windows.Forms.View.Details
		AddHandler Me.listViewEx1.SelectedIndexChanged, AddressOf Me.ListViewEx1SelectedIndexChanged
		'
		'columnHeader1
		'
		Me.columnHeader1.Text = resources.GetString("columnHeader1.Text")
		Me.columnHeader1.TextAlign = CType(resources.GetObject("columnHeader1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.columnHeader1.Width = CType(resources.GetObject("columnHeader1.Width"), Integer)
		'
		'columnHeader2
		'
		Me.columnHeader2.Text = resources.GetString("columnHeader2.Text")
		Me.columnHeader2.TextAlign = CType(resources.GetObject("columnHeader2.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.columnHeader2.Width = CType(resources.GetObject("columnHeader2.Width"), Integer)
		'
		'columnHeader3
		'
		Me.columnHeader3.Text = resources.GetString("columnHeader3.Text")
		Me.columnHeader3.TextAlign = CType(resources.GetObject("columnHeader3.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.columnHeader3.Width = CType(resources.GetObject("columnHeader3.Width"), Integer)
		'
		'columnHeader4
		'
		Me.columnHeader4.Text = resources.GetString("columnHeader4.Text")
		Me.columnHeader4.TextAlign = CType(resources.GetObject("columnHeader4.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.columnHeader4.Width = CType(resources.GetObject("columnHeader4.Width"), Integer)
		'
		'contextMenuStrip2
		'
		Me.contextMenuStrip2.AccessibleDescription = Nothing
		Me.contextMenuStrip2.AccessibleName = Nothing
		Me.contextMenuStrip2.Anchor = CType(resources.GetObject("contextMenuStrip2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.contextMenuStrip2.AutoSize = CType(resources.GetObject("contextMenuStrip2.AutoSize"), Boolean)
		Me.contextMenuStrip2.BackgroundImage = Nothing
		Me.contextMenuStrip2.BackgroundImageLayout = CType(resources.GetObject("contextMenuStrip2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.contextMenuStrip2.Dock = CType(resources.GetObject("contextMenuStrip2.Dock"), System.Windows.Forms.DockStyle)
		Me.contextMenuStrip2.Font = Nothing
		Me.contextMenuStrip2.ImeMode = CType(resources.GetObject("contextMenuStrip2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.contextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.unLockModeToolStripMenuItem, Me.encryptToolStripMenuItem, Me.decryptToolStripMenuItem, Me.unlockToolStripMenuItem, Me.relockToolStripMenuItem, Me.enableProtectToolStripMenuItem, Me.disableProtectToolStripMenuItem, Me.changeIDToolStripMenuItem, Me.toolStripSeparator1, Me.reloadToolStripMenuItem})
		Me.contextMenuStrip2.Name = "contextMenuStrip2"
		Me.contextMenuStrip2.RightToLeft = CType(resources.GetObject("contextMenuStrip2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.contextMenuStrip2.Size = CType(resources.GetObject("contextMenuStrip2.Size"), System.Drawing.Size)
		AddHandler Me.contextMenuStrip2.Opening, AddressOf Me.ContextMenuStrip2Opening
		'
		'unLockModeToolStripMenuItem
		'
		Me.unLockModeToolStripMenuItem.AccessibleDescription = Nothing
		Me.unLockModeToolStripMenuItem.AccessibleName = Nothing
		Me.unLockModeToolStripMenuItem.AutoSize = CType(resources.GetObject("unLockModeToolStripMenuItem.AutoSize"), Boolean)
		Me.unLockModeToolStripMenuItem.BackgroundImage = Nothing
		Me.unLockModeToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("unLockModeToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.unLockModeToolStripMenuItem.Enabled = CType(resources.GetObject("unLockModeToolStripMenuItem.Enabled"), Boolean)
		Me.unLockModeToolStripMenuItem.ImageAlign = CType(resources.GetObject("unLockModeToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.unLockModeToolStripMenuItem.ImageScaling = CType(resources.GetObject("unLockModeToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.unLockModeToolStripMenuItem.Name = "unLockModeToolStripMenuItem"
		Me.unLockModeToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("unLockModeToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.unLockModeToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.unLockModeToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("unLockModeToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.unLockModeToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("unLockModeToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.unLockModeToolStripMenuItem.Size = CType(resources.GetObject("unLockModeToolStripMenuItem.Size"), System.Drawing.Size)
		Me.unLockModeToolStripMenuItem.Text = resources.GetString("unLockModeToolStripMenuItem.Text")
		Me.unLockModeToolStripMenuItem.TextAlign = CType(resources.GetObject("unLockModeToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.unLockModeToolStripMenuItem.TextImageRelation = CType(resources.GetObject("unLockModeToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.unLockModeToolStripMenuItem.Click, AddressOf Me.Button2Click
		'
		'encryptToolStripMenuItem
		'
		Me.encryptToolStripMenuItem.AccessibleDescription = Nothing
		Me.encryptToolStripMenuItem.AccessibleName = Nothing
		Me.encryptToolStripMenuItem.AutoSize = CType(resources.GetObject("encryptToolStripMenuItem.AutoSize"), Boolean)
		Me.encryptToolStripMenuItem.BackgroundImage = Nothing
		Me.encryptToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("encryptToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.encryptToolStripMenuItem.Enabled = CType(resources.GetObject("encryptToolStripMenuItem.Enabled"), Boolean)
		Me.encryptToolStripMenuItem.ImageAlign = CType(resources.GetObject("encryptToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.encryptToolStripMenuItem.ImageScaling = CType(resources.GetObject("encryptToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.encryptToolStripMenuItem.Name = "encryptToolStripMenuItem"
		Me.encryptToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("encryptToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.encryptToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.encryptToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("encryptToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.encryptToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("encryptToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.encryptToolStripMenuItem.Size = CType(resources.GetObject("encryptToolStripMenuItem.Size"), System.Drawing.Size)
		Me.encryptToolStripMenuItem.Text = resources.GetString("encryptToolStripMenuItem.Text")
		Me.encryptToolStripMenuItem.TextAlign = CType(resources.GetObject("encryptToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.encryptToolStripMenuItem.TextImageRelation = CType(resources.GetObject("encryptToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.encryptToolStripMenuItem.Click, AddressOf Me.Button3Click
		'
		'decryptToolStripMenuItem
		'
		Me.decryptToolStripMenuItem.AccessibleDescription = Nothing
		Me.decryptToolStripMenuItem.AccessibleName = Nothing
		Me.decryptToolStripMenuItem.AutoSize = CType(resources.GetObject("decryptToolStripMenuItem.AutoSize"), Boolean)
		Me.decryptToolStripMenuItem.BackgroundImage = Nothing
		Me.decryptToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("decryptToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.decryptToolStripMenuItem.Enabled = CType(resources.GetObject("decryptToolStripMenuItem.Enabled"), Boolean)
		Me.decryptToolStripMenuItem.ImageAlign = CType(resources.GetObject("decryptToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.decryptToolStripMenuItem.ImageScaling = CType(resources.GetObject("decryptToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.decryptToolStripMenuItem.Name = "decryptToolStripMenuItem"
		Me.decryptToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("decryptToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.decryptToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.decryptToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("decryptToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.decryptToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("decryptToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.decryptToolStripMenuItem.Size = CType(resources.GetObject("decryptToolStripMenuItem.Size"), System.Drawing.Size)
		Me.decryptToolStripMenuItem.Text = resources.GetString("decryptToolStripMenuItem.Text")
		Me.decryptToolStripMenuItem.TextAlign = CType(resources.GetObject("decryptToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.decryptToolStripMenuItem.TextImageRelation = CType(resources.GetObject("decryptToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.decryptToolStripMenuItem.Click, AddressOf Me.Button4Click
		'
		'unlockToolStripMenuItem
		'
		Me.unlockToolStripMenuItem.AccessibleDescription = Nothing
		Me.unlockToolStripMenuItem.AccessibleName = Nothing
		Me.unlockToolStripMenuItem.AutoSize = CType(resources.GetObject("unlockToolStripMenuItem.AutoSize"), Boolean)
		Me.unlockToolStripMenuItem.BackgroundImage = Nothing
		Me.unlockToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("unlockToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.unlockToolStripMenuItem.Enabled = CType(resources.GetObject("unlockToolStripMenuItem.Enabled"), Boolean)
		Me.unlockToolStripMenuItem.ImageAlign = CType(resources.GetObject("unlockToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.unlockToolStripMenuItem.ImageScaling = CType(resources.GetObject("unlockToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.unlockToolStripMenuItem.Name = "unlockToolStripMenuItem"
		Me.unlockToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("unlockToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.unlockToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.unlockToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("unlockToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.unlockToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("unlockToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.unlockToolStripMenuItem.Size = CType(resources.GetObject("unlockToolStripMenuItem.Size"), System.Drawing.Size)
		Me.unlockToolStripMenuItem.Text = resources.GetString("unlockToolStripMenuItem.Text")
		Me.unlockToolStripMenuItem.TextAlign = CType(resources.GetObject("unlockToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.unlockToolStripMenuItem.TextImageRelation = CType(resources.GetObject("unlockToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.unlockToolStripMenuItem.Click, AddressOf Me.Button5Click
		'
		'relockToolStripMenuItem
		'
		Me.relockToolStripMenuItem.AccessibleDescription = Nothing
		Me.relockToolStripMenuItem.AccessibleName = Nothing
		Me.relockToolStripMenuItem.AutoSize = CType(resources.GetObject("relockToolStripMenuItem.AutoSize"), Boolean)
		Me.relockToolStripMenuItem.BackgroundImage = Nothing
		Me.relockToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("relockToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.relockToolStripMenuItem.Enabled = CType(resources.GetObject("relockToolStripMenuItem.Enabled"), Boolean)
		Me.relockToolStripMenuItem.ImageAlign = CType(resources.GetObject("relockToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.relockToolStripMenuItem.ImageScaling = CType(resources.GetObject("relockToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.relockToolStripMenuItem.Name = "relockToolStripMenuItem"
		Me.relockToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("relockToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.relockToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.relockToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("relockToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.relockToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("relockToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.relockToolStripMenuItem.Size = CType(resources.GetObject("relockToolStripMenuItem.Size"), System.Drawing.Size)
		Me.relockToolStripMenuItem.Text = resources.GetString("relockToolStripMenuItem.Text")
		Me.relockToolStripMenuItem.TextAlign = CType(resources.GetObject("relockToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.relockToolStripMenuItem.TextImageRelation = CType(resources.GetObject("relockToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.relockToolStripMenuItem.Click, AddressOf Me.Button6Click
		'
		'enableProtectToolStripMenuItem
		'
		Me.enableProtectToolStripMenuItem.AccessibleDescription = Nothing
		Me.enableProtectToolStripMenuItem.AccessibleName = Nothing
		Me.enableProtectToolStripMenuItem.AutoSize = CType(resources.GetObject("enableProtectToolStripMenuItem.AutoSize"), Boolean)
		Me.enableProtectToolStripMenuItem.BackgroundImage = Nothing
		Me.enableProtectToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("enableProtectToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.enableProtectToolStripMenuItem.Enabled = CType(resources.GetObject("enableProtectToolStripMenuItem.Enabled"), Boolean)
		Me.enableProtectToolStripMenuItem.ImageAlign = CType(resources.GetObject("enableProtectToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.enableProtectToolStripMenuItem.ImageScaling = CType(resources.GetObject("enableProtectToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.enableProtectToolStripMenuItem.Name = "enableProtectToolStripMenuItem"
		Me.enableProtectToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("enableProtectToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.enableProtectToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.enableProtectToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("enableProtectToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.enableProtectToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("enableProtectToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.enableProtectToolStripMenuItem.Size = CType(resources.GetObject("enableProtectToolStripMenuItem.Size"), System.Drawing.Size)
		Me.enableProtectToolStripMenuItem.Text = resources.GetString("enableProtectToolStripMenuItem.Text")
		Me.enableProtectToolStripMenuItem.TextAlign = CType(resources.GetObject("enableProtectToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.enableProtectToolStripMenuItem.TextImageRelation = CType(resources.GetObject("enableProtectToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.enableProtectToolStripMenuItem.Click, AddressOf Me.EnableProtectToolStripMenuItemClick
		'
		'disableProtectToolStripMenuItem
		'
		Me.disableProtectToolStripMenuItem.AccessibleDescription = Nothing
		Me.disableProtectToolStripMenuItem.AccessibleName = Nothing
		Me.disableProtectToolStripMenuItem.AutoSize = CType(resources.GetObject("disableProtectToolStripMenuItem.AutoSize"), Boolean)
		Me.disableProtectToolStripMenuItem.BackgroundImage = Nothing
		Me.disableProtectToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("disableProtectToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.disableProtectToolStripMenuItem.Enabled = CType(resources.GetObject("disableProtectToolStripMenuItem.Enabled"), Boolean)
		Me.disableProtectToolStripMenuItem.ImageAlign = CType(resources.GetObject("disableProtectToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.disableProtectToolStripMenuItem.ImageScaling = CType(resources.GetObject("disableProtectToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.disableProtectToolStripMenuItem.Name = "disableProtectToolStripMenuItem"
		Me.disableProtectToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("disableProtectToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.disableProtectToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.disableProtectToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("disableProtectToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.disableProtectToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("disableProtectToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.disableProtectToolStripMenuItem.Size = CType(resources.GetObject("disableProtectToolStripMenuItem.Size"), System.Drawing.Size)
		Me.disableProtectToolStripMenuItem.Text = resources.GetString("disableProtectToolStripMenuItem.Text")
		Me.disableProtectToolStripMenuItem.TextAlign = CType(resources.GetObject("disableProtectToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.disableProtectToolStripMenuItem.TextImageRelation = CType(resources.GetObject("disableProtectToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.disableProtectToolStripMenuItem.Click, AddressOf Me.DisableProtectToolStripMenuItemClick
		'
		'changeIDToolStripMenuItem
		'
		Me.changeIDToolStripMenuItem.AccessibleDescription = Nothing
		Me.changeIDToolStripMenuItem.AccessibleName = Nothing
		Me.changeIDToolStripMenuItem.AutoSize = CType(resources.GetObject("changeIDToolStripMenuItem.AutoSize"), Boolean)
		Me.changeIDToolStripMenuItem.BackgroundImage = Nothing
		Me.changeIDToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("changeIDToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.changeIDToolStripMenuItem.Enabled = CType(resources.GetObject("changeIDToolStripMenuItem.Enabled"), Boolean)
		Me.changeIDToolStripMenuItem.ImageAlign = CType(resources.GetObject("changeIDToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.changeIDToolStripMenuItem.ImageScaling = CType(resources.GetObject("changeIDToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.changeIDToolStripMenuItem.Name = "changeIDToolStripMenuItem"
		Me.changeIDToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("changeIDToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.changeIDToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.changeIDToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("changeIDToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.changeIDToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("changeIDToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.changeIDToolStripMenuItem.Size = CType(resources.GetObject("changeIDToolStripMenuItem.Size"), System.Drawing.Size)
		Me.changeIDToolStripMenuItem.Text = resources.GetString("changeIDToolStripMenuItem.Text")
		Me.changeIDToolStripMenuItem.TextAlign = CType(resources.GetObject("changeIDToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.changeIDToolStripMenuItem.TextImageRelation = CType(resources.GetObject("changeIDToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.changeIDToolStripMenuItem.Click, AddressOf Me.ChangeIDToolStripMenuItemClick
		'
		'toolStripSeparator1
		'
		Me.toolStripSeparator1.AccessibleDescription = Nothing
		Me.toolStripSeparator1.AccessibleName = Nothing
		Me.toolStripSeparator1.AutoSize = CType(resources.GetObject("toolStripSeparator1.AutoSize"), Boolean)
		Me.toolStripSeparator1.Name = "toolStripSeparator1"
		Me.toolStripSeparator1.Size = CType(resources.GetObject("toolStripSeparator1.Size"), System.Drawing.Size)
		'
		'reloadToolStripMenuItem
		'
		Me.reloadToolStripMenuItem.AccessibleDescription = Nothing
		Me.reloadToolStripMenuItem.AccessibleName = Nothing
		Me.reloadToolStripMenuItem.AutoSize = CType(resources.GetObject("reloadToolStripMenuItem.AutoSize"), Boolean)
		Me.reloadToolStripMenuItem.BackgroundImage = Nothing
		Me.reloadToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("reloadToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.reloadToolStripMenuItem.Enabled = CType(resources.GetObject("reloadToolStripMenuItem.Enabled"), Boolean)
		Me.reloadToolStripMenuItem.ImageAlign = CType(resources.GetObject("reloadToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.reloadToolStripMenuItem.ImageScaling = CType(resources.GetObject("reloadToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.reloadToolStripMenuItem.Name = "reloadToolStripMenuItem"
		Me.reloadToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("reloadToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.reloadToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.reloadToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("reloadToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.reloadToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("reloadToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.reloadToolStripMenuItem.Size = CType(resources.GetObject("reloadToolStripMenuItem.Size"), System.Drawing.Size)
		Me.reloadToolStripMenuItem.Text = resources.GetString("reloadToolStripMenuItem.Text")
		Me.reloadToolStripMenuItem.TextAlign = CType(resources.GetObject("reloadToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.reloadToolStripMenuItem.TextImageRelation = CType(resources.GetObject("reloadToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.reloadToolStripMenuItem.Click, AddressOf Me.Button1Click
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
		Me.button1.Name = "button1"
		Me.button1.RightToLeft = CType(resources.GetObject("button1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.button1.Size = CType(resources.GetObject("button1.Size"), System.Drawing.Size)
		Me.button1.TabIndex = CType(resources.GetObject("button1.TabIndex"), Integer)
		Me.button1.Text = resources.GetString("button1.Text")
		Me.button1.TextAlign = CType(resources.GetObject("button1.TextAlign"), System.Drawing.ContentAlignment)
		Me.button1.TextImageRelation = CType(resources.GetObject("button1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.button1.UseVisualStyleBackColor = True
		AddHandler Me.button1.Click, AddressOf Me.Button1Click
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
		AddHandler Me.button3.Click, AddressOf Me.Button3Click
		'
		'button4
		'
		Me.button4.AccessibleDescription = Nothing
		Me.button4.AccessibleName = Nothing
		Me.button4.Anchor = CType(resources.GetObject("button4.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.button4.AutoSize = CType(resources.GetObject("button4.AutoSize"), Boolean)
		Me.button4.AutoSizeMode = CType(resources.GetObject("button4.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.button4.BackgroundImage = Nothing
		Me.button4.BackgroundImageLayout = CType(resources.GetObject("button4.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.button4.Dock = CType(resources.GetObject("button4.Dock"), System.Windows.Forms.DockStyle)
		Me.button4.FlatStyle = CType(resources.GetObject("button4.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.button4.Font = Nothing
		Me.button4.ImageAlign = CType(resources.GetObject("button4.ImageAlign"), System.Drawing.ContentAlignment)
		Me.button4.ImageIndex = CType(resources.GetObject("button4.ImageIndex"), Integer)
		Me.button4.ImageKey = resources.GetString("button4.ImageKey")
		Me.button4.ImeMode = CType(resources.GetObject("button4.ImeMode"), System.Windows.Forms.ImeMode)
		Me.button4.Location = CType(resources.GetObject("button4.Location"), System.Drawing.Point)
		Me.button4.Name = "button4"
		Me.button4.RightToLeft = CType(resources.GetObject("button4.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.button4.Size = CType(resources.GetObject("button4.Size"), System.Drawing.Size)
		Me.button4.TabIndex = CType(resources.GetObject("button4.TabIndex"), Integer)
		Me.button4.Text = resources.GetString("button4.Text")
		Me.button4.TextAlign = CType(resources.GetObject("button4.TextAlign"), System.Drawing.ContentAlignment)
		Me.button4.TextImageRelation = CType(resources.GetObject("button4.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.button4.UseVisualStyleBackColor = True
		AddHandler Me.button4.Click, AddressOf Me.Button4Click
		'
		'timer1
		'
		Me.timer1.Interval = 5000
		AddHandler Me.timer1.Tick, AddressOf Me.Timer1Tick
		'
		'button5
		'
		Me.button5.AccessibleDescription = Nothing
		Me.button5.AccessibleName = Nothing
		Me.button5.Anchor = CType(resources.GetObject("button5.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.button5.AutoSize = CType(resources.GetObject("button5.AutoSize"), Boolean)
		Me.button5.AutoSizeMode = CType(resources.GetObject("button5.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.button5.BackgroundImage = Nothing
		Me.button5.BackgroundImageLayout = CType(resources.GetObject("button5.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.button5.Dock = CType(resources.GetObject("button5.Dock"), System.Windows.Forms.DockStyle)
		Me.button5.FlatStyle = CType(resources.GetObject("button5.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.button5.Font = Nothing
		Me.button5.ImageAlign = CType(resources.GetObject("button5.ImageAlign"), System.Drawing.ContentAlignment)
		Me.button5.ImageIndex = CType(resources.GetObject("button5.ImageIndex"), Integer)
		Me.button5.ImageKey = resources.GetString("button5.ImageKey")
		Me.button5.ImeMode = CType(resources.GetObject("button5.ImeMode"), System.Windows.Forms.ImeMode)
		Me.button5.Location = CType(resources.GetObject("button5.Location"), System.Drawing.Point)
		Me.button5.Name = "button5"
		Me.button5.RightToLeft = CType(resources.GetObject("button5.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.button5.Size = CType(resources.GetObject("button5.Size"), System.Drawing.Size)
		Me.button5.TabIndex = CType(resources.GetObject("button5.TabIndex"), Integer)
		Me.button5.Text = resources.GetString("button5.Text")
		Me.button5.TextAlign = CType(resources.GetObject("button5.TextAlign"), System.Drawing.ContentAlignment)
		Me.button5.TextImageRelation = CType(resources.GetObject("button5.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.button5.UseVisualStyleBackColor = True
		AddHandler Me.button5.Click, AddressOf Me.Button5Click
		'
		'button6
		'
		Me.button6.AccessibleDescription = Nothing
		Me.button6.AccessibleName = Nothing
		Me.button6.Anchor = CType(resources.GetObject("button6.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.button6.AutoSize = CType(resources.GetObject("button6.AutoSize"), Boolean)
		Me.button6.AutoSizeMode = CType(resources.GetObject("button6.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.button6.BackgroundImage = Nothing
		Me.button6.BackgroundImageLayout = CType(resources.GetObject("button6.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.button6.Dock = CType(resources.GetObject("button6.Dock"), System.Windows.Forms.DockStyle)
		Me.button6.FlatStyle = CType(resources.GetObject("button6.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.button6.Font = Nothing
		Me.button6.ImageAlign = CType(resources.GetObject("button6.ImageAlign"), System.Drawing.ContentAlignment)
		Me.button6.ImageIndex = CType(resources.GetObject("button6.ImageIndex"), Integer)
		Me.button6.ImageKey = resources.GetString("button6.ImageKey")
		Me.button6.ImeMode = CType(resources.GetObject("button6.ImeMode"), System.Windows.Forms.ImeMode)
		Me.button6.Location = CType(resources.GetObject("button6.Location"), System.Drawing.Point)
		Me.button6.Name = "button6"
		Me.button6.RightToLeft = CType(resources.GetObject("button6.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.button6.Size = CType(resources.GetObject("button6.Size"), System.Drawing.Size)
		Me.button6.TabIndex = CType(resources.GetObject("button6.TabIndex"), Integer)
		Me.button6.Text = resources.GetString("button6.Text")
		Me.button6.TextAlign = CType(resources.GetObject("button6.TextAlign"), System.Drawing.ContentAlignment)
		Me.button6.TextImageRelation = CType(resources.GetObject("button6.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.button6.UseVisualStyleBackColor = True
		AddHandler Me.button6.Click, AddressOf Me.Button6Click
		'
		'contextMenuStrip1
		'
		Me.contextMenuStrip1.AccessibleDescription = Nothing
		Me.contextMenuStrip1.AccessibleName = Nothing
		Me.contextMenuStrip1.Anchor = CType(resources.GetObject("contextMenuStrip1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.contextMenuStrip1.AutoSize = CType(resources.GetObject("contextMenuStrip1.AutoSize"), Boolean)
		Me.contextMenuStrip1.BackgroundImage = Nothing
		Me.contextMenuStrip1.BackgroundImageLayout = CType(resources.GetObject("contextMenuStrip1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.contextMenuStrip1.Dock = CType(resources.GetObject("contextMenuStrip1.Dock"), System.Windows.Forms.DockStyle)
		Me.contextMenuStrip1.Font = Nothing
		Me.contextMenuStrip1.ImeMode = CType(resources.GetObject("contextMenuStrip1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.regConfToolToolStripMenuItem, Me.バージョン情報AToolStripMenuItem})
		Me.contextMenuStrip1.Name = "contextMenuStrip1"
		Me.contextMenuStrip1.RightToLeft = CType(resources.GetObject("contextMenuStrip1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.contextMenuStrip1.Size = CType(resources.GetObject("contextMenuStrip1.Size"), System.Drawing.Size)
		'
		'regConfToolToolStripMenuItem
		'
		Me.regConfToolToolStripMenuItem.AccessibleDescription = Nothing
		Me.regConfToolToolStripMenuItem.AccessibleName = Nothing
		Me.regConfToolToolStripMenuItem.AutoSize = CType(resources.GetObject("regConfToolToolStripMenuItem.AutoSize"), Boolean)
		Me.regConfToolToolStripMenuItem.BackgroundImage = Nothing
		Me.regConfToolToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("regConfToolToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.regConfToolToolStripMenuItem.Enabled = CType(resources.GetObject("regConfToolToolStripMenuItem.Enabled"), Boolean)
		Me.regConfToolToolStripMenuItem.ImageAlign = CType(resources.GetObject("regConfToolToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.regConfToolToolStripMenuItem.ImageScaling = CType(resources.GetObject("regConfToolToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.regConfToolToolStripMenuItem.Name = "regConfToolToolStripMenuItem"
		Me.regConfToolToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("regConfToolToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.regConfToolToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.regConfToolToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("regConfToolToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.regConfToolToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("regConfToolToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.regConfToolToolStripMenuItem.Size = CType(resources.GetObject("regConfToolToolStripMenuItem.Size"), System.Drawing.Size)
		Me.regConfToolToolStripMenuItem.Text = resources.GetString("regConfToolToolStripMenuItem.Text")
		Me.regConfToolToolStripMenuItem.TextAlign = CType(resources.GetObject("regConfToolToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.regConfToolToolStripMenuItem.TextImageRelation = CType(resources.GetObject("regConfToolToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.regConfToolToolStripMenuItem.Visible = CType(resources.GetObject("regConfToolToolStripMenuItem.Visible"), Boolean)
		AddHandler Me.regConfToolToolStripMenuItem.Click, AddressOf Me.RegConfToolToolStripMenuItemClick
		'
		'バージョン情報AToolStripMenuItem
		'
		Me.バージョン情報AToolStripMenuItem.AccessibleDescription = Nothing
		Me.バージョン情報AToolStripMenuItem.AccessibleName = Nothing
		Me.バージョン情報AToolStripMenuItem.AutoSize = CType(resources.GetObject("バージョン情報AToolStripMenuItem.AutoSize"), Boolean)
		Me.バージョン情報AToolStripMenuItem.BackgroundImage = Nothing
		Me.バージョン情報AToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("バージョン情報AToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.バージョン情報AToolStripMenuItem.Enabled = CType(resources.GetObject("バージョン情報AToolStripMenuItem.Enabled"), Boolean)
		Me.バージョン情報AToolStripMenuItem.ImageAlign = CType(resources.GetObject("バージョン情報AToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
		Me.バージョン情報AToolStripMenuItem.ImageScaling = CType(resources.GetObject("バージョン情報AToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
		Me.バージョン情報AToolStripMenuItem.Name = "バージョン情報AToolStripMenuItem"
		Me.バージョン情報AToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("バージョン情報AToolStripMenuItem.RightToLeftAutoMirrorImage"), Boolean)
		Me.バージョン情報AToolStripMenuItem.ShortcutKeyDisplayString = Nothing
		Me.バージョン情報AToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("バージョン情報AToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
		Me.バージョン情報AToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("バージョン情報AToolStripMenuItem.ShowShortcutKeys"), Boolean)
		Me.バージョン情報AToolStripMenuItem.Size = CType(resources.GetObject("バージョン情報AToolStripMenuItem.Size"), System.Drawing.Size)
		Me.バージョン情報AToolStripMenuItem.Text = resources.GetString("バージョン情報AToolStripMenuItem.Text")
		Me.バージョン情報AToolStripMenuItem.TextAlign = CType(resources.GetObject("バージョン情報AToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
		Me.バージョン情報AToolStripMenuItem.TextImageRelation = CType(resources.GetObject("バージョン情報AToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		AddHandler Me.バージョン情報AToolStripMenuItem.Click, AddressOf Me.バージョン情報AToolStripMenuItemClick
		'
		'backgroundWorker1
		'
		Me.backgroundWorker1.WorkerReportsProgress = True
		AddHandler Me.backgroundWorker1.DoWork, AddressOf Me.BackgroundWorker1DoWork
		AddHandler Me.backgroundWorker1.RunWorkerCompleted, AddressOf Me.BackgroundWorker1RunWorkerCompleted
		AddHandler Me.backgroundWorker1.ProgressChanged, AddressOf Me.BackgroundWorker1ProgressChanged
		'
		'openFileDialog1
		'
		Me.openFileDialog1.Filter = resources.GetString("openFileDialog1.Filter")
		Me.openFileDialog1.Title = resources.GetString("openFileDialog1.Title")
		'
		'backgroundWorker2
		'
		AddHandler Me.backgroundWorker2.DoWork, AddressOf Me.BackgroundWorker2DoWork
		AddHandler Me.backgroundWorker2.RunWorkerCompleted, AddressOf Me.BackgroundWorker2RunWorkerCompleted
		'
		'MainForm
		'
		Me.AccessibleDescription = Nothing
		Me.AccessibleName = Nothing
		Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"), System.Drawing.SizeF)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
		Me.AutoSize = CType(resources.GetObject("$this.AutoSize"), Boolean)
		Me.AutoSizeMode = CType(resources.GetObject("$this.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.BackgroundImage = Nothing
		Me.BackgroundImageLayout = CType(resources.GetObject("$this.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
		Me.ContextMenuStrip = Me.contextMenuStrip1
		Me.Controls.Add(Me.button6)
		Me.Controls.Add(Me.button5)
		Me.Controls.Add(Me.button4)
		Me.Controls.Add(Me.button3)
		Me.Controls.Add(Me.button2)
		Me.Controls.Add(Me.button1)
		Me.Controls.Add(Me.listViewEx1)
		Me.DoubleBuffered = True
		Me.Font = Nothing
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
		Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
		Me.Margin = CType(resources.GetObject("$this.Margin"), System.Windows.Forms.Padding)
		Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
		Me.Name = "MainForm"
		Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
		Me.Text = resources.GetString("$this.Text")
		AddHandler Load, AddressOf Me.MainFormLoad
		AddHandler Shown, AddressOf Me.MainFormShown
		AddHandler FormClosed, AddressOf Me.MainFormFormClosed
		Me.contextMenuStrip2.ResumeLayout(false)
		Me.contextMenuStrip1.ResumeLayout(false)
		Me.ResumeLayout(false)
	End Sub
End Class
