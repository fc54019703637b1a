Namespace mb

    ''' <summary>
    ''' NumOnly で数字だけを入力でき、CueBanner を空のあいだ灰色で表示するテキストボックス。
    ''' </summary>
    Public Class TextBoxEx
        Inherits TextBox

        ''' <summary>
        ''' Cue text is drawn by a transparent child label at (1, 1) inside the box.
        ''' </summary>
        Private ReadOnly cue As New Label
        Private m_numOnly As Boolean = False

        Public Sub New()
            cue.AutoSize = True
            cue.ForeColor = SystemColors.GrayText
            cue.BackColor = Color.Transparent
            cue.Location = New Point(1, 1)
            cue.Visible = False
            ' The label covers part of the box, so a click on it moves focus to the box instead of
            ' being lost.
            AddHandler cue.Click, Sub() Me.Focus()
            Me.Controls.Add(cue)
        End Sub

        ''' <summary>
        ''' True のとき、数字と制御文字(BackSpace など)以外の入力を受け付けない。
        ''' </summary>
        Public Property NumOnly() As Boolean
            Get
                Return m_numOnly
            End Get
            Set(ByVal value As Boolean)
                m_numOnly = value
            End Set
        End Property

        ''' <summary>
        ''' 入力欄が空のあいだ表示する灰色の説明。
        ''' </summary>
        Public Property CueBanner() As String
            Get
                Return cue.Text
            End Get
            Set(ByVal value As String)
                cue.Text = value
                ShowCue()
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' Only typed characters are checked; text assigned through Text is not. Char.IsDigit
            ' also accepts other Unicode decimal digits, such as full-width ones.
            If m_numOnly AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            ' The cue is updated before TextChanged handlers run, so they see the label already
            ' matching the text.
            ShowCue()
            MyBase.OnTextChanged(e)
        End Sub

        Private Sub ShowCue()
            ' The font is copied on every update, so the cue follows a Font change on the box.
            cue.Font = Me.Font
            cue.Visible = Me.Text = "" AndAlso cue.Text <> ""
        End Sub

    End Class

End Namespace
