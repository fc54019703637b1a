Namespace mb

    ''' <summary>
    ''' 処理の進み具合を表示するモードレスのダイアログ。値を設定するたびにメッセージを処理して
    ''' 描き直すので、処理中のループの中から使える。表示中は owner への操作を止めておく。
    ''' </summary>
    Public Class ProgressDialog

        Private ReadOnly f As New DialogForm("")
        Private ReadOnly titleLabel As Label
        Private ReadOnly messageLabel As Label
        Private ReadOnly bar As New ProgressBar With {.Name = "bar"}
        Private ownerControl As Control

        Public Sub New()
            ' The title label goes in first, then the message label, then the bar.
            titleLabel = f.AddLabel("", True)
            messageLabel = f.AddLabel("", False)
            f.AddControl(bar)
            ' The button row is hidden, so the dialog has no button to close it; the caller ends
            ' it with Close.
            f.Buttons.Visible = False
        End Sub

        ''' <summary>太字の見出し。空なら表示しない。</summary>
        Public Property Title() As String
            Get
                Return titleLabel.Text
            End Get
            Set(ByVal value As String)
                titleLabel.Text = value
                ' An empty title hides the label; Message follows the same rule.
                titleLabel.Visible = value <> ""
                Redraw()
            End Set
        End Property

        Public Property Message() As String
            Get
                Return messageLabel.Text
            End Get
            Set(ByVal value As String)
                messageLabel.Text = value
                messageLabel.Visible = value <> ""
                Redraw()
            End Set
        End Property

        ''' <summary>True のとき、進み具合の分からない処理として流れるバー(マーキー)にする。</summary>
        Public Property PbMuq() As Boolean
            Get
                Return bar.Style = ProgressBarStyle.Marquee
            End Get
            Set(ByVal value As Boolean)
                bar.Style = If(value, ProgressBarStyle.Marquee, ProgressBarStyle.Continuous)
                Redraw()
            End Set
        End Property

        Public Property Maximum() As Integer
            Get
                Return bar.Maximum
            End Get
            Set(ByVal value As Integer)
                ' ProgressBar throws ArgumentOutOfRangeException for a Value above Maximum, so
                ' raise Maximum before Value.
                bar.Maximum = value
                Redraw()
            End Set
        End Property

        Public Property Value() As Integer
            Get
                Return bar.Value
            End Get
            Set(ByVal value As Integer)
                bar.Value = value
                Redraw()
            End Set
        End Property

        Public Property TopMost() As Boolean
            Get
                Return f.TopMost
            End Get
            Set(ByVal value As Boolean)
                f.TopMost = value
            End Set
        End Property

        Public Sub Show(ByVal owner As IWin32Window)
            ' Only an owner that is a Control can be disabled; any other IWin32Window stays
            ' usable. The control is remembered so that Close can re-enable it.
            ownerControl = TryCast(owner, Control)
            If ownerControl IsNot Nothing Then ownerControl.Enabled = False
            f.Show(owner)
            Redraw()
        End Sub

        Public Sub Close()
            f.Close()
            ' The owner is re-enabled after the form closes.
            If ownerControl IsNot Nothing Then ownerControl.Enabled = True
        End Sub

        Private Sub Redraw()
            ' DoEvents lets the dialog repaint while the caller's loop holds the UI thread. It
            ' also dispatches other pending input, which is why Show disables the owner. Before
            ' Show or after Close, the setters only store the value.
            If f.Visible Then Application.DoEvents()
        End Sub

    End Class

End Namespace
