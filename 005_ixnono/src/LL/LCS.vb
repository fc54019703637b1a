Namespace LL

    ''' <summary>
    ''' LL ライセンスシステムの版と、ライセンスIDの書式(XXXXX-XXXXX-XXXXX-XXXXX-XXXXX)。
    ''' </summary>
    Public Class LCS

        ''' <summary>ライブラリの版。</summary>
        Public ReadOnly Property Version As Integer = 2
        ''' <summary>False のとき、InputForm による入力を許さない。</summary>
        Public Property AllowNewinputTool As Boolean = True
        ''' <summary>IDの区切り文字。</summary>
        Public ReadOnly Property SplitChar As String = "-"
        ''' <summary>区切り文字を除いたIDの桁数。</summary>
        Public ReadOnly Property Ketasu As Integer = 25
        ''' <summary>IDに使える文字(大文字)。</summary>
        Public ReadOnly Property AllowChars As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        ''' <summary>区切り文字を挿入する位置。それぞれ、先に挿入した区切り文字も数える。</summary>
        Public ReadOnly Property HaifunB As Integer() = {5, 11, 17, 23}

    End Class

End Namespace
