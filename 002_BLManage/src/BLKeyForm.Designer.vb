Imports Microsoft.Win32

Imports ixnono
Imports ixnono.mb


Partial Public Class BLKeyForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BLKeyForm))
        Me.listViewEx1 = New ixnono.mb.ListViewEx()
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.addToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.addCertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.addTPMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.changeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.deleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.autoUnLockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.bakUpKeyPackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.backupADToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.disableAutoUnLockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.reloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.button1 = New System.Windows.Forms.Button()
        Me.button2 = New System.Windows.Forms.Button()
        Me.button3 = New System.Windows.Forms.Button()
        Me.button4 = New System.Windows.Forms.Button()
        Me.button5 = New System.Windows.Forms.Button()
        Me.button6 = New System.Windows.Forms.Button()
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.saveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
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
        Me.listViewEx1.ContextMenuStrip = Me.contextMenuStrip1
        Me.listViewEx1.Dock = CType(resources.GetObject("listViewEx1.Dock"), System.Windows.Forms.DockStyle)
        Me.listViewEx1.Font = Nothing
        Me.listViewEx1.FullRowSelect = True
        Me.listViewEx1.GridLines = True
        Me.listViewEx1.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {CType(resources.GetObject("listViewEx1.Groups"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups1"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups2"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups3"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups4"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups5"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups6"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups7"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups8"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups9"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("listViewEx1.Groups10"), System.Windows.Forms.ListViewGroup)})
        Me.listViewEx1.ImeMode = CType(resources.GetObject("listViewEx1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.listViewEx1.LabelWrap = CBool(resources.GetObject("listViewEx1.LabelWrap"))
        Me.listViewEx1.Location = CType(resources.GetObject("listViewEx1.Location"), System.Drawing.Point)
        Me.listViewEx1.Margin = CType(resources.GetObject("listViewEx1.Margin"), System.Windows.Forms.Padding)
        Me.listViewEx1.MultiSelect = False
        Me.listViewEx1.Name = "listViewEx1"
        Me.listViewEx1.RightToLeft = CType(resources.GetObject("listViewEx1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.listViewEx1.RightToLeftLayout = CBool(resources.GetObject("listViewEx1.RightToLeftLayout"))
        Me.listViewEx1.Size = CType(resources.GetObject("listViewEx1.Size"), System.Drawing.Size)
        Me.listViewEx1.TabIndex = CInt(resources.GetObject("listViewEx1.TabIndex"))
        Me.listViewEx1.UseCompatibleStateImageBehavior = False
        Me.listViewEx1.UseVistaStyle = True
        Me.listViewEx1.View = System.Windows.Forms.View.Details
        AddHandler Me.listViewEx1.SelectedIndexChanged, AddressOf Me.ListViewEx1SelectedIndexChanged
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = resources.GetString("columnHeader1.Text")
        Me.columnHeader1.TextAlign = CType(resources.GetObject("columnHeader1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.columnHeader1.Width = CInt(resources.GetObject("columnHeader1.Width"))
        '
        'columnHeader2
        '
        Me.columnHeader2.Text = resources.GetString("columnHeader2.Text")
        Me.columnHeader2.TextAlign = CType(resources.GetObject("columnHeader2.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.columnHeader2.Width = CInt(resources.GetObject("columnHeader2.Width"))
        '
        'columnHeader3
        '
        Me.columnHeader3.Text = resources.GetString("columnHeader3.Text")
        Me.columnHeader3.TextAlign = CType(resources.GetObject("columnHeader3.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.columnHeader3.Width = CInt(resources.GetObject("columnHeader3.Width"))
        '
        'columnHeader4
        '
        Me.columnHeader4.Text = resources.GetString("columnHeader4.Text")
        Me.columnHeader4.TextAlign = CType(resources.GetObject("columnHeader4.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.columnHeader4.Width = CInt(resources.GetObject("columnHeader4.Width"))
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.AccessibleDescription = Nothing
        Me.contextMenuStrip1.AccessibleName = Nothing
        Me.contextMenuStrip1.Anchor = CType(resources.GetObject("contextMenuStrip1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.contextMenuStrip1.AutoSize = CBool(resources.GetObject("contextMenuStrip1.AutoSize"))
        Me.contextMenuStrip1.BackgroundImage = Nothing
        Me.contextMenuStrip1.BackgroundImageLayout = CType(resources.GetObject("contextMenuStrip1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.contextMenuStrip1.Dock = CType(resources.GetObject("contextMenuStrip1.Dock"), System.Windows.Forms.DockStyle)
        Me.contextMenuStrip1.Font = Nothing
        Me.contextMenuStrip1.ImeMode = CType(resources.GetObject("contextMenuStrip1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.addToolStripMenuItem, Me.addCertToolStripMenuItem, Me.addTPMToolStripMenuItem, Me.toolStripSeparator2, Me.changeToolStripMenuItem, Me.deleteToolStripMenuItem, Me.autoUnLockToolStripMenuItem, Me.bakUpKeyPackToolStripMenuItem, Me.backupADToolStripMenuItem, Me.toolStripSeparator1, Me.disableAutoUnLockToolStripMenuItem, Me.reloadToolStripMenuItem})
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.contextMenuStrip1.RightToLeft = CType(resources.GetObject("contextMenuStrip1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.contextMenuStrip1.Size = CType(resources.GetObject("contextMenuStrip1.Size"), System.Drawing.Size)
        '
        'addToolStripMenuItem
        '
        Me.addToolStripMenuItem.AccessibleDescription = Nothing
        Me.addToolStripMenuItem.AccessibleName = Nothing
        Me.addToolStripMenuItem.AutoSize = CBool(resources.GetObject("addToolStripMenuItem.AutoSize"))
        Me.addToolStripMenuItem.BackgroundImage = Nothing
        Me.addToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("addToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.addToolStripMenuItem.Enabled = CBool(resources.GetObject("addToolStripMenuItem.Enabled"))
        Me.addToolStripMenuItem.ImageAlign = CType(resources.GetObject("addToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.addToolStripMenuItem.ImageScaling = CType(resources.GetObject("addToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.addToolStripMenuItem.Name = "addToolStripMenuItem"
        Me.addToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("addToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.addToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.addToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("addToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.addToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("addToolStripMenuItem.ShowShortcutKeys"))
        Me.addToolStripMenuItem.Size = CType(resources.GetObject("addToolStripMenuItem.Size"), System.Drawing.Size)
        Me.addToolStripMenuItem.Text = resources.GetString("addToolStripMenuItem.Text")
        Me.addToolStripMenuItem.TextAlign = CType(resources.GetObject("addToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.addToolStripMenuItem.TextImageRelation = CType(resources.GetObject("addToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        AddHandler Me.addToolStripMenuItem.Click, AddressOf Me.Button1Click
        '
        'addCertToolStripMenuItem
        '
        Me.addCertToolStripMenuItem.AccessibleDescription = Nothing
        Me.addCertToolStripMenuItem.AccessibleName = Nothing
        Me.addCertToolStripMenuItem.AutoSize = CBool(resources.GetObject("addCertToolStripMenuItem.AutoSize"))
        Me.addCertToolStripMenuItem.BackgroundImage = Nothing
        Me.addCertToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("addCertToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.addCertToolStripMenuItem.Enabled = CBool(resources.GetObject("addCertToolStripMenuItem.Enabled"))
        Me.addCertToolStripMenuItem.ImageAlign = CType(resources.GetObject("addCertToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.addCertToolStripMenuItem.ImageScaling = CType(resources.GetObject("addCertToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.addCertToolStripMenuItem.Name = "addCertToolStripMenuItem"
        Me.addCertToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("addCertToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.addCertToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.addCertToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("addCertToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.addCertToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("addCertToolStripMenuItem.ShowShortcutKeys"))
        Me.addCertToolStripMenuItem.Size = CType(resources.GetObject("addCertToolStripMenuItem.Size"), System.Drawing.Size)
        Me.addCertToolStripMenuItem.Text = resources.GetString("addCertToolStripMenuItem.Text")
        Me.addCertToolStripMenuItem.TextAlign = CType(resources.GetObject("addCertToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.addCertToolStripMenuItem.TextImageRelation = CType(resources.GetObject("addCertToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        AddHandler Me.addCertToolStripMenuItem.Click, AddressOf Me.AddCertToolStripMenuItemClick
        '
        'addTPMToolStripMenuItem
        '
        Me.addTPMToolStripMenuItem.AccessibleDescription = Nothing
        Me.addTPMToolStripMenuItem.AccessibleName = Nothing
        Me.addTPMToolStripMenuItem.AutoSize = CBool(resources.GetObject("addTPMToolStripMenuItem.AutoSize"))
        Me.addTPMToolStripMenuItem.BackgroundImage = Nothing
        Me.addTPMToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("addTPMToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.addTPMToolStripMenuItem.Enabled = CBool(resources.GetObject("addTPMToolStripMenuItem.Enabled"))
        Me.addTPMToolStripMenuItem.ImageAlign = CType(resources.GetObject("addTPMToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.addTPMToolStripMenuItem.ImageScaling = CType(resources.GetObject("addTPMToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.addTPMToolStripMenuItem.Name = "addTPMToolStripMenuItem"
        Me.addTPMToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("addTPMToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.addTPMToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.addTPMToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("addTPMToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.addTPMToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("addTPMToolStripMenuItem.ShowShortcutKeys"))
        Me.addTPMToolStripMenuItem.Size = CType(resources.GetObject("addTPMToolStripMenuItem.Size"), System.Drawing.Size)
        Me.addTPMToolStripMenuItem.Text = resources.GetString("addTPMToolStripMenuItem.Text")
        Me.addTPMToolStripMenuItem.TextAlign = CType(resources.GetObject("addTPMToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.addTPMToolStripMenuItem.TextImageRelation = CType(resources.GetObject("addTPMToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.addTPMToolStripMenuItem.Visible = CBool(resources.GetObject("addTPMToolStripMenuItem.Visible"))
        AddHandler Me.addTPMToolStripMenuItem.Click, AddressOf Me.AddTPMToolStripMenuItemClick
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.AccessibleDescription = Nothing
        Me.toolStripSeparator2.AccessibleName = Nothing
        Me.toolStripSeparator2.AutoSize = CBool(resources.GetObject("toolStripSeparator2.AutoSize"))
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = CType(resources.GetObject("toolStripSeparator2.Size"), System.Drawing.Size)
        '
        'changeToolStripMenuItem
        '
        Me.changeToolStripMenuItem.AccessibleDescription = Nothing
        Me.changeToolStripMenuItem.AccessibleName = Nothing
        Me.changeToolStripMenuItem.AutoSize = CBool(resources.GetObject("changeToolStripMenuItem.AutoSize"))
        Me.changeToolStripMenuItem.BackgroundImage = Nothing
        Me.changeToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("changeToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.changeToolStripMenuItem.Enabled = CBool(resources.GetObject("changeToolStripMenuItem.Enabled"))
        Me.changeToolStripMenuItem.ImageAlign = CType(resources.GetObject("changeToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.changeToolStripMenuItem.ImageScaling = CType(resources.GetObject("changeToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.changeToolStripMenuItem.Name = "changeToolStripMenuItem"
        Me.changeToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("changeToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.changeToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.changeToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("changeToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.changeToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("changeToolStripMenuItem.ShowShortcutKeys"))
        Me.changeToolStripMenuItem.Size = CType(resources.GetObject("changeToolStripMenuItem.Size"), System.Drawing.Size)
        Me.changeToolStripMenuItem.Text = resources.GetString("changeToolStripMenuItem.Text")
        Me.changeToolStripMenuItem.TextAlign = CType(resources.GetObject("changeToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.changeToolStripMenuItem.TextImageRelation = CType(resources.GetObject("changeToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        AddHandler Me.changeToolStripMenuItem.Click, AddressOf Me.Button2Click
        '
        'deleteToolStripMenuItem
        '
        Me.deleteToolStripMenuItem.AccessibleDescription = Nothing
        Me.deleteToolStripMenuItem.AccessibleName = Nothing
        Me.deleteToolStripMenuItem.AutoSize = CBool(resources.GetObject("deleteToolStripMenuItem.AutoSize"))
        Me.deleteToolStripMenuItem.BackgroundImage = Nothing
        Me.deleteToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("deleteToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.deleteToolStripMenuItem.Enabled = CBool(resources.GetObject("deleteToolStripMenuItem.Enabled"))
        Me.deleteToolStripMenuItem.ImageAlign = CType(resources.GetObject("deleteToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.deleteToolStripMenuItem.ImageScaling = CType(resources.GetObject("deleteToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.deleteToolStripMenuItem.Name = "deleteToolStripMenuItem"
        Me.deleteToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("deleteToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.deleteToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.deleteToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("deleteToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.deleteToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("deleteToolStripMenuItem.ShowShortcutKeys"))
        Me.deleteToolStripMenuItem.Size = CType(resources.GetObject("deleteToolStripMenuItem.Size"), System.Drawing.Size)
        Me.deleteToolStripMenuItem.Text = resources.GetString("deleteToolStripMenuItem.Text")
        Me.deleteToolStripMenuItem.TextAlign = CType(resources.GetObject("deleteToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.deleteToolStripMenuItem.TextImageRelation = CType(resources.GetObject("deleteToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        AddHandler Me.deleteToolStripMenuItem.Click, AddressOf Me.Button3Click
        '
        'autoUnLockToolStripMenuItem
        '
        Me.autoUnLockToolStripMenuItem.AccessibleDescription = Nothing
        Me.autoUnLockToolStripMenuItem.AccessibleName = Nothing
        Me.autoUnLockToolStripMenuItem.AutoSize = CBool(resources.GetObject("autoUnLockToolStripMenuItem.AutoSize"))
        Me.autoUnLockToolStripMenuItem.BackgroundImage = Nothing
        Me.autoUnLockToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("autoUnLockToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.autoUnLockToolStripMenuItem.Enabled = CBool(resources.GetObject("autoUnLockToolStripMenuItem.Enabled"))
        Me.autoUnLockToolStripMenuItem.ImageAlign = CType(resources.GetObject("autoUnLockToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.autoUnLockToolStripMenuItem.ImageScaling = CType(resources.GetObject("autoUnLockToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.autoUnLockToolStripMenuItem.Name = "autoUnLockToolStripMenuItem"
        Me.autoUnLockToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("autoUnLockToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.autoUnLockToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.autoUnLockToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("autoUnLockToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.autoUnLockToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("autoUnLockToolStripMenuItem.ShowShortcutKeys"))
        Me.autoUnLockToolStripMenuItem.Size = CType(resources.GetObject("autoUnLockToolStripMenuItem.Size"), System.Drawing.Size)
        Me.autoUnLockToolStripMenuItem.Text = resources.GetString("autoUnLockToolStripMenuItem.Text")
        Me.autoUnLockToolStripMenuItem.TextAlign = CType(resources.GetObject("autoUnLockToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.autoUnLockToolStripMenuItem.TextImageRelation = CType(resources.GetObject("autoUnLockToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        AddHandler Me.autoUnLockToolStripMenuItem.Click, AddressOf Me.Button5Click
        '
        'bakUpKeyPackToolStripMenuItem
        '
        Me.bakUpKeyPackToolStripMenuItem.AccessibleDescription = Nothing
        Me.bakUpKeyPackToolStripMenuItem.AccessibleName = Nothing
        Me.bakUpKeyPackToolStripMenuItem.AutoSize = CBool(resources.GetObject("bakUpKeyPackToolStripMenuItem.AutoSize"))
        Me.bakUpKeyPackToolStripMenuItem.BackgroundImage = Nothing
        Me.bakUpKeyPackToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("bakUpKeyPackToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.bakUpKeyPackToolStripMenuItem.Enabled = CBool(resources.GetObject("bakUpKeyPackToolStripMenuItem.Enabled"))
        Me.bakUpKeyPackToolStripMenuItem.ImageAlign = CType(resources.GetObject("bakUpKeyPackToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.bakUpKeyPackToolStripMenuItem.ImageScaling = CType(resources.GetObject("bakUpKeyPackToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.bakUpKeyPackToolStripMenuItem.Name = "bakUpKeyPackToolStripMenuItem"
        Me.bakUpKeyPackToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("bakUpKeyPackToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.bakUpKeyPackToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.bakUpKeyPackToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("bakUpKeyPackToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.bakUpKeyPackToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("bakUpKeyPackToolStripMenuItem.ShowShortcutKeys"))
        Me.bakUpKeyPackToolStripMenuItem.Size = CType(resources.GetObject("bakUpKeyPackToolStripMenuItem.Size"), System.Drawing.Size)
        Me.bakUpKeyPackToolStripMenuItem.Text = resources.GetString("bakUpKeyPackToolStripMenuItem.Text")
        Me.bakUpKeyPackToolStripMenuItem.TextAlign = CType(resources.GetObject("bakUpKeyPackToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.bakUpKeyPackToolStripMenuItem.TextImageRelation = CType(resources.GetObject("bakUpKeyPackToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        AddHandler Me.bakUpKeyPackToolStripMenuItem.Click, AddressOf Me.BakUpKeyPackToolStripMenuItemClick
        '
        'backupADToolStripMenuItem
        '
        Me.backupADToolStripMenuItem.AccessibleDescription = Nothing
        Me.backupADToolStripMenuItem.AccessibleName = Nothing
        Me.backupADToolStripMenuItem.AutoSize = CBool(resources.GetObject("backupADToolStripMenuItem.AutoSize"))
        Me.backupADToolStripMenuItem.BackgroundImage = Nothing
        Me.backupADToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("backupADToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.backupADToolStripMenuItem.Enabled = CBool(resources.GetObject("backupADToolStripMenuItem.Enabled"))
        Me.backupADToolStripMenuItem.ImageAlign = CType(resources.GetObject("backupADToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.backupADToolStripMenuItem.ImageScaling = CType(resources.GetObject("backupADToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.backupADToolStripMenuItem.Name = "backupADToolStripMenuItem"
        Me.backupADToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("backupADToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.backupADToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.backupADToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("backupADToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.backupADToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("backupADToolStripMenuItem.ShowShortcutKeys"))
        Me.backupADToolStripMenuItem.Size = CType(resources.GetObject("backupADToolStripMenuItem.Size"), System.Drawing.Size)
        Me.backupADToolStripMenuItem.Text = resources.GetString("backupADToolStripMenuItem.Text")
        Me.backupADToolStripMenuItem.TextAlign = CType(resources.GetObject("backupADToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.backupADToolStripMenuItem.TextImageRelation = CType(resources.GetObject("backupADToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        AddHandler Me.backupADToolStripMenuItem.Click, AddressOf Me.BackupADToolStripMenuItemClick
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.AccessibleDescription = Nothing
        Me.toolStripSeparator1.AccessibleName = Nothing
        Me.toolStripSeparator1.AutoSize = CBool(resources.GetObject("toolStripSeparator1.AutoSize"))
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = CType(resources.GetObject("toolStripSeparator1.Size"), System.Drawing.Size)
        '
        'disableAutoUnLockToolStripMenuItem
        '
        Me.disableAutoUnLockToolStripMenuItem.AccessibleDescription = Nothing
        Me.disableAutoUnLockToolStripMenuItem.AccessibleName = Nothing
        Me.disableAutoUnLockToolStripMenuItem.AutoSize = CBool(resources.GetObject("disableAutoUnLockToolStripMenuItem.AutoSize"))
        Me.disableAutoUnLockToolStripMenuItem.BackgroundImage = Nothing
        Me.disableAutoUnLockToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("disableAutoUnLockToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.disableAutoUnLockToolStripMenuItem.Enabled = CBool(resources.GetObject("disableAutoUnLockToolStripMenuItem.Enabled"))
        Me.disableAutoUnLockToolStripMenuItem.ImageAlign = CType(resources.GetObject("disableAutoUnLockToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.disableAutoUnLockToolStripMenuItem.ImageScaling = CType(resources.GetObject("disableAutoUnLockToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.disableAutoUnLockToolStripMenuItem.Name = "disableAutoUnLockToolStripMenuItem"
        Me.disableAutoUnLockToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("disableAutoUnLockToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.disableAutoUnLockToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.disableAutoUnLockToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("disableAutoUnLockToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.disableAutoUnLockToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("disableAutoUnLockToolStripMenuItem.ShowShortcutKeys"))
        Me.disableAutoUnLockToolStripMenuItem.Size = CType(resources.GetObject("disableAutoUnLockToolStripMenuItem.Size"), System.Drawing.Size)
        Me.disableAutoUnLockToolStripMenuItem.Text = resources.GetString("disableAutoUnLockToolStripMenuItem.Text")
        Me.disableAutoUnLockToolStripMenuItem.TextAlign = CType(resources.GetObject("disableAutoUnLockToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.disableAutoUnLockToolStripMenuItem.TextImageRelation = CType(resources.GetObject("disableAutoUnLockToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        AddHandler Me.disableAutoUnLockToolStripMenuItem.Click, AddressOf Me.Button6Click
        '
        'reloadToolStripMenuItem
        '
        Me.reloadToolStripMenuItem.AccessibleDescription = Nothing
        Me.reloadToolStripMenuItem.AccessibleName = Nothing
        Me.reloadToolStripMenuItem.AutoSize = CBool(resources.GetObject("reloadToolStripMenuItem.AutoSize"))
        Me.reloadToolStripMenuItem.BackgroundImage = Nothing
        Me.reloadToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("reloadToolStripMenuItem.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.reloadToolStripMenuItem.Enabled = CBool(resources.GetObject("reloadToolStripMenuItem.Enabled"))
        Me.reloadToolStripMenuItem.ImageAlign = CType(resources.GetObject("reloadToolStripMenuItem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.reloadToolStripMenuItem.ImageScaling = CType(resources.GetObject("reloadToolStripMenuItem.ImageScaling"), System.Windows.Forms.ToolStripItemImageScaling)
        Me.reloadToolStripMenuItem.Name = "reloadToolStripMenuItem"
        Me.reloadToolStripMenuItem.RightToLeftAutoMirrorImage = CBool(resources.GetObject("reloadToolStripMenuItem.RightToLeftAutoMirrorImage"))
        Me.reloadToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.reloadToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("reloadToolStripMenuItem.ShortcutKeys"), System.Windows.Forms.Keys)
        Me.reloadToolStripMenuItem.ShowShortcutKeys = CBool(resources.GetObject("reloadToolStripMenuItem.ShowShortcutKeys"))
        Me.reloadToolStripMenuItem.Size = CType(resources.GetObject("reloadToolStripMenuItem.Size"), System.Drawing.Size)
        Me.reloadToolStripMenuItem.Text = resources.GetString("reloadToolStripMenuItem.Text")
        Me.reloadToolStripMenuItem.TextAlign = CType(resources.GetObject("reloadToolStripMenuItem.TextAlign"), System.Drawing.ContentAlignment)
        Me.reloadToolStripMenuItem.TextImageRelation = CType(resources.GetObject("reloadToolStripMenuItem.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        AddHandler Me.reloadToolStripMenuItem.Click, AddressOf Me.Button4Click
        '
        'button1
        '
        Me.button1.AccessibleDescription = Nothing
        Me.button1.AccessibleName = Nothing
        Me.button1.Anchor = CType(resources.GetObject("button1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.button1.AutoSize = CBool(resources.GetObject("button1.AutoSize"))
        Me.button1.AutoSizeMode = CType(resources.GetObject("button1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.button1.BackgroundImage = Nothing
        Me.button1.BackgroundImageLayout = CType(resources.GetObject("button1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.button1.Dock = CType(resources.GetObject("button1.Dock"), System.Windows.Forms.DockStyle)
        Me.button1.FlatStyle = CType(resources.GetObject("button1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button1.Font = Nothing
        Me.button1.ImageAlign = CType(resources.GetObject("button1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button1.ImageIndex = CInt(resources.GetObject("button1.ImageIndex"))
        Me.button1.ImageKey = resources.GetString("button1.ImageKey")
        Me.button1.ImeMode = CType(resources.GetObject("button1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button1.Location = CType(resources.GetObject("button1.Location"), System.Drawing.Point)
        Me.button1.Name = "button1"
        Me.button1.RightToLeft = CType(resources.GetObject("button1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button1.Size = CType(resources.GetObject("button1.Size"), System.Drawing.Size)
        Me.button1.TabIndex = CInt(resources.GetObject("button1.TabIndex"))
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
        Me.button2.AutoSize = CBool(resources.GetObject("button2.AutoSize"))
        Me.button2.AutoSizeMode = CType(resources.GetObject("button2.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.button2.BackgroundImage = Nothing
        Me.button2.BackgroundImageLayout = CType(resources.GetObject("button2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.button2.Dock = CType(resources.GetObject("button2.Dock"), System.Windows.Forms.DockStyle)
        Me.button2.Enabled = CBool(resources.GetObject("button2.Enabled"))
        Me.button2.FlatStyle = CType(resources.GetObject("button2.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button2.Font = Nothing
        Me.button2.ImageAlign = CType(resources.GetObject("button2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button2.ImageIndex = CInt(resources.GetObject("button2.ImageIndex"))
        Me.button2.ImageKey = resources.GetString("button2.ImageKey")
        Me.button2.ImeMode = CType(resources.GetObject("button2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button2.Location = CType(resources.GetObject("button2.Location"), System.Drawing.Point)
        Me.button2.Name = "button2"
        Me.button2.RightToLeft = CType(resources.GetObject("button2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button2.Size = CType(resources.GetObject("button2.Size"), System.Drawing.Size)
        Me.button2.TabIndex = CInt(resources.GetObject("button2.TabIndex"))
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
        Me.button3.AutoSize = CBool(resources.GetObject("button3.AutoSize"))
        Me.button3.AutoSizeMode = CType(resources.GetObject("button3.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.button3.BackgroundImage = Nothing
        Me.button3.BackgroundImageLayout = CType(resources.GetObject("button3.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.button3.Dock = CType(resources.GetObject("button3.Dock"), System.Windows.Forms.DockStyle)
        Me.button3.Enabled = CBool(resources.GetObject("button3.Enabled"))
        Me.button3.FlatStyle = CType(resources.GetObject("button3.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button3.Font = Nothing
        Me.button3.ImageAlign = CType(resources.GetObject("button3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button3.ImageIndex = CInt(resources.GetObject("button3.ImageIndex"))
        Me.button3.ImageKey = resources.GetString("button3.ImageKey")
        Me.button3.ImeMode = CType(resources.GetObject("button3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button3.Location = CType(resources.GetObject("button3.Location"), System.Drawing.Point)
        Me.button3.Name = "button3"
        Me.button3.RightToLeft = CType(resources.GetObject("button3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button3.Size = CType(resources.GetObject("button3.Size"), System.Drawing.Size)
        Me.button3.TabIndex = CInt(resources.GetObject("button3.TabIndex"))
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
        Me.button4.AutoSize = CBool(resources.GetObject("button4.AutoSize"))
        Me.button4.AutoSizeMode = CType(resources.GetObject("button4.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.button4.BackgroundImage = Nothing
        Me.button4.BackgroundImageLayout = CType(resources.GetObject("button4.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.button4.Dock = CType(resources.GetObject("button4.Dock"), System.Windows.Forms.DockStyle)
        Me.button4.FlatStyle = CType(resources.GetObject("button4.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button4.Font = Nothing
        Me.button4.ImageAlign = CType(resources.GetObject("button4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button4.ImageIndex = CInt(resources.GetObject("button4.ImageIndex"))
        Me.button4.ImageKey = resources.GetString("button4.ImageKey")
        Me.button4.ImeMode = CType(resources.GetObject("button4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button4.Location = CType(resources.GetObject("button4.Location"), System.Drawing.Point)
        Me.button4.Name = "button4"
        Me.button4.RightToLeft = CType(resources.GetObject("button4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button4.Size = CType(resources.GetObject("button4.Size"), System.Drawing.Size)
        Me.button4.TabIndex = CInt(resources.GetObject("button4.TabIndex"))
        Me.button4.Text = resources.GetString("button4.Text")
        Me.button4.TextAlign = CType(resources.GetObject("button4.TextAlign"), System.Drawing.ContentAlignment)
        Me.button4.TextImageRelation = CType(resources.GetObject("button4.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.button4.UseVisualStyleBackColor = True
        AddHandler Me.button4.Click, AddressOf Me.Button4Click
        '
        'button5
        '
        Me.button5.AccessibleDescription = Nothing
        Me.button5.AccessibleName = Nothing
        Me.button5.Anchor = CType(resources.GetObject("button5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.button5.AutoSize = CBool(resources.GetObject("button5.AutoSize"))
        Me.button5.AutoSizeMode = CType(resources.GetObject("button5.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.button5.BackgroundImage = Nothing
        Me.button5.BackgroundImageLayout = CType(resources.GetObject("button5.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.button5.Dock = CType(resources.GetObject("button5.Dock"), System.Windows.Forms.DockStyle)
        Me.button5.FlatStyle = CType(resources.GetObject("button5.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button5.Font = Nothing
        Me.button5.ImageAlign = CType(resources.GetObject("button5.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button5.ImageIndex = CInt(resources.GetObject("button5.ImageIndex"))
        Me.button5.ImageKey = resources.GetString("button5.ImageKey")
        Me.button5.ImeMode = CType(resources.GetObject("button5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button5.Location = CType(resources.GetObject("button5.Location"), System.Drawing.Point)
        Me.button5.Name = "button5"
        Me.button5.RightToLeft = CType(resources.GetObject("button5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button5.Size = CType(resources.GetObject("button5.Size"), System.Drawing.Size)
        Me.button5.TabIndex = CInt(resources.GetObject("button5.TabIndex"))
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
        Me.button6.AutoSize = CBool(resources.GetObject("button6.AutoSize"))
        Me.button6.AutoSizeMode = CType(resources.GetObject("button6.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.button6.BackgroundImage = Nothing
        Me.button6.BackgroundImageLayout = CType(resources.GetObject("button6.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.button6.Dock = CType(resources.GetObject("button6.Dock"), System.Windows.Forms.DockStyle)
        Me.button6.FlatStyle = CType(resources.GetObject("button6.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button6.Font = Nothing
        Me.button6.ImageAlign = CType(resources.GetObject("button6.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button6.ImageIndex = CInt(resources.GetObject("button6.ImageIndex"))
        Me.button6.ImageKey = resources.GetString("button6.ImageKey")
        Me.button6.ImeMode = CType(resources.GetObject("button6.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button6.Location = CType(resources.GetObject("button6.Location"), System.Drawing.Point)
        Me.button6.Name = "button6"
        Me.button6.RightToLeft = CType(resources.GetObject("button6.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button6.Size = CType(resources.GetObject("button6.Size"), System.Drawing.Size)
        Me.button6.TabIndex = CInt(resources.GetObject("button6.TabIndex"))
        Me.button6.Text = resources.GetString("button6.Text")
        Me.button6.TextAlign = CType(resources.GetObject("button6.TextAlign"), System.Drawing.ContentAlignment)
        Me.button6.TextImageRelation = CType(resources.GetObject("button6.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.button6.UseVisualStyleBackColor = True
        AddHandler Me.button6.Click, AddressOf Me.Button6Click
        '
        'openFileDialog1
        '
        Me.openFileDialog1.Filter = resources.GetString("openFileDialog1.Filter")
        Me.openFileDialog1.Title = resources.GetString("openFileDialog1.Title")
        '
        'saveFileDialog1
        '
        Me.saveFileDialog1.AddExtension = False
        Me.saveFileDialog1.Filter = resources.GetString("saveFileDialog1.Filter")
        Me.saveFileDialog1.Title = resources.GetString("saveFileDialog1.Title")
        '
        'BLKeyForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"), System.Drawing.SizeF)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = CBool(resources.GetObject("$this.AutoScroll"))
        Me.AutoSize = CBool(resources.GetObject("$this.AutoSize"))
        Me.AutoSizeMode = CType(resources.GetObject("$this.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.BackgroundImage = Nothing
        Me.BackgroundImageLayout = CType(resources.GetObject("$this.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.button6)
        Me.Controls.Add(Me.button5)
        Me.Controls.Add(Me.button4)
        Me.Controls.Add(Me.button3)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.listViewEx1)
        Me.Font = Nothing
        Me.Icon = Nothing
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.Margin = CType(resources.GetObject("$this.Margin"), System.Windows.Forms.Padding)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.Name = "BLKeyForm"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.RightToLeftLayout = CBool(resources.GetObject("$this.RightToLeftLayout"))
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        AddHandler Me.Load, AddressOf Me.BLKeyFormLoad
        AddHandler Me.Shown, AddressOf Me.BLKeyFormShown
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
