''' <summary>
''' Checks the WAV that generateSound builds: 8-bit mono at 16000 bytes a second, each level held
''' for 64000 samples, four seconds.
''' </summary>
Public Class SoundTests
    <Fact>
    Public Sub GenerateSoundHoldsEachLevelTwoBarsAsEightBitSamples()
        Dim wav As Byte() = SCEC.sub_misc.generateSound(New List(Of Single) From {0, 50}, 120, 100)
        Assert.Equal(16000, BitConverter.ToInt32(wav, 28))
        Assert.Equal(1, BitConverter.ToInt16(wav, 32))
        Assert.Equal(8, BitConverter.ToInt16(wav, 34))
        Dim length As Integer = BitConverter.ToInt32(wav, 40)
        Assert.Equal(2 * 64000, length)
        ' Level 0 maps to 128 and level 50 to 178.
        Assert.Equal(128, wav(44))
        Assert.Equal(178, wav(44 + length - 1))
    End Sub
End Class
