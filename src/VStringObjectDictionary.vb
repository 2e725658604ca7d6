''' <summary>
''' Exposes a Dictionary with String keys and Object values to COM clients, who can add, read,
''' remove and list its entries. Key and value lists are returned as new arrays copied from the
''' dictionary, so editing those arrays leaves the dictionary unchanged.
''' </summary>
<ComClass(VStringObjectDictionary.ClassId, VStringObjectDictionary.InterfaceId, VStringObjectDictionary.EventsId)> _
Public Class VStringObjectDictionary

    Public Sub New()
        myDictionary = New Dictionary(Of String, Object)
    End Sub

    ''' <summary>
    ''' The getter throws KeyNotFoundException for a missing key, while the setter adds an absent
    ''' key or overwrites an existing value, unlike AddItem.
    ''' </summary>
    Public Property ItemValue(ByVal o As String) As Object
        Get
            Return myDictionary(o)
        End Get
        Set(ByVal s As Object)
            myDictionary(o) = s
        End Set
    End Property

    Public Sub AddItem(ByVal o As String, ByVal s As Object)
        ' Add throws on a duplicate or Nothing key, and the empty Catch discards that, so an
        ' existing entry keeps its old value.
        Try
            myDictionary.Add(o, s)
        Catch ex As Exception

        End Try

    End Sub
    Public Function RemoveItem(ByVal o As String) As Boolean
        Return myDictionary.Remove(o)
    End Function


    Public Function ContainKey(ByVal o As String) As Boolean
        Return myDictionary.ContainsKey(o)
    End Function


    Public Function GetListKey() As Object
        Dim a As String() = New String(myDictionary.Count) {}
        myDictionary.Keys.CopyTo(a, 0)
        Return a
    End Function

    Public Sub Clear()
        myDictionary.Clear()
    End Sub


    Public Function Count() As Object
        Return myDictionary.Count
    End Function

    ''' <summary>
    ''' Keys come in the dictionary's enumeration order, and on an empty dictionary list.Item(0)
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function GetFirstKey() As String
        Dim list As New List(Of String)(myDictionary.Keys)
        Return list.Item(0)
    End Function

    Public Sub GetItemAndKeyList(ByRef o As Object, ByRef s As Object)
        Dim keys As String() = New String(myDictionary.Count) {}
        Dim items As Object() = New Object(myDictionary.Count) {}
        ' Keys and Values enumerate in the same order, so keys(i) pairs with items(i).
        myDictionary.Keys.CopyTo(keys, 0)
        myDictionary.Values.CopyTo(items, 0)
        o = keys
        s = items
    End Sub

    Public Function KeyList() As Object
        Dim a As String() = New String(myDictionary.Count) {}
        myDictionary.Keys.CopyTo(a, 0)
        Return a
    End Function

    Public Function ItemList() As Object
        Dim a As Object() = New Object(myDictionary.Count) {}
        myDictionary.Values.CopyTo(a, 0)
        Return a
    End Function
    ''' <summary>
    ''' This field is Public, so callers can change entries directly without going through the
    ''' members above.
    ''' </summary>
    Public myDictionary As Dictionary(Of String, Object)

    Public Const ClassId As String = "DE75757C-C1B4-4456-A153-546AFE9588CE"
    Public Const InterfaceId As String = "F0258109-D76B-46E0-A8D2-FBA990010093"
    Public Const EventsId As String = "626B3A8F-3C62-40D7-A647-E4FB5EE1F1C7"

End Class
