''' <summary>
''' Runs the Alea device through AleaLib: it opens the device and draws 32 bytes, words and doubles,
''' checking that each double lies in 0 to 1. It then closes the device and checks that the bytes
''' were not all equal and that some word was above 255.
''' </summary>
Public Class AleaLibTests

    <Fact>
    Public Sub AleaOpensGivesBytesWordsAndDoublesAndCloses()
        Dim alea As New AleaLib.Alea()
        alea.Open()
        Dim bytes As New HashSet(Of Byte)
        Dim words As New HashSet(Of UInteger)
        For i As Integer = 1 To 32
            bytes.Add(alea.GetRandomByte())
            words.Add(alea.GetRandomWord())
            Dim value As Double = alea.GetRandomDouble()
            Assert.InRange(value, 0.0, 1.0)
        Next
        alea.Close()
        Assert.True(bytes.Count > 1)
        Assert.True(words.Max() > Byte.MaxValue)
    End Sub

End Class
