Imports UnrealBites

Public Class CompactIntegerTests
    <Fact>
    Public Sub Decodes_one_and_several_bytes_with_the_sign_bit()
        Dim compact As New CompactInteger(New Byte() {&H5, 0, 0, 0, 0})
        Assert.Equal(5, compact.DecompressedInt)
        Assert.Equal(0, compact.BytePosition)

        ' 0x40 in the first byte and 0x80 in the next ones say that another byte follows.
        compact.Assign(New Byte() {&H41, &H81, &H1, &H7F, 0})
        Assert.Equal(1 + (1 << 6) + (1 << 13), compact.DecompressedInt)
        Assert.Equal(2, compact.BytePosition)

        ' 0x80 in the first byte is the sign, and it applies to the whole value.
        compact.Assign(New Byte() {&HC1, &H2, 0, 0, 0})
        Assert.Equal(-(1 + (2 << 6)), compact.DecompressedInt)
        compact.Assign(New Byte() {&H85, &H2, 0, 0, 0})
        Assert.Equal(-5, compact.DecompressedInt)
    End Sub
End Class
