''' <summary>
''' Exercises VStringObjectDictionary, a string-keyed store of objects, both late bound and as a
''' direct instance. AddItem keeps the first value for a repeated key, and a Nothing key is not
''' counted, while assigning ItemValue adds or sets a key, so two keys remain. The key and item
''' lists come back through ByRef arguments or functions as a, b or 1, 2, each with one trailing
''' Nothing slot. Reading a missing key throws KeyNotFoundException, and GetFirstKey on an empty
''' store throws ArgumentOutOfRangeException.
''' </summary>
Public Class VStringObjectDictionaryTests

    <Fact>
    Public Sub KeepsKeyedValues()
        Dim d = CreateObject("RemoteControl.VStringObjectDictionary")
        d.AddItem("a", 1)
        d.AddItem("a", 2)
        d.AddItem(Nothing, 3)
        Assert.Equal(1, d.ItemValue("a"))
        d.ItemValue("b") = "x"
        Assert.Equal("x", d.ItemValue("b"))
        Assert.Equal(2, d.Count())
        Assert.True(d.RemoveItem("a"))
        Assert.False(d.ContainKey("a"))
        Assert.True(d.ContainKey("b"))
        d.Clear()
        Assert.Equal(0, d.Count())
    End Sub

    <Fact>
    Public Sub ListsKeysAndItems()
        Dim d = CreateObject("RemoteControl.VStringObjectDictionary")
        d.AddItem("a", 1)
        d.AddItem("b", 2)
        Dim keys As Object = Nothing, items As Object = Nothing
        d.GetItemAndKeyList(keys, items)
        Assert.Equal(New String() {"a", "b", Nothing}, keys)
        Assert.Equal(New Object() {1, 2, Nothing}, items)
        Assert.Equal(keys, d.KeyList())
        Assert.Equal(keys, d.GetListKey())
        Assert.Equal(items, d.ItemList())
        Assert.Contains(d.GetFirstKey(), {"a", "b"})
    End Sub

    <Fact>
    Public Sub MissingKeysThrow()
        Dim d As New VStringObjectDictionary()
        Assert.Throws(Of KeyNotFoundException)(Function() d.ItemValue("none"))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() d.GetFirstKey())
    End Sub

End Class
