Public Class Base31
	Dim list As String = "1234567890QWERTYUPASDFHJKXCVBNMGL"

	''' <summary>
	''' bit数値を何進数かのvarcharで保存する場合に使えるかもしれない
	''' 現在の文字列は16進数と完全互換
	''' </summary>
	''' <param name="bytea">byte配列</param>
	Public Function Encode(ByVal bytea As Byte()) As String
		'***注意***
		'変換結果の最後に空文字列(束)をつけるので最後で半端になる場合もある

		Dim str As String = Tostringx(bytea, 2)

		'大抵は割り切れない
		Dim amari As Integer = str.Length Mod 5
		' Pads so that every 5-character Substring below is complete. One byte 0xFF is
		' "11111111", amari 3, padded to "1111111100", which makes two groups. A length that
		' is already a multiple of five gets no padding.
		str = str.PadRight(str.Length + (5 - amari) Mod 5, "0"c)

		Dim group As String
		Dim index As Integer
		Dim encstr As String = ""

		For i As Integer = 0 To str.Length - 1 Step 5
			group = str.Substring(i, 5)
			index = Convert.ToInt32(group, 2)
			encstr &= Me.list.Substring(index, 1)
		Next

		' A 5-bit group never yields index 32, so these trailing characters only record how
		' many bits the last group held.
		For i As Integer = 1 To amari
			encstr &= Me.list.Substring(32, 1)
		Next

		Return encstr
	End Function

	'bit数が途中までならStringでもいいかな?
	Public Function Decode(ByVal str As String) As Byte()
		Dim markCount As Integer = str.Length - str.IndexOf(list.Substring(32, 1))
		If markCount < 0 Or str.IndexOf(list.Substring(32, 1)) = -1 Then
			markCount = 0
		End If

		Dim value As Integer
		Dim decstr As String = ""
		'デコードする処理
		For i As Integer = 0 To str.Length - 1 - markCount
			value = Me.list.IndexOf(str.Substring(i, 1))
			' Any character not in list, lowercase letters included, is rejected.
			If value = -1 Then Throw New ArgumentException("指定した文字列に無効な文字が含まれています。", "str")
			decstr &= Convert.ToString(value, 2).PadLeft(5, "0"c)
		Next

		'最後の束の埋め草(5 - 印の数)bitを取り除く(印がなければ埋め草もない)
		decstr = decstr.Substring(0, decstr.Length - (5 - markCount) Mod 5)
		'bit化
		Return Fromstringx(decstr, 2)
	End Function

	''' <summary>
	''' Bytes化
	''' </summary>
	''' <param name="Bytea">付加するBytes</param>
	''' <returns>データのString表現</returns>
	Public Shared Function Tostringx(ByVal Bytea() As Byte, Optional ByVal base As Integer = 16) As String
		Tostringx = ""
		' This is the number of digits 255 needs in this base, 8 for base 2 and 2 for base 16.
		' It is used as the chunk width.
		Dim width As Integer = Convert.ToString(Byte.MaxValue, base).Length
		For Each ByteB As Byte In Bytea
			' Each byte is prepended, so the first array element ends up rightmost.
			Tostringx = Convert.ToString(ByteB, base).PadLeft(width, "0"c) & Tostringx
		Next
		' Leading zeros are stripped but one character is always kept, so the result is not a
		' fixed width per byte.
		While Tostringx.Substring(0, 1) = "0" And Tostringx.Length > 1
			Tostringx = Tostringx.Remove(0, 1)
		End While
	End Function

	''' <summary>
	''' Bytes配列に変換
	''' </summary>
	''' <param name="st">String</param>
	''' <param name="base">StringがByte配列に変換可能である必要がある</param>
	''' <returns>ByteA</returns>
	Public Shared Function Fromstringx(ByVal st As String, Optional ByVal base As Integer = 16) As Byte()
		Dim bytes(0) As Byte
		Dim j As Integer = 0
		Dim nuls As Integer = 0

		Dim width As Integer = Convert.ToString(Byte.MaxValue, base).Length
		Dim str As String

		For i As Integer = 0 To st.Length - 1 Step width
			ReDim Preserve bytes(j)
			If i + width > st.Length Then
				nuls = i + width - st.Length
			End If

			' Chunks are taken from the right end, because Tostringx puts the first array element
			' rightmost and strips the leading zeros. The last chunk, the leftmost, is shorter
			' when the length is not a multiple of the width: base 2 with 10 characters gives 2.
			str = st.Substring(st.Length - i - width + nuls, width - nuls)
			bytes(j) = Convert.ToByte(str, base)
			j += 1
		Next

		Return bytes
	End Function
End Class

