Imports Xunit

Public Class CommandTests

    <Fact>
    Public Sub Xrssremind_announces_the_last_item_again()
        ' url is filled inside the configuration function because WithPlugin calls that function
        ' only after it has made the test's folder, which WriteFeed writes into.
        Dim url As String = Nothing
        WithPlugin(Function()
                       url = WriteFeed("news", "Second", "First")
                       Return Feed("news", url, "30")
                   End Function,
            Sub(plugin)
                ' One watcher pass done by hand: reading slot 0 and announcing it sets the item
                ' that the remind command repeats, here the feed's first item, "Second".
                Sample.rss_read(url, 0)
                plugin.show_notification()
                Assert.True(plugin.ParseCommand("/XrssRemind", "", Nothing, ""))
                Assert.Equal(0, Sample.rssreminding)
                Assert.Equal(("Second", "http://127.0.0.1/Second"), (Sample.remindrss, Sample.remindurl))
            End Sub)
    End Sub

    <Fact>
    Public Sub Xrsshistory_opens_the_history_of_the_named_feed_and_other_commands_are_not_handled()
        WithPlugin(Function() Feed("news", "file:///feeds/news.xml", "30", "N1") & Feed("blog", "file:///feeds/blog.xml", "30", "B1", "B2"),
            Sub(plugin)
                ' The feed is found by name, so "blog", the second entry, opens with its history
                ' newest first: B2 above B1, the reverse of the order the configuration file
                ' gives.
                Assert.True(plugin.ParseCommand("/xrsshistory", "blog", Nothing, ""))
                Dim window As Form3 = OpenForm(Of Form3)()
                Try
                    Assert.True(window.Visible)
                    Assert.Equal({"B2", "B1"}, Texts(window.ListBox1.Items))
                Finally
                    window.Close()
                End Try
                ' Only the two published commands are handled; any other command is expected to
                ' return False.
                Assert.False(plugin.ParseCommand("/xrssother", "blog", Nothing, ""))
            End Sub)
    End Sub

End Class
