''' <summary>
''' Drives VHTMLAgilityPack both late bound by its ProgId and as a direct instance, loading markup
''' through Text and editing it. Element edits address nodes by their id attribute, and Text then
''' returns the exact serialized result, equal to GetAllText. Clear and assigning Nothing both leave
''' Text empty. Appending empty markup changes nothing, a missing attribute reads as an empty
''' string, and GetInnerHTML on an absent id throws NullReferenceException.
''' </summary>
Public Class VHTMLAgilityPackTests

    <Fact>
    Public Sub EditsTheDocument()
        Dim h = CreateObject("RemoteControl.VHTMLAgilityPack")
        h.Text = "<div id=""a"">x</div>"
        h.Append("<p id=""b"">y</p>")
        Assert.Equal("<div id=""a"">x</div><p id=""b"">y</p>", h.Text)
        Assert.Equal(h.Text, h.GetAllText())
        Assert.Equal("y", h.GetInnerHTML("b"))
        h.Clear()
        Assert.Equal("", h.Text)
    End Sub

    <Fact>
    Public Sub EditsElementsById()
        Dim h = CreateObject("RemoteControl.VHTMLAgilityPack")
        h.Text = "<div id=""a"">x</div><p id=""b"">y</p><i id=""c""></i>"
        h.SetInnerHTML("a", "<b id=""d"">z</b>")
        Assert.Equal("z", h.GetInnerHTML("d"))
        h.SetAttrValue("b", "class", "k")
        Assert.Equal("k", h.GetAttrValue("b", "class"))
        h.ReplaceWith("c", "<span id=""e"">w</span>")
        h.RemoveElement("b")
        Assert.Equal("<div id=""a""><b id=""d"">z</b></div><span id=""e"">w</span>", h.Text)
    End Sub

    <Fact>
    Public Sub EmptyInputAndMissingIds()
        Dim h As New VHTMLAgilityPack()
        h.Text = "<p id=""b"">y</p>"
        h.Append("")
        Assert.Equal("<p id=""b"">y</p>", h.Text)
        Assert.Equal("", h.GetAttrValue("b", "class"))
        Assert.Throws(Of NullReferenceException)(Function() h.GetInnerHTML("none"))
        h.Text = Nothing
        Assert.Equal("", h.Text)
    End Sub

End Class
