''' <summary>
''' Holds one byte array reference for COM clients: SetValue stores the caller's array itself, not a
''' copy, and GetValue hands that same reference back through its ByRef argument. Inited is False
''' until a non-Nothing array is stored.
''' </summary>
<ComClass(ByteArrayWrapper.ClassId, ByteArrayWrapper.InterfaceId, ByteArrayWrapper.EventsId)> _
Public Class ByteArrayWrapper

    Public Sub New()

    End Sub
    Private theValue As Byte()
    Public ReadOnly Property Inited() As Boolean
        Get
            If (theValue Is Nothing) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property
    Public Sub SetValue(ByRef o As Byte())
        theValue = o
    End Sub

    Public Sub GetValue(ByRef o As Byte())
        o = theValue
    End Sub

    Public Const ClassId As String = "D8C67555-E1C2-4B4E-A34A-36C8D3B46936"
    Public Const InterfaceId As String = "64241102-ED1F-4C7B-9C89-0154DEC10283"
    Public Const EventsId As String = "6604B275-5CAB-4B56-B6FB-8F4ECB7C8052"

End Class
