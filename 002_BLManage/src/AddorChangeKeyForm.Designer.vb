<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddorChangeKeyForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddorChangeKeyForm))
        Me.label1 = New System.Windows.Forms.Label()
        Me.radioButton1 = New System.Windows.Forms.RadioButton()
        Me.label2 = New System.Windows.Forms.Label()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.textBox2 = New System.Windows.Forms.TextBox()
        Me.radioButton2 = New System.Windows.Forms.RadioButton()
        Me.label4 = New System.Windows.Forms.Label()
        Me.textBox3 = New System.Windows.Forms.TextBox()
        Me.button3 = New System.Windows.Forms.Button()
        Me.checkBox1 = New System.Windows.Forms.CheckBox()
        Me.radioButton3 = New System.Windows.Forms.RadioButton()
        Me.textBox4 = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.textBox5 = New System.Windows.Forms.TextBox()
        Me.button1 = New System.Windows.Forms.Button()
        Me.button2 = New System.Windows.Forms.Button()
        Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'label1
        '
        resources.ApplyResources(Me.label1, "label1")
        Me.label1.Name = "label1"
        '
        'radioButton1
        '
        resources.ApplyResources(Me.radioButton1, "radioButton1")
        Me.radioButton1.Name = "radioButton1"
        AddHandler Me.radioButton1.CheckedChanged, AddressOf Me.RadioButtonCheckedChanged
        '
        'label2
        '
        resources.ApplyResources(Me.label2, "label2")
        Me.label2.Name = "label2"
        '
        'textBox1
        '
        resources.ApplyResources(Me.textBox1, "textBox1")
        Me.textBox1.Name = "textBox1"
        Me.textBox1.UseSystemPasswordChar = True
        '
        'label3
        '
        resources.ApplyResources(Me.label3, "label3")
        Me.label3.Name = "label3"
        '
        'textBox2
        '
        resources.ApplyResources(Me.textBox2, "textBox2")
        Me.textBox2.Name = "textBox2"
        Me.textBox2.UseSystemPasswordChar = True
        '
        'radioButton2
        '
        resources.ApplyResources(Me.radioButton2, "radioButton2")
        Me.radioButton2.Name = "radioButton2"
        AddHandler Me.radioButton2.CheckedChanged, AddressOf Me.RadioButtonCheckedChanged
        '
        'label4
        '
        resources.ApplyResources(Me.label4, "label4")
        Me.label4.Name = "label4"
        '
        'textBox3
        '
        resources.ApplyResources(Me.textBox3, "textBox3")
        Me.textBox3.Name = "textBox3"
        '
        'button3
        '
        resources.ApplyResources(Me.button3, "button3")
        Me.button3.Name = "button3"
        Me.button3.UseVisualStyleBackColor = True
        AddHandler Me.button3.Click, AddressOf Me.Button3Click
        '
        'checkBox1
        '
        resources.ApplyResources(Me.checkBox1, "checkBox1")
        Me.checkBox1.Name = "checkBox1"
        '
        'radioButton3
        '
        resources.ApplyResources(Me.radioButton3, "radioButton3")
        Me.radioButton3.Name = "radioButton3"
        AddHandler Me.radioButton3.CheckedChanged, AddressOf Me.RadioButtonCheckedChanged
        '
        'textBox4
        '
        resources.ApplyResources(Me.textBox4, "textBox4")
        Me.textBox4.Name = "textBox4"
        '
        'label5
        '
        resources.ApplyResources(Me.label5, "label5")
        Me.label5.Name = "label5"
        '
        'textBox5
        '
        resources.ApplyResources(Me.textBox5, "textBox5")
        Me.textBox5.Name = "textBox5"
        '
        'button1
        '
        resources.ApplyResources(Me.button1, "button1")
        Me.button1.Name = "button1"
        Me.button1.UseVisualStyleBackColor = True
        AddHandler Me.button1.Click, AddressOf Me.Button1Click
        '
        'button2
        '
        resources.ApplyResources(Me.button2, "button2")
        Me.button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button2.Name = "button2"
        Me.button2.UseVisualStyleBackColor = True
        '
        'folderBrowserDialog1
        '
        resources.ApplyResources(Me.folderBrowserDialog1, "folderBrowserDialog1")
        '
        'AddorChangeKeyForm
        '
        Me.AcceptButton = Me.button1
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.button2
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.textBox5)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.textBox4)
        Me.Controls.Add(Me.radioButton3)
        Me.Controls.Add(Me.checkBox1)
        Me.Controls.Add(Me.button3)
        Me.Controls.Add(Me.textBox3)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.radioButton2)
        Me.Controls.Add(Me.textBox2)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.radioButton1)
        Me.Controls.Add(Me.label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddorChangeKeyForm"
        Me.ShowInTaskbar = False
        AddHandler Me.Load, AddressOf Me.AddorChangeKeyFormLoad
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private label1 As System.Windows.Forms.Label
    Private radioButton1 As System.Windows.Forms.RadioButton
    Private label2 As System.Windows.Forms.Label
    Private textBox1 As System.Windows.Forms.TextBox
    Private label3 As System.Windows.Forms.Label
    Private textBox2 As System.Windows.Forms.TextBox
    Private radioButton2 As System.Windows.Forms.RadioButton
    Private label4 As System.Windows.Forms.Label
    Private textBox3 As System.Windows.Forms.TextBox
    Private button3 As System.Windows.Forms.Button
    Private checkBox1 As System.Windows.Forms.CheckBox
    Private radioButton3 As System.Windows.Forms.RadioButton
    Private textBox4 As System.Windows.Forms.TextBox
    Private label5 As System.Windows.Forms.Label
    Private textBox5 As System.Windows.Forms.TextBox
    Private button1 As System.Windows.Forms.Button
    Private button2 As System.Windows.Forms.Button
    Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
