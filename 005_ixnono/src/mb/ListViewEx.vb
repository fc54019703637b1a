Namespace mb

    ''' <summary>
    ''' UseVistaStyle でエクスプローラーと同じ見た目(Windows のテーマ "explorer")にできるリストビュー。
    ''' テーマは Windows でのみ使われ、ほかの環境では普通のリストビューのまま。
    ''' </summary>
    Public Class ListViewEx
        Inherits ListView

        Private m_vista As Boolean = False

        <Runtime.InteropServices.DllImport("uxtheme.dll", CharSet:=Runtime.InteropServices.CharSet.Unicode)>
        Private Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal appName As String, ByVal idList As String) As Integer
        End Function

        ''' <summary>
        ''' Setting the property before the window exists only stores it; OnHandleCreated applies it
        ''' then, and again whenever the handle is recreated.
        ''' </summary>
        Public Property UseVistaStyle() As Boolean
            Get
                Return m_vista
            End Get
            Set(ByVal value As Boolean)
                m_vista = value
                If IsHandleCreated Then ApplyTheme()
            End Set
        End Property

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            ApplyTheme()
        End Sub

        Private Sub ApplyTheme()
            ' uxtheme.dll is only called on Windows NT platforms.
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return
            ' When the property is off, Nothing is passed instead of "explorer", so switching it
            ' off at run time returns the list to the default theme.
            SetWindowTheme(Me.Handle, If(m_vista, "explorer", Nothing), Nothing)
        End Sub

    End Class

End Namespace
