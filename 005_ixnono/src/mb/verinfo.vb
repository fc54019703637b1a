Namespace mb

    ''' <summary>
    ''' バージョン情報のダイアログ。製品名・エディション(AddionalAppName)・バージョンを表示し、
    ''' ShowTextBox のとき tbName の見出しの下に tbInfo の文を表示する。
    ''' </summary>
    Public Class verinfo

        ''' <summary>tbInfo の見出し。</summary>
        Public tbName As String = ""
        ''' <summary>テキストボックスに表示する文。</summary>
        Public tbInfo As String = ""
        ''' <summary>製品名の後ろに付けるエディション名。</summary>
        Public AddionalAppName As String = ""
        ''' <summary>
        ''' When True, ShowDialog adds tbName as a plain label and tbInfo in a read-only multi-line
        ''' box 110 pixels high.
        ''' </summary>
        Public ShowTextBox As Boolean = False
        ''' <summary>True のとき使用承諾契約書のリンクを表示する。押すと Clicked_ELUA が起きる。</summary>
        Public ShowELUA As Boolean = False
        ''' <summary>True のとき ButtonText のボタンを表示する。押すと Clicked_Button が起きる。</summary>
        Public ShowButton As Boolean = False
        ''' <summary>
        ''' Caption of the extra button shown when ShowButton is True.
        ''' </summary>
        Public ButtonText As String = ""

        ''' <summary>
        ''' Both events are raised from control handlers while the modal dialog is still open, with
        ''' this verinfo as sender.
        ''' </summary>
        Public Event Clicked_Button As EventHandler
        Public Event Clicked_ELUA As EventHandler

        Public Function ShowDialog() As DialogResult
            Using f As New DialogForm("バージョン情報")
                ' Trim drops the trailing space when AddionalAppName is empty.
                f.AddLabel((Application.ProductName & " " & AddionalAppName).Trim, True)
                f.AddLabel("バージョン " & Application.ProductVersion, False)
                If ShowTextBox Then
                    ' An empty tbName hides the heading, because AddLabel hides empty text.
                    f.AddLabel(tbName, False)
                    Dim tb As New TextBox With {.Name = "tbInfo", .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Height = 110, .Text = tbInfo}
                    f.AddControl(tb)
                End If
                If ShowELUA Then
                    Dim ll As New LinkLabel With {.Name = "elua", .Text = "使用承諾契約書", .AutoSize = True, .Margin = New Padding(3, 8, 3, 3)}
                    AddHandler ll.LinkClicked, Sub() RaiseEvent Clicked_ELUA(Me, EventArgs.Empty)
                    f.Body.Controls.Add(ll)
                End If
                If ShowButton Then
                    ' DialogResult.None keeps the dialog open after the click, so Clicked_Button
                    ' can run while the user stays in the dialog.
                    Dim b As Button = f.AddButton(ButtonText, DialogResult.None)
                    AddHandler b.Click, Sub() RaiseEvent Clicked_Button(Me, EventArgs.Empty)
                End If
                Dim ok As Button = f.AddButton("OK", DialogResult.OK)
                f.AcceptButton = ok
                ' OK is both the accept and the cancel button, so Enter and Escape both close with
                ' OK. Only the title bar box returns Cancel.
                f.CancelButton = ok
                f.ActiveControl = ok
                Return f.ShowDialog()
            End Using
        End Function

    End Class

End Namespace
