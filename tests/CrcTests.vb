''' <summary>
''' Fills the shared SLN_ComSndByte buffer, then checks the XOR result of SLN_Com_Crc8 for an
''' eight-byte frame and a four-byte frame.
''' </summary>
Public Class CrcTests

    <Fact>
    Public Sub Crc8XorsBytesOneToLengthLessThree()
        SLN_ComSndByte = New Byte() {&HAA, 1, 8, 4, 16, 32, 64, 128}
        Assert.Equal(CByte(1 Xor 8 Xor 4 Xor 16 Xor 32), SLN_Com_Crc8(8))
        SLN_ComSndByte = New Byte() {&HAA, 1, 3, 4}
        Assert.Equal(CByte(0), SLN_Com_Crc8(4))
    End Sub
End Class
