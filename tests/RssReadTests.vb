Imports Xunit

Public Class RssReadTests

    ''' <summary>
    ''' One pass of a watcher: read the feed, announce when it says there is news.
    ''' </summary>
    Private Shared Function Pass(ByVal plugin As Sample, ByVal url As String) As Integer
        ' rss_read returns 1 when the feed has news, and only then is show_notification called.
        Dim news As Integer = Sample.rss_read(url, 0)
        If news = 1 Then plugin.show_notification()
        Return news
    End Function

    <Fact>
    Public Sub A_feed_read_fills_its_history_newest_first_then_adds_only_new_items()
        ' Twelve titles, T12 down to T1, newest first, as WriteFeed lists them.
        Dim titles As String() = Enumerable.Range(1, 12).Reverse().Select(Function(n) "T" & n).ToArray()
        Dim url As String = Nothing
        WithPlugin(Function()
                       url = WriteFeed("news", titles)
                       Return Feed("news", url, "30")
                   End Function,
            Sub(plugin)
                Assert.Equal(1, Pass(plugin, url))
                ' The first read keeps only the ten newest items, T12 down to T3.
                Assert.Equal(titles.Take(10).ToArray(), Texts(infothread_class.historytitle(0)))
                Assert.Equal("http://127.0.0.1/T12", infothread_class.historylink(0)(0))
                Assert.Equal("About T12", infothread_class.historydescription(0)(0))
                Assert.Equal(10, infothread_class.historypubdate(0).Count)
                Assert.Equal(("news", "T12", "http://127.0.0.1/T12"), (Sample.namerss(0), Sample.remindrss, Sample.remindurl))
                ' index_to_show is still -1 after the notification.
                Assert.Equal(-1, Sample.index_to_show)

                ' A second read of the same file finds nothing new, so it returns 0 and the
                ' history stays at ten items.
                Assert.Equal(0, Pass(plugin, url))
                Assert.Equal(10, infothread_class.historytitle(0).Count)

                ' Two newer items go on top of the same twelve: the history takes T14 and T13
                ' first and drops its two oldest, T4 and T3, so it keeps ten.
                WriteFeed("news", {"T14", "T13"}.Concat(titles).ToArray())
                Assert.Equal(1, Pass(plugin, url))
                Assert.Equal({"T14", "T13"}.Concat(titles.Take(8)).ToArray(), Texts(infothread_class.historytitle(0)))
                Assert.Equal({"About T14", "About T13", "About T12"}, Texts(infothread_class.historydescription(0)).Take(3).ToArray())
                Assert.Equal("T14", Sample.remindrss)
            End Sub)
    End Sub

    <Fact>
    Public Sub A_feed_that_no_longer_holds_the_last_known_title_adds_its_items_on_top()
        Dim url As String = Nothing
        WithPlugin(Function()
                       url = WriteFeed("news", "B2", "B1")
                       Return Feed("news", url, "30", "A1", "A2")
                   End Function,
            Sub(plugin)
                ' The loaded history is A2, A1 and the feed no longer holds A2, the last known
                ' title, so both of its items, B2 and B1, go on top.
                Assert.Equal(1, Pass(plugin, url))
                Assert.Equal({"B2", "B1", "A2", "A1"}, Texts(infothread_class.historytitle(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub A_feed_that_cannot_be_read_or_has_no_items_brings_no_news()
        WithPlugin(Function() Feed("news", "file:///feeds/news.xml", "30", "A1"),
            Sub(plugin)
                Dim missing As String = New Uri(IO.Path.Combine(Folder, "missing.xml")).AbsoluteUri
                IO.File.WriteAllText(IO.Path.Combine(Folder, "page.xml"), "<html><body>not a feed</body></html>")
                ' A missing file, an HTML page and a feed with no items each return 0 and leave
                ' the history and index_to_show unchanged.
                For Each url As String In {missing, New Uri(IO.Path.Combine(Folder, "page.xml")).AbsoluteUri, WriteFeed("empty")}
                    Assert.Equal(0, Sample.rss_read(url, 0))
                Next
                Assert.Equal({"A1"}, Texts(infothread_class.historytitle(0)))
                Assert.Equal(-1, Sample.index_to_show)
            End Sub)
    End Sub

End Class
