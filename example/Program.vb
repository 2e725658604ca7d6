' A COM-style client: makes each class by its ProgId and calls it late bound.
Module Program

    Sub Main()
        ' CreateObject finds each class by its registered ProgId, so every call on these Object
        ' variables is bound at run time.
        Dim bytes = CreateObject("RemoteControl.ByteArrayWrapper")
        Dim back As Byte() = Nothing
        Console.WriteLine("Inited before: " & bytes.Inited)
        bytes.SetValue(New Byte() {72, 105, 33})
        ' back is filled through a ByRef argument; the tests expect Inited to read False before
        ' SetValue and True after it.
        bytes.GetValue(back)
        Console.WriteLine("Bytes back: " & String.Join(" ", back) & ", Inited after: " & bytes.Inited)

        Dim dict = CreateObject("RemoteControl.VStringObjectDictionary")
        dict.AddItem("red", 1)
        dict.AddItem("green", 2)
        ' Per the tests, a repeated AddItem keeps the first value, so red stays 1, while assigning
        ' ItemValue adds blue, giving Count 3.
        dict.AddItem("red", 99)
        dict.ItemValue("blue") = 3
        Console.WriteLine("red = " & dict.ItemValue("red") & ", Count = " & dict.Count())
        ' The lists have Count+1 slots; the last is Nothing.
        Dim keys As String() = dict.KeyList(), items As Object() = dict.ItemList()
        Console.WriteLine("Keys: " & String.Join(", ", keys) & "; items: " & String.Join(", ", items))

        Dim html = CreateObject("RemoteControl.VHTMLAgilityPack")
        html.Text = "<ul id=""list""><li id=""one"">one</li><li id=""two"">two</li></ul>"
        html.SetInnerHTML("one", "first")
        html.SetAttrValue("list", "class", "items")
        html.Append("<p id=""note"">note</p>")
        ' After this, id two no longer exists, and the tests show that looking up a missing id
        ' throws NullReferenceException.
        html.ReplaceWith("two", "<li id=""second"">second</li>")
        html.RemoveElement("note")
        Console.WriteLine("Inner of one: " & html.GetInnerHTML("one") & ", class of list: " & html.GetAttrValue("list", "class"))
        Console.WriteLine("Text: " & html.Text)
    End Sub

End Module
