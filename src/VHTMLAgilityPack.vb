' Wraps a single HtmlAgilityPack document so COM callers can load, read and edit HTML as one
' string and by element id. Append, SetInnerHTML, RemoveElement and ReplaceWith save the document
' and parse the result again, so later id lookups run against a tree rebuilt from the current
' markup. SetAttrValue edits in place without that step.
#Region "Imports"
Imports System.IO

Imports HtmlAgilityPack
#End Region


<ComClass(VHTMLAgilityPack.ClassId, VHTMLAgilityPack.InterfaceId, VHTMLAgilityPack.EventsId)> _
Public Class VHTMLAgilityPack

    Private doc As New HtmlDocument

    Public Sub New()

        doc.LoadHtml("")

    End Sub

    Public Sub Append(text As String)

        If Len(text) > 0 Then
            doc.DocumentNode.AppendChild(HtmlNode.CreateNode(text))
            doc.LoadHtml(Me.Text)
        End If

    End Sub

    Public Property Text As String
        Get
            Using writer As TextWriter = New StringWriter()
                doc.Save(writer)
                Return writer.ToString()
            End Using
        End Get
        Set(value As String)
            ' Or evaluates both sides, and Len(Nothing) is 0, so a null value also loads an empty
            ' document.
            If Len(value) = 0 Or value Is Nothing Then
                doc.LoadHtml("")
            Else
                doc.LoadHtml(value)
            End If
        End Set
    End Property

    Public Function GetAllText() As String

        Using writer As TextWriter = New StringWriter()
            doc.Save(writer)
            Return writer.ToString()
        End Using

    End Function

    Public Sub SetInnerHTML(id As String, text As String)

        ' GetElementbyId returns Nothing for an id not in the document, so an unknown id raises
        ' NullReferenceException here.
        doc.GetElementbyId(id).InnerHtml = text
        doc.LoadHtml(Me.Text)

    End Sub

    Public Function GetInnerHTML(id As String) As String

        Return doc.GetElementbyId(id).InnerHtml

    End Function

    Public Sub SetAttrValue(id As String, name As String, value As String)

        doc.GetElementbyId(id).SetAttributeValue(name, value)

    End Sub

    Public Function GetAttrValue(id As String, name As String) As String

        ' A missing attribute gives an empty string rather than Nothing.
        Return doc.GetElementbyId(id).GetAttributeValue(name, "")

    End Function

    Public Sub RemoveElement(id As String)

        doc.GetElementbyId(id).Remove()
        doc.LoadHtml(Me.Text)

    End Sub

    Public Sub ReplaceWith(id As String, text As String)

        ' The element is looked up twice: once to reach its parent, once as the child being
        ' swapped out.
        doc.GetElementbyId(id).ParentNode.ReplaceChild(HtmlNode.CreateNode(text), doc.GetElementbyId(id))
        doc.LoadHtml(Me.Text)

    End Sub

    Public Sub Clear()

        Me.Text = ""

    End Sub

    Public Const ClassId As String = "B651B886-4CB0-4A9A-983E-58DA7E4FFBB6"
    Public Const EventsId As String = "532CD507-01A3-476F-99D5-538481E4E033"
    Public Const InterfaceId As String = "2A00009E-FA9C-4DA6-BD96-688225DA357D"


End Class
