Public Class RSSChannel
    Private m_Url As String

    Public Sub New(ByVal url As String)
        m_Url = url
    End Sub

    ''' <summary>
    ''' Loads the feed from its address (http, https or a file path) and returns one RSSItem for each
    ''' item element, in the document's order. An element that an item lacks leaves that field "".
    ''' </summary>
    Public Function GetChannelItems() As List(Of RSSItem)
        Dim doc As New XmlDocument()
        doc.Load(m_Url)
        Dim items As New List(Of RSSItem)
        For Each node As XmlNode In doc.SelectNodes("//item")
            Dim item As New RSSItem()
            If node("title") IsNot Nothing Then item.Title = node("title").InnerText
            If node("link") IsNot Nothing Then item.Link = node("link").InnerText
            If node("description") IsNot Nothing Then item.Description = node("description").InnerText
            items.Add(item)
        Next
        Return items
    End Function

End Class