''' <summary>
''' unionとは逆の結合子の意
''' </summary>
Public Class Base36Codec

	'ソルト化に最適だと思われるでたらめ順
	Public Shared list As String = "0123456789QWERTYUPASDFGHJKLXCVNM"

	''' <summary>
	''' Int化
	''' </summary>
	''' <param name="str">ToStrした文字列</param>
	''' <returns>数値</returns>
	Public Overloads Shared Function ParseInt32(ByVal str As String) As Int32

		' In VB, Nothing compares equal to "", so a null argument is rejected here too.
		If str = "" Then Throw New ArgumentException("必須項目に未記入の項目があります", "str")

		Dim int32 As Int32
		Dim val As Integer
		For i As Integer = 0 To str.Length - 1
			val = list.IndexOf(str(i))
			If val = -1 Then Throw New FormatException("文字'" & str(i) & "'はこの変換処理に対して無効です。")
			' ^ returns a Double, so the sum is built as a Double and converted back to Int32
			' on assignment. A total above Int32.MaxValue raises OverflowException there. "10"
			' gives 1*32+0 = 32.
			int32 += val * (list.Length ^ (str.Length - i - 1))
		Next
		Return int32
	End Function

	''' <summary>
	''' Int化
	''' </summary>
	''' <param name="str">ToStr64した文字列</param>
	''' <returns>数値</returns>
	Public Overloads Shared Function ParseInt64(ByVal str As String) As Int64

		If str = "" Then Throw New ArgumentException("必須項目に未記入の項目があります", "str")

		Dim int64 As Int64
		Dim val As Long
		For i As Integer = 0 To str.Length - 1
			val = list.IndexOf(str(i))
			If val = -1 Then Throw New FormatException("文字'" & str(i) & "'はこの変換処理に対して無効です。")
			int64 += val * CLng(list.Length ^ (str.Length - i - 1))
		Next
		Return int64
	End Function

	''' <summary>
	''' 圧縮文字列化
	''' </summary>
	''' <param name="int32">数値</param>
	''' <returns>圧縮文字列</returns>
	Public Overloads Shared Function ToStr(ByVal int32 As Int32) As String
		Dim tempstr As String = ""
		Dim revsestr As String = ""

		Dim temp32 As Int32 = int32

		Do
			' Digits come out least significant first and are reversed below, so 33 gives
			' "1","1" and then "11". Zero still yields one digit because the test is at the
			' loop end. A negative input gives a negative remainder, and Substring throws.
			tempstr &= list.Substring(temp32 Mod list.Length, 1)
			temp32 \= list.Length
		Loop Until temp32 = 0

		For i As Integer = tempstr.Length - 1 To 0 Step -1
			revsestr &= tempstr.Substring(i, 1)
		Next

		Return revsestr
	End Function

	''' <summary>
	''' 圧縮文字列化
	''' </summary>
	''' <param name="int64">数値</param>
	''' <returns>圧縮文字列</returns>
	Public Overloads Shared Function ToStr64(ByVal int64 As Int64) As String
		Dim tempstr As String = ""
		Dim revsestr As String = ""

		Dim temp64 As Int64 = int64

		Do
			tempstr &= list.Substring(temp64 Mod list.Length, 1)
			temp64 \= list.Length
		Loop Until temp64 = 0

		For i As Integer = tempstr.Length - 1 To 0 Step -1
			revsestr &= tempstr.Substring(i, 1)
		Next

		Return revsestr
	End Function


End Class

Public Class CustomBase36Codec

	'ソルト化に最適だと思われるでたらめ順
	Public list As String = "0123456789QWERTYUPASDFGHJKLXCVNM"


	Public Sub New()
	End Sub

	''' <summary>
	''' The length of listex sets the radix. Its characters must be distinct, because IndexOf
	''' returns the first match and a repeated character cannot be parsed back to a later
	''' position.
	''' </summary>
	Public Sub New(ByVal listex As String)
		list = listex
	End Sub

	''' <summary>
	''' Int化
	''' </summary>
	''' <param name="str">ToStrした文字列</param>
	''' <returns>数値</returns>
	Public Overloads Function ParseInt32(ByVal str As String) As Int32

		If str = "" Then Throw New ArgumentException("必須項目に未記入の項目があります", "str")

		Dim int32 As Int32
		Dim val As Integer
		For i As Integer = 0 To str.Length - 1
			val = list.IndexOf(str(i))
			If val = -1 Then Throw New FormatException("文字'" & str(i) & "'はこの変換処理に対して無効です。")
			int32 += val * (list.Length ^ (str.Length - i - 1))
		Next
		Return int32
	End Function

	''' <summary>
	''' Int化
	''' </summary>
	''' <param name="str">ToStr64した文字列</param>
	''' <returns>数値</returns>
	Public Overloads Function ParseInt64(ByVal str As String) As Int64

		If str = "" Then Throw New ArgumentException("必須項目に未記入の項目があります", "str")

		Dim int64 As Int64
		Dim val As Long
		For i As Integer = 0 To str.Length - 1
			val = list.IndexOf(str(i))
			If val = -1 Then Throw New FormatException("文字'" & str(i) & "'はこの変換処理に対して無効です。")
			int64 += val * CLng(list.Length ^ (str.Length - i - 1))
		Next
		Return int64
	End Function

	''' <summary>
	''' 圧縮文字列化
	''' </summary>
	''' <param name="int32">数値</param>
	''' <returns>圧縮文字列</returns>
	Public Overloads Function ToStr(ByVal int32 As Int32) As String
		Dim tempstr As String = ""
		Dim revsestr As String = ""

		Dim temp32 As Int32 = int32

		Do
			tempstr &= list.Substring(temp32 Mod list.Length, 1)
			temp32 \= list.Length
		Loop Until temp32 = 0

		For i As Integer = tempstr.Length - 1 To 0 Step -1
			revsestr &= tempstr.Substring(i, 1)
		Next

		Return revsestr
	End Function

	''' <summary>
	''' 圧縮文字列化
	''' </summary>
	''' <param name="int64">数値</param>
	''' <returns>圧縮文字列</returns>
	Public Overloads Function ToStr64(ByVal int64 As Int64) As String
		Dim tempstr As String = ""
		Dim revsestr As String = ""

		Dim temp64 As Int64 = int64

		Do
			tempstr &= list.Substring(temp64 Mod list.Length, 1)
			temp64 \= list.Length
		Loop Until temp64 = 0

		For i As Integer = tempstr.Length - 1 To 0 Step -1
			revsestr &= tempstr.Substring(i, 1)
		Next

		Return revsestr
	End Function


End Class
