''' <summary>
''' 引数の数値を Base31、Base36Codec、CustomBase36Codec で符号化し、復号して両方向を表示する。
''' Base31 は1バイトずつ符号化する(1バイトなら Decode(Encode(b)) は b そのもの)。
''' 例: NumericCodecs.Example.exe 255 123456789
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim b31 As New Base31
        Dim custom As New CustomBase36Codec("0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ")
        For Each arg As String In args
            ' Long.Parse throws on a non-numeric argument, ending the loop there, and negative
            ' numbers are accepted.
            Dim n As Long = Long.Parse(arg)
            Dim codes As New List(Of String)
            Dim decoded As New List(Of String)
            ' GetBytes always yields eight bytes in machine byte order, so 255 gives codes for 255
            ' followed by seven zeros, and the decoded list reads 255,0,0,0,0,0,0,0 on a
            ' little-endian machine.
            For Each b As Byte In BitConverter.GetBytes(n)
                Dim code As String = b31.Encode(New Byte() {b})
                codes.Add(code)
                decoded.Add(b31.Decode(code)(0).ToString())
            Next
            Console.WriteLine("{0}: Base31 {1} -> {2}", arg, String.Join(" ", codes), String.Join(",", decoded))
            Dim enc36 As String = Base36Codec.ToStr64(n)
            Console.WriteLine("{0}: Base36Codec {1} -> {2}", arg, enc36, Base36Codec.ParseInt64(enc36))
            Dim encCustom As String = custom.ToStr64(n)
            Console.WriteLine("{0}: CustomBase36Codec {1} -> {2}", arg, encCustom, custom.ParseInt64(encCustom))
        Next
    End Sub
End Module
