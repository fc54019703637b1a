Namespace My
    ''' <summary>
    ''' プログラムの開始。MainForm を開き、閉じたら終了する。
    ''' </summary>
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Passing Windows authentication to the base constructor makes My.User describe the
        ''' signed-in Windows account, and turning off single-instance lets the elevated copy that
        ''' MainForm starts run as its own process.
        ''' </summary>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            ' Refers to MainForm's default instance, so its constructor's OS checks run when the
            ' application creates the main form.
            Me.MainForm = Global.BLManage.MainForm
        End Sub
    End Class
End Namespace
