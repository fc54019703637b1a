''' <summary>
''' Unit tests that check each codec round-trips and pins a few exact encodings. The Base31 tests
''' cover both the instance Encode/Decode pair and the shared Tostringx/Fromstringx pair, and they
''' also check that a character outside its list is rejected. Base36Codec is exercised through its
''' shared Int32 and Int64 methods. CustomBase36Codec is built with an explicit 36-character
''' alphabet. A separate test expects the parsers to reject an unknown character with
''' FormatException and an empty or Nothing string with ArgumentException.
''' </summary>
Public Class CodecTests

    <Fact>
    Public Sub Base31DecodeInvertsEncode()
        Dim b31 As New Base31
        ' The samples {0} and {0, 1} begin with zero bytes, so the round trip must keep leading
        ' zeros rather than treating them as empty.
        For Each bytes As Byte() In {New Byte() {255}, New Byte() {21}, New Byte() {0}, New Byte() {1, 2, 200}, New Byte() {0, 1}, New Byte() {255, 3}}
            Assert.Equal(bytes, b31.Decode(b31.Encode(bytes)))
            Assert.Equal(bytes, Base31.Fromstringx(Base31.Tostringx(bytes)))
        Next
        ' Ten bits make exactly two characters, with no padding group and no marker.
        Assert.Equal("GG", b31.Encode(New Byte() {255, 3}))
        For b As Integer = 0 To 255
            Assert.Equal(New Byte() {CByte(b)}, b31.Decode(b31.Encode(New Byte() {CByte(b)})))
        Next
    End Sub

    <Fact>
    Public Sub Base31RejectsCharacterOutsideList()
        Assert.Throws(Of ArgumentException)(Function() New Base31().Decode("1a"))
    End Sub

    <Fact>
    Public Sub Base36CodecRoundTrips()
        For Each n As Integer In {0, 31, 32, 33, Integer.MaxValue}
            Assert.Equal(n, Base36Codec.ParseInt32(Base36Codec.ToStr(n)))
        Next
        ' A two-digit "11" equals radix plus one, so 33 pins the radix at 32, which is why 31, 32
        ' and 33 straddle the one-to-two digit boundary above.
        Assert.Equal("11", Base36Codec.ToStr(33))
        ' 9007199254740993 is 2^53 + 1, which Double cannot hold exactly, so it catches any
        ' conversion through floating point.
        For Each n As Long In {0L, 1024L, 123456789012L, 9007199254740993L, Long.MaxValue}
            Assert.Equal(n, Base36Codec.ParseInt64(Base36Codec.ToStr64(n)))
        Next
    End Sub

    <Fact>
    Public Sub CustomBase36CodecRoundTripsInItsOwnRadix()
        Dim codec As New CustomBase36Codec("0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ")
        ' With this alphabet, 35 gives "Z", 36 gives "10" and 1295 gives "ZZ", the largest
        ' two-digit value.
        Assert.Equal("ZZ", codec.ToStr(36 * 36 - 1))
        For Each n As Integer In {0, 35, 36, 1295, 987654}
            Assert.Equal(n, codec.ParseInt32(codec.ToStr(n)))
        Next
        For Each n As Long In {0L, 36L, 98765432109L, 9007199254740993L, Long.MaxValue}
            Assert.Equal(n, codec.ParseInt64(codec.ToStr64(n)))
        Next
    End Sub

    <Fact>
    Public Sub ParsersRejectUnknownCharacterAndEmptyString()
        Assert.Throws(Of FormatException)(Function() Base36Codec.ParseInt32("1B"))
        Assert.Throws(Of FormatException)(Function() New CustomBase36Codec().ParseInt64("q"))
        Assert.Throws(Of ArgumentException)(Function() Base36Codec.ParseInt64(""))
        Assert.Throws(Of ArgumentException)(Function() New CustomBase36Codec().ParseInt32(Nothing))
    End Sub

End Class
