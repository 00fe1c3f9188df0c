' Stand-in for the RSS reader library that RssPlug calls (Rss.RssFeed), which no registry serves here.
' It keeps only the members RssPlug uses: it reads the feed from an http(s) or file URL and hands the
' parsing on to System.ServiceModel.Syndication.SyndicationFeed, items in the feed's own order.
Imports System.ServiceModel.Syndication
Imports System.Xml

Public Class RssFeed
    Public ReadOnly Channels As New List(Of RssChannel)

    Public Shared Function Read(ByVal url As String) As RssFeed
        Dim feed As New RssFeed
        Using reader As XmlReader = XmlReader.Create(url)
            feed.Channels.Add(New RssChannel(SyndicationFeed.Load(reader)))
        End Using
        Return feed
    End Function
End Class

Public Class RssChannel
    Public ReadOnly Items As New List(Of RssItem)

    Public Sub New(ByVal feed As SyndicationFeed)
        For Each item As SyndicationItem In feed.Items
            Items.Add(New RssItem(item))
        Next
    End Sub
End Class

Public Class RssItem
    Public ReadOnly Title As String = ""
    Public ReadOnly Link As Uri
    Public ReadOnly Description As String = ""
    Public ReadOnly PubDate As Date

    Public Sub New(ByVal item As SyndicationItem)
        If item.Title IsNot Nothing Then Title = item.Title.Text
        If item.Links.Count > 0 Then Link = item.Links(0).Uri
        If item.Summary IsNot Nothing Then Description = item.Summary.Text
        PubDate = item.PublishDate.LocalDateTime
    End Sub
End Class
