Namespace mb

    ''' <summary>
    ''' 説明付きの大きなボタン(最大三つ)から一つを選ばせるダイアログ。
    ''' 表示するボタンの Visible/Text/Note を設定してから go を呼ぶ。
    ''' </summary>
    Public Class selectform

        ''' <summary>表題(タイトルバーの文字)。</summary>
        Public Title As String = ""
        ''' <summary>ボタンの上に太字で表示する問い。</summary>
        Public Body As String = ""
        ''' <summary>True のとき[キャンセル]ボタンを表示する。</summary>
        Public showcancel As Boolean = False

        Public btn1Visible As Boolean = False
        Public btn1Text As String = ""
        Public btn1Note As String = ""
        Public btn1Enabled As Boolean = True

        Public btn2Visible As Boolean = False
        Public btn2Text As String = ""
        Public btn2Note As String = ""

        Public btn3Visible As Boolean = False
        Public btn3Text As String = ""
        Public btn3Note As String = ""

        ''' <summary>
        ''' ダイアログを表示し、押されたボタンの番号(1～3)を返す。キャンセルや閉じるボックスでは -1。
        ''' </summary>
        Public Function go() As Integer
            ' Stays -1 unless a choice button's Click handler sets it.
            Dim chosen As Integer = -1
            Using f As New DialogForm(Title)
                f.AddLabel(Body, True)
                Dim visibles As Boolean() = {btn1Visible, btn2Visible, btn3Visible}
                Dim texts As String() = {btn1Text, btn2Text, btn3Text}
                Dim notes As String() = {btn1Note, btn2Note, btn3Note}
                For i As Integer = 0 To 2
                    If Not visibles(i) Then Continue For
                    ' Declared inside the loop, so each Click lambda captures its own 1, 2 or 3.
                    Dim number As Integer = i + 1
                    Dim b As New buttonex
                    b.Name = "btn" & number
                    b.Text = texts(i)
                    b.Note = notes(i)
                    b.TextAlign = ContentAlignment.MiddleLeft
                    ' Every choice button closes with OK; chosen tells which one it was.
                    b.DialogResult = DialogResult.OK
                    ' Only the first button can be disabled; buttons 2 and 3 are always enabled.
                    b.Enabled = i <> 0 OrElse btn1Enabled
                    b.BackColor = SystemColors.Control
                    f.AddControl(b)
                    ' Height is the note-aware preferred height at the current width, at least 40
                    ' pixels.
                    b.Height = Math.Max(b.GetPreferredSize(New Size(b.Width, 0)).Height, 40)
                    AddHandler b.Click, Sub() chosen = number
                Next
                ' As CancelButton it also answers Escape.
                If showcancel Then f.CancelButton = f.AddButton("キャンセル", DialogResult.Cancel)
                ' Any result other than OK gives -1, and returning from inside Using still
                ' disposes the form.
                If f.ShowDialog() <> DialogResult.OK Then Return -1
            End Using
            Return chosen
        End Function

    End Class

End Namespace
