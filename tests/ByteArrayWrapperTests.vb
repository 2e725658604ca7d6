''' <summary>
''' Checks that a byte array set on ByteArrayWrapper comes back unchanged through GetValue's ByRef
''' argument, and that Inited turns True after a set and False again once Nothing is set.
''' </summary>
Public Class ByteArrayWrapperTests

    <Fact>
    Public Sub HandsAByteArrayAcross()
        Dim w = CreateObject("RemoteControl.ByteArrayWrapper")
        Dim back As Byte() = Nothing
        Assert.False(w.Inited)
        w.SetValue(New Byte() {1, 2, 3})
        w.GetValue(back)
        Assert.Equal(New Byte() {1, 2, 3}, back)
        Assert.True(w.Inited)
    End Sub

    <Fact>
    Public Sub SetValueOfNothingMakesItUninitedAgain()
        Dim w As New ByteArrayWrapper()
        w.SetValue(New Byte() {1})
        w.SetValue(Nothing)
        Assert.False(w.Inited)
    End Sub

End Class
