Imports System.IO
Imports System.Xml
Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub Initialize_loads_each_complete_feed_with_its_history_newest_first()
        ' broken has an empty url and is skipped as incomplete; the history of news is written
        ' oldest first and must load newest first.
        WithPlugin(Function() Feed("news", "file:///feeds/news.xml", "30", "Old", "New") &
                              Feed("blog", "file:///feeds/blog.xml", "40") &
                              Feed("broken", "", "50", "Lost"),
            Sub(plugin)
                Dim rows = Sample.configureform.ListView1.Items
                ' Only the two complete feeds get rows; broken takes neither a row nor a slot.
                Assert.Equal(2, rows.Count)
                ' SubItems 1 and 2 hold the url and the delay as text.
                Assert.Equal({"news", "file:///feeds/news.xml", "30"}, {rows(0).Text, rows(0).SubItems(1).Text, rows(0).SubItems(2).Text})
                Assert.Equal("blog", rows(1).Text)
                Assert.Equal(2, Sample.nb_threads)
                Assert.Equal({"news", "blog"}, {infothread_class.get_name(0), infothread_class.get_name(1)})
                ' The delay attribute "40" is read back as a number.
                Assert.Equal(40, infothread_class.get_delai(1))
                Assert.Equal({"New", "Old"}, Texts(infothread_class.historytitle(0)))
                Assert.Equal({"http://127.0.0.1/New", "http://127.0.0.1/Old"}, Texts(infothread_class.historylink(0)))
                Assert.Equal({"About New", "About Old"}, Texts(infothread_class.historydescription(0)))
                Assert.Equal({"date of New", "date of Old"}, Texts(infothread_class.historypubdate(0)))
                Assert.Empty(infothread_class.historytitle(1))
                ' The skipped feed leaves no entry to find by name.
                Assert.Equal(-1, infothread_class.search_index("broken"))
                ' Each loaded entry has its watcher started.
                Assert.NotNull(Sample.table_threads(0))
                Assert.NotNull(Sample.table_threads(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub Initialize_without_a_configuration_file_creates_it_and_loads_nothing()
        WithPlugin(Nothing,
            Sub(plugin)
                ' With no file to read, Initialize writes one, so the folder holds it even though
                ' no feeds were loaded.
                Assert.True(File.Exists(Path.Combine(Folder, Sample.configure_filename)))
                Assert.Equal(0, Sample.nb_threads)
                Assert.Equal(0, Sample.configureform.ListView1.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub Uninitialize_saves_the_file_that_Initialize_reads_back()
        Ui.Run(Sub()
                   NewFolder()
                   ' Six feeds, as many as the plug-in holds.
                   WriteConfiguration(Feed("news", "file:///feeds/news.xml", "30", "Old", "New") & Feed("blog", "file:///feeds/blog.xml", "40") &
                                      String.Concat(Enumerable.Range(3, 4).Select(Function(n) Feed("feed" & n, "file:///feeds/" & n & ".xml", "50"))))
                   ' Range(3, 4) names feed3 to feed6; Open followed at once by Close lets
                   ' Uninitialize write the file that is read below.
                   Close(Open())

                   Dim doc As New XmlDocument
                   doc.Load(Path.Combine(Folder, Sample.configure_filename))
                   Dim feeds = doc.SelectNodes("/rssplug/rss")
                   ' All six feeds are saved, with none dropped at the limit.
                   Assert.Equal(6, feeds.Count)
                   Assert.Equal("news", feeds(0).Attributes("name").Value)
                   Assert.Equal("file:///feeds/news.xml", feeds(0).Attributes("url").Value)
                   Assert.Equal("30", feeds(0).Attributes("delay").Value)
                   ' Saved history goes back to file order, oldest first, the reverse of
                   ' historytitle.
                   Assert.Equal({"Old", "New"}, Texts(feeds(0).SelectNodes("item/title").Cast(Of XmlNode).Select(Function(n) n.InnerText)))
                   Assert.Equal("blog", feeds(1).Attributes("name").Value)

                   ' A second plug-in on the same folder reads the saved file back.
                   Dim plugin As Sample = Open()
                   Try
                       Assert.Equal(6, Sample.nb_threads)
                       ' Entry order survives the round trip: feed6 is still last, at index 5.
                       Assert.Equal({"news", "blog", "feed6"}, {infothread_class.nom(0), infothread_class.nom(1), infothread_class.nom(5)})
                       Assert.Equal({"New", "Old"}, Texts(infothread_class.historytitle(0)))
                       Assert.Equal({"About New", "About Old"}, Texts(infothread_class.historydescription(0)))
                   Finally
                       Close(plugin)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub The_plugin_publishes_its_two_commands_and_no_tag()
        Ui.Run(Sub()
                   Using plugin As New Sample
                       ' The counts start at -1 so the assertion shows that GetPublishInfo wrote
                       ' them.
                       Dim name As String = "", commands As Integer = -1, tags As Integer = -1
                       Assert.True(plugin.GetPublishInfo(name, commands, tags))
                       Assert.Equal(("RssPlug", 2, 0), (name, commands, tags))
                       Dim title As String = "", value As String = "", help As String = ""
                       ' Command indexes start at 1, as the host's loop numbers them.
                       plugin.GetPublishCommandInfo(1, title, value, help)
                       Assert.Equal(("Last rss remind", "xrssremind"), (title, value))
                       plugin.GetPublishCommandInfo(2, title, value, help)
                       Assert.Equal(("Show history", "xrsshistory", "rss feed name"), (title, value, help))
                       ' No tag is published; the call for tag 1 is checked only for not throwing.
                       plugin.GetPublishTagInfo(1, title, value)
                   End Using
               End Sub)
    End Sub

End Class
