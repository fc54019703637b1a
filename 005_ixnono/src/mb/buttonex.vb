Namespace mb

    ''' <summary>
    ''' Note に説明を入れると、Text を太字で上に、Note を小さな文字で下に表示するボタン。
    ''' Note が空のあいだは普通のボタンと同じ。
    ''' </summary>
    Public Class buttonex
        Inherits Button

        ''' <summary>
        ''' Margin on every side of the two-line layout; a further 4 pixels separate Text from Note,
        ''' both when measuring and when painting.
        ''' </summary>
        Private Const Pad As Integer = 8
        Private m_note As String = ""
        Private hot As Boolean = False
        Private pressed As Boolean = False

        ''' <summary>
        ''' Text の下に表示する説明。
        ''' </summary>
        Public Property Note() As String
            Get
                Return m_note
            End Get
            Set(ByVal value As String)
                ' Nothing becomes "", so the empty-note checks in GetPreferredSize and OnPaint
                ' also cover Nothing.
                m_note = If(value, "")
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Each call returns a new Font, which the Using blocks that call these functions dispose.
        ''' </summary>
        Private Function TextFont() As Font
            Return New Font(Me.Font, FontStyle.Bold)
        End Function

        Private Function NoteFont() As Font
            ' The note font is 90% of the button's font, e.g. 9 pt gives 8.1 pt.
            Return New Font(Me.Font.FontFamily, Me.Font.Size * 0.9F)
        End Function

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            If m_note = "" Then Return MyBase.GetPreferredSize(proposedSize)
            ' A proposed width of 0 or 1 means no width was given, so the current Width is used.
            Dim w As Integer = If(proposedSize.Width > 1, proposedSize.Width, Me.Width)
            Dim inner As New Size(w - Pad * 2, Integer.MaxValue)
            Dim flags As TextFormatFlags = TextFormatFlags.WordBreak
            Using tf As Font = TextFont(), nf As Font = NoteFont()
                Dim th As Integer = TextRenderer.MeasureText(Me.Text, tf, inner, flags).Height
                Dim nh As Integer = TextRenderer.MeasureText(m_note, nf, inner, flags).Height
                ' Height is Pad + text height + 4 + note height + Pad: text 15 and note 13 give 8
                ' + 15 + 4 + 13 + 8 = 48.
                Return New Size(w, Pad + th + 4 + nh + Pad)
            End Using
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If m_note = "" Then
                MyBase.OnPaint(e)
                Return
            End If
            ' State precedence is disabled, pressed, hot, default, then normal.
            Dim state As VisualStyles.PushButtonState = VisualStyles.PushButtonState.Normal
            If Not Me.Enabled Then
                state = VisualStyles.PushButtonState.Disabled
            ElseIf pressed Then
                state = VisualStyles.PushButtonState.Pressed
            ElseIf hot Then
                state = VisualStyles.PushButtonState.Hot
            ElseIf Me.IsDefault Then
                state = VisualStyles.PushButtonState.Default
            End If
            ButtonRenderer.DrawButton(e.Graphics, Me.ClientRectangle, Me.Focused AndAlso Me.ShowFocusCues, state)
            Dim color As Color = If(Me.Enabled, Me.ForeColor, SystemColors.GrayText)
            Dim flags As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.Left
            ' Text and Note wrap inside the button less Pad on each side, the same width
            ' GetPreferredSize measures with.
            Dim inner As New Rectangle(Pad, Pad, Me.Width - Pad * 2, Me.Height - Pad * 2)
            Using tf As Font = TextFont(), nf As Font = NoteFont()
                Dim th As Integer = TextRenderer.MeasureText(Me.Text, tf, inner.Size, flags).Height
                TextRenderer.DrawText(e.Graphics, Me.Text, tf, inner, color, flags)
                ' The note area starts 4 pixels below the measured title height and shrinks by the
                ' same amount.
                inner.Y += th + 4
                inner.Height -= th + 4
                TextRenderer.DrawText(e.Graphics, m_note, nf, inner, color, flags)
            End Using
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            hot = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            hot = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            ' Only the left button counts as a press.
            pressed = e.Button = MouseButtons.Left
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            pressed = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

    End Class

End Namespace
