Namespace mb

    ''' <summary>
    ''' ライブラリとアプリケーションが共有するメッセージボックスと入力ボックス。
    ''' </summary>
    Public Class sharedclass

        ''' <summary>
        ''' Shared across the whole process, so it holds only the outcome of the most recent inbox
        ''' call from any caller. A caller must read Canceled right after its own inbox call.
        ''' </summary>
        Private Shared m_canceled As Boolean = False

        ''' <summary>
        ''' 直前の inbox がキャンセルされたときに True。
        ''' </summary>
        Public Shared ReadOnly Property Canceled() As Boolean
            Get
                Return m_canceled
            End Get
        End Property

        ''' <summary>
        ''' 太字の主指示を本文の上に表示するメッセージボックス。caption が空なら製品名を表題にし、
        ''' MessageBoxIcon.None ではアイコンを表示しない。[Ctrl]+[C] で表示中の文をコピーできる。
        ''' </summary>
        Public Shared Function msgboxex(ByVal mainInstruction As String, ByVal content As String, Optional ByVal caption As String = "", Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.None, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
            ' This array decides which buttons appear. It is reused after the dialog closes to map
            ' a result that is not among these choices back onto one of them.
            Dim results As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel
                    results = {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo
                    results = {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.YesNoCancel
                    results = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.RetryCancel
                    results = {DialogResult.Retry, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore
                    results = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                ' MessageBoxButtons.OK and any value not listed above fall through here, giving a
                ' single OK button.
                Case Else
                    results = {DialogResult.OK}
            End Select
            Using f As New DialogForm(caption)
                f.AddIcon(icon)
                f.AddLabel(mainInstruction, True)
                f.AddLabel(content, False)
                ' MessageBoxDefaultButton values are 0, &H100 and &H200, so dividing by &H100
                ' gives 0, 1 or 2. Math.Min clamps this to the last button: Button3 with YesNo
                ' gives Min(2, 1) = 1, the No button.
                Dim defaultIndex As Integer = Math.Min(CInt(defaultButton) \ &H100, results.Length - 1)
                For i As Integer = 0 To results.Length - 1
                    Dim b As Button = f.AddButton(ButtonText(results(i)), results(i))
                    ' Focus on the default button lets Enter press it; no AcceptButton is set
                    ' here, so Enter follows whichever button has focus.
                    If i = defaultIndex Then f.ActiveControl = b
                Next
                ' OnKeyDown puts the form title in front of this, so the clipboard receives title,
                ' main instruction, a blank line, then content.
                f.CopyText = mainInstruction & vbCrLf & vbCrLf & content
                Dim r As DialogResult = f.ShowDialog()
                ' 閉じるボックスで閉じたときは、Cancel がなければ No を、それもなければ最後の選択肢を返す。
                If Array.IndexOf(results, r) < 0 Then
                    ' Closing with the title bar box or Escape makes ShowDialog return Cancel.
                    ' With OK alone, Cancel is not in results and there is no No, so OK is
                    ' returned. With YesNo it becomes No; with AbortRetryIgnore it becomes Ignore.
                    r = If(Array.IndexOf(results, DialogResult.No) >= 0, DialogResult.No, results(results.Length - 1))
                End If
                ' The Using block disposes the form on this Return as well.
                Return r
            End Using
        End Function

        ''' <summary>
        ''' 一行の文字列を入力させる。キャンセルすると Canceled が True になり、defaultText を返す。
        ''' cueBanner は入力欄が空のあいだ灰色で表示する。
        ''' </summary>
        Public Shared Function inbox(ByVal title As String, ByVal message As String, Optional ByVal defaultText As String = "", Optional ByVal isPassword As Boolean = False, Optional ByVal cueBanner As String = "") As String
            Using f As New DialogForm(title)
                f.AddLabel(message, False)
                Dim tb As New TextBoxEx
                tb.Name = "inboxText"
                tb.Text = defaultText
                tb.UseSystemPasswordChar = isPassword
                tb.CueBanner = cueBanner
                f.AddControl(tb)
                ' Enter triggers the OK button and Escape the Cancel button. The title bar box
                ' also yields Cancel.
                f.AcceptButton = f.AddButton("OK", DialogResult.OK)
                f.CancelButton = f.AddButton("キャンセル", DialogResult.Cancel)
                f.ActiveControl = tb
                ' The flag is written before either Return, so Canceled always reflects this call.
                ' Any result other than OK counts as cancelled.
                m_canceled = f.ShowDialog() <> DialogResult.OK
                ' On cancel the caller gets defaultText back. Canceled is the only way to tell
                ' this apart from an accepted, unchanged default.
                If m_canceled Then Return defaultText
                Return tb.Text
            End Using
        End Function

        ''' <summary>
        ''' Maps each result to a caption with an access key, except Cancel and OK. OK and any
        ''' result not listed fall to "OK".
        ''' </summary>
        Friend Shared Function ButtonText(ByVal r As DialogResult) As String
            Select Case r
                Case DialogResult.Yes : Return "はい(&Y)"
                Case DialogResult.No : Return "いいえ(&N)"
                Case DialogResult.Cancel : Return "キャンセル"
                Case DialogResult.Retry : Return "再試行(&R)"
                Case DialogResult.Abort : Return "中止(&A)"
                Case DialogResult.Ignore : Return "無視(&I)"
                Case Else : Return "OK"
            End Select
        End Function

    End Class

    ''' <summary>
    ''' ライブラリのダイアログの土台。上から順に文や入力欄を並べ、下の帯に右寄せでボタンを並べる。
    ''' </summary>
    Friend Class DialogForm
        Inherits Form

        ''' <summary>
        ''' Labels wrap at this width and added controls are forced to it. The form grows only in
        ''' height as content is added.
        ''' </summary>
        Friend Const BodyWidth As Integer = 420
        ''' <summary>
        ''' A single top-down column holds all text and input controls, in the order they are added.
        ''' </summary>
        Friend ReadOnly Body As New FlowLayoutPanel
        ''' <summary>
        ''' The bottom strip of buttons, filled right to left.
        ''' </summary>
        Friend ReadOnly Buttons As New FlowLayoutPanel
        Private ReadOnly iconBox As New PictureBox
        ''' <summary>
        ''' While this is empty, OnKeyDown ignores Ctrl+C.
        ''' </summary>
        Friend CopyText As String = ""

        Friend Sub New(ByVal caption As String)
            ' A caption that is Nothing or "" falls back to Application.ProductName.
            Me.Text = If(String.IsNullOrEmpty(caption), Application.ProductName, caption)
            Me.Font = SystemFonts.MessageBoxFont
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterScreen
            ' KeyPreview sends keys to the form's OnKeyDown before the focused control, so Ctrl+C
            ' works even while a button has focus.
            Me.KeyPreview = True
            Me.AutoSize = True
            ' GrowAndShrink lets the form size itself exactly to the layout table, including
            ' wrapped labels.
            Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
            Me.BackColor = SystemColors.Window

            ' Row 0 holds the icon in column 0 and the body in column 1; row 1 holds the button
            ' strip spanning both columns.
            Dim top As New TableLayoutPanel With {.AutoSize = True, .ColumnCount = 2, .RowCount = 2, .Dock = DockStyle.Fill}
            iconBox.Size = New Size(32, 32)
            iconBox.Margin = New Padding(12, 12, 0, 0)
            ' Stays hidden unless AddIcon finds a system icon for the requested kind.
            iconBox.Visible = False
            Body.FlowDirection = FlowDirection.TopDown
            Body.WrapContents = False
            Body.AutoSize = True
            Body.Padding = New Padding(8, 10, 12, 10)
            Buttons.FlowDirection = FlowDirection.RightToLeft
            Buttons.AutoSize = False
            Buttons.Dock = DockStyle.Fill
            ' The strip is not auto-sized: it keeps a fixed 44-pixel height and fills the cell
            ' width.
            Buttons.Height = 44
            Buttons.Padding = New Padding(8)
            Buttons.BackColor = SystemColors.Control
            top.Controls.Add(iconBox, 0, 0)
            top.Controls.Add(Body, 1, 0)
            top.Controls.Add(Buttons, 0, 1)
            top.SetColumnSpan(Buttons, 2)
            Me.Controls.Add(top)
        End Sub

        Friend Sub AddIcon(ByVal icon As MessageBoxIcon)
            Dim ic As Icon = Nothing
            ' Hand and Stop share Error's enum value, Exclamation shares Warning's, and Asterisk
            ' shares Information's, so those aliases map here too. None and anything else leave
            ' the box hidden.
            Select Case icon
                Case MessageBoxIcon.Error : ic = SystemIcons.Error
                Case MessageBoxIcon.Warning : ic = SystemIcons.Warning
                Case MessageBoxIcon.Information : ic = SystemIcons.Information
                Case MessageBoxIcon.Question : ic = SystemIcons.Question
            End Select
            If ic IsNot Nothing Then
                iconBox.Image = ic.ToBitmap()
                iconBox.Visible = True
            End If
        End Sub

        Friend Function AddLabel(ByVal text As String, ByVal main As Boolean) As Label
            ' A MaximumSize height of 0 means no height limit, so the auto-sized label wraps at
            ' BodyWidth and grows downward as needed.
            Dim l As New Label With {.AutoSize = True, .MaximumSize = New Size(BodyWidth, 0), .Text = text}
            If main Then
                l.Name = "mainInstruction"
                ' The main instruction is bold at 1.3 times the form font size.
                l.Font = New Font(Me.Font.FontFamily, Me.Font.Size * 1.3F, FontStyle.Bold)
                l.ForeColor = Color.FromArgb(0, 51, 153)
            Else
                l.Name = "content"
            End If
            l.Margin = New Padding(3, 3, 3, 8)
            ' VB string comparison treats Nothing as "", so both Nothing and "" hide the label and
            ' it takes no space in the flow.
            l.Visible = text <> ""
            Body.Controls.Add(l)
            Return l
        End Function

        Friend Sub AddControl(ByVal c As Control)
            ' Only the width is forced; callers that need a particular height set it after this
            ' call, as regwid.AddText does.
            c.Width = BodyWidth
            Body.Controls.Add(c)
        End Sub

        Friend Function AddButton(ByVal text As String, ByVal result As DialogResult) As Button
            ' MinimumSize keeps short captions at 88 by 26, while AutoSize widens longer ones.
            Dim b As New Button With {.Text = text, .DialogResult = result, .AutoSize = True, .MinimumSize = New Size(88, 26), .UseVisualStyleBackColor = True}
            ' Add appends at the end, and a RightToLeft flow places index 0 rightmost. Moving each
            ' new button to index 0 pushes earlier ones left: adding Yes, No, Cancel shows them
            ' left to right in that order.
            Buttons.Controls.Add(b)
            ' 右寄せの並びで、最初に加えたボタンが左に来るように並べ替える。
            Buttons.Controls.SetChildIndex(b, 0)
            Return b
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' When a TextBox or a subclass of it has focus, Ctrl+C is left alone so it copies the
            ' selected text as usual.
            If e.Control AndAlso e.KeyCode = Keys.C AndAlso CopyText <> "" AndAlso Not TypeOf ActiveControl Is TextBox Then
                Clipboard.SetText(Me.Text & vbCrLf & CopyText)
                ' Handled stops the key from being processed any further once the text has been
                ' copied.
                e.Handled = True
            End If
        End Sub

    End Class

End Namespace
