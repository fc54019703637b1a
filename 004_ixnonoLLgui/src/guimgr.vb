Imports ixnono.LL
Imports System.Windows.Forms

''' <summary>
''' Keeps one LicSys plus two flags, and copies the flags onto each new guilicmgr dialog it opens,
''' so set Mozi and ikatu before calling showlicmgrdialog.
''' </summary>
Public Class guimgr
    Dim lisys As LicSys
    Dim m_mozi As Boolean = True 'メッセージを表示するかどうか
    Dim m_ikatu As Boolean = True

    Public Sub New(ByVal licsys As LicSys)
        lisys = licsys
    End Sub
    Public Sub showlicmgrdialog()
        Dim licmgr As New guilicmgr(lisys)
        licmgr.mozi = m_mozi
        ' ikatu only shows or hides Button2; the default True leaves it visible.
        licmgr.Button2.Visible = m_ikatu
        licmgr.ShowDialog()
    End Sub
    Public Property Mozi() As Boolean
        Get
            Return m_mozi
        End Get
        Set(ByVal Value As Boolean)
            m_mozi = Value
        End Set
    End Property
    ''' <summary>
    ''' Prefills LICX and LICZ with x and z; unlike the parameterless overload, it never applies
    ''' ikatu to Button2.
    ''' </summary>
    Public Sub showlicmgrdialog(ByVal x As String, ByVal z As String)
        Dim licmgr As New guilicmgr(lisys)
        licmgr.LICX.Text = x
        licmgr.LICZ.Text = z
        licmgr.mozi = m_mozi
        licmgr.ShowDialog()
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
    ''' <summary>
    ''' Throws NotSupportedException when lm.LCs.AllowNewinputTool is False; otherwise hands
    ''' OverWrite to kyo and AllowNoInput to cando, then returns the modal result.
    ''' </summary>
    Public Overloads Shared Function Show(ByVal lm As LicSys, Optional ByVal msg As String = "", Optional ByVal AllowNoInput As Boolean = True, Optional ByVal OverWrite As Boolean = True) As System.Windows.Forms.DialogResult
        Dim regform As New LicReg
        If Not lm.LCs.AllowNewinputTool Then
            Throw New System.NotSupportedException
        End If
        regform.lm = lm
        regform.kyo = OverWrite
        regform.cando = AllowNoInput
        ' An empty msg keeps Label1's designed text.
        If msg <> "" Then
            regform.Label1.Text = msg
        End If
        Return regform.ShowDialog()
    End Function
    ''' <summary>
    ''' Behaves like the overload above, but the dialog is shown modal to owner.
    ''' </summary>
    Public Overloads Shared Function Show(ByVal owner As IWin32Window, ByVal lm As LicSys, Optional ByVal msg As String = "", Optional ByVal AllowNoInput As Boolean = True, Optional ByVal OverWrite As Boolean = True) As System.Windows.Forms.DialogResult
        Dim regform As New LicReg
        If Not lm.LCs.AllowNewinputTool Then
            Throw New System.NotSupportedException
        End If
        regform.lm = lm
        regform.kyo = OverWrite
        regform.cando = AllowNoInput
        If msg <> "" Then
            regform.Label1.Text = msg
        End If
        Return regform.ShowDialog(owner)
    End Function
End Class
