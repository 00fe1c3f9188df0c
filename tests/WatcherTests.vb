Imports Xunit

''' <summary>
''' These run the watcher threads for real: each waits 15 s before its first read, and holds the
''' read-and-notify step for 20 s after each announcement.
''' </summary>
Public Class WatcherTests

    <Fact>
    Public Sub A_watcher_announces_the_newest_item_of_its_feed()
        WithPlugin(Function() Feed("news", WriteFeed("news", "Second", "First"), "1"),
            Sub(plugin)
                Assert.True(Until(Function() Sample.remindrss = "Second", 40))
                Assert.Equal({"Second", "First"}, Texts(infothread_class.historytitle(0)))
                Assert.Equal(-1, Sample.index_to_show)
            End Sub)
    End Sub

    <Fact>
    Public Sub After_a_delete_among_feeds_started_together_each_remaining_feed_is_watched_and_the_deleted_one_is_not()
        WithPlugin(Function() Feed("a", WriteFeed("a", "a1"), "1") & Feed("b", WriteFeed("b", "b1"), "1") & Feed("c", WriteFeed("c", "c1"), "1"),
            Sub(plugin)
                ' Already announced: the first reads find nothing new.
                Sample.lastrss(0) = "a1"
                Sample.lastrss(1) = "b1"
                Sample.lastrss(2) = "c1"
                ' Each watcher has taken its index, in whatever order they woke.
                Assert.True(Until(Function() Sample.pile.Count = 0, 30))
                infothread_class.delete_thread(0)
                Sample.configureform.ListView1.Items.RemoveAt(0)
                WriteFeed("a", "a2", "a1")
                WriteFeed("b", "b2", "b1")
                WriteFeed("c", "c2", "c1")
                Assert.True(Until(Function() infothread_class.historytitle(0).Contains("b2") AndAlso infothread_class.historytitle(1).Contains("c2"), 60))
                Assert.Equal({"b2", "b1"}, Texts(infothread_class.historytitle(0)))
                Assert.Equal({"c2", "c1"}, Texts(infothread_class.historytitle(1)))
                Assert.DoesNotContain("a2", {Sample.remindrss, Sample.titlerss(0), Sample.titlerss(1)})
            End Sub)
    End Sub

    <Fact>
    Public Sub A_delete_while_a_watcher_holds_the_announcement_step_leaves_the_others_running()
        WithPlugin(Function() Feed("a", WriteFeed("a", "a1"), "1") & Feed("b", WriteFeed("b", "b1"), "1"),
            Sub(plugin)
                Sample.lastrss(1) = "b1"
                ' The watcher of a announces, then keeps the step for 20 s.
                Assert.True(Until(Function() Sample.remindrss = "a1", 40))
                infothread_class.delete_thread(0)
                Sample.configureform.ListView1.Items.RemoveAt(0)
                WriteFeed("b", "b2", "b1")
                Assert.True(Until(Function() Sample.remindrss = "b2", 40))
                Assert.Equal({"b2", "b1"}, Texts(infothread_class.historytitle(0)))
            End Sub)
    End Sub

End Class
