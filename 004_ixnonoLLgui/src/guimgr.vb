Imports ixnono.LL
Imports System.Windows.Forms

Public Class guimgr
    Dim lisys As LicSys
    Dim m_mozi As Boolean = True 'メッセージを表示するかどうか
    Dim m_ikatu As Boolean = True

    Public Sub New(ByVal licsys As LicSys)
        lisys = licsys
    End Sub
    Public Sub showlicmgrdialog()
        Dim hogehoge As New guilicmgr(lisys)
        hogehoge.mozi = m_mozi
        hogehoge.Button2.Visible = m_ikatu
        hogehoge.ShowDialog()
    End Sub
    Public Property Mozi() As Boolean
        Get
            Return m_mozi
        End Get
        Set(ByVal Value As Boolean)
            m_mozi = Value
        End Set
    End Property
    Public Sub showlicmgrdialog(ByVal x As String, ByVal z As String)
        Dim hogehoge As New guilicmgr(lisys)
        hogehoge.LICX.Text = x
        hogehoge.LICZ.Text = z
        hogehoge.mozi = m_mozi
        hogehoge.ShowDialog()
    End Sub
    Public Property ikatu() As Boolean
        Get
            Return m_ikatu
        End Get
        Set(ByVal Value As Boolean)
            m_ikatu = Value
        End Set
    End Property

End Class

Public Class InputForm
    Public Sub New()
        '何もせず
    End Sub
    Public Overloads Shared Function Show(ByVal lm As LicSys, Optional ByVal msg As String = "", Optional ByVal AllowNoInput As Boolean = True, Optional ByVal OverWrite As Boolean = True) As System.Windows.Forms.DialogResult
        Dim fho As New LicReg
        If Not lm.LCs.AllowNewinputTool Then
            Throw New System.NotSupportedException
        End If
        fho.lm = lm
        fho.kyo = OverWrite
        fho.cando = AllowNoInput
        If msg <> "" Then
            fho.Label1.Text = msg
        End If
        Dim zz As DialogResult = fho.ShowDialog()
        Return zz
    End Function
    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal lm As LicSys, Optional ByVal msg As String = "", Optional ByVal AllowNoInput As Boolean = True, Optional ByVal OverWrite As Boolean = True) As System.Windows.Forms.DialogResult
        Dim fho As New LicReg
        If Not lm.LCs.AllowNewinputTool Then
            Throw New System.NotSupportedException
        End If
        fho.lm = lm
        fho.kyo = OverWrite
        fho.cando = AllowNoInput
        If msg <> "" Then
            fho.Label1.Text = msg
        End If
        Dim zz As DialogResult = fho.ShowDialog(owner)
        Return zz
    End Function
End Class
