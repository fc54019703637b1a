Namespace sy

    ''' <summary>
    ''' プログラム自身が持つ評価用ライセンス。regwid.Evaldata1 に並べると、その id はライセンスサーバーに
    ''' 問い合わせずに登録できる。
    ''' </summary>
    Public Class EvalLic

        ''' <summary>ライセンスID(XXXXX-XXXXX-XXXXX-XXXXX-XXXXX の形)。</summary>
        Public ReadOnly id As String
        ''' <summary>最初に登録した日から使える日数。999999 は期限なし(フリー版)。</summary>
        Public ReadOnly days As Integer
        ''' <summary>このライセンスのランク(regwid.lank_sp になる)。</summary>
        Public ReadOnly evallank As Integer

        ''' <summary>
        ''' 4 番目の引数は呼び出し元が渡すが、このクラスでは使わない。
        ''' </summary>
        Public Sub New(ByVal id As String, ByVal days As Integer, ByVal evallank As Integer, ByVal flag As Boolean)
            Me.id = id
            Me.days = days
            Me.evallank = evallank
        End Sub

    End Class

End Namespace
