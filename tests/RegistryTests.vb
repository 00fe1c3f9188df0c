Imports Xunit

Public Class RegistryTests

    <Fact>
    Public Sub Entries_keep_their_own_copies_and_stay_aligned_through_modify_and_delete()
        WithPlugin(Function() Feed("news", "file:///feeds/news.xml", "30", "N1") & Feed("blog", "file:///feeds/blog.xml", "40", "B1"),
            Sub(plugin)
                Dim titles As New ArrayList From {"T2", "T1"}
                Dim descriptions As New ArrayList From {"About T2", "About T1"}
                Dim links As New ArrayList From {"link T2", "link T1"}
                Dim dates As New ArrayList From {"date T2", "date T1"}
                ' tech goes in as the third entry, index 2; the next lines clear two of the lists
                ' passed in, to show that the entry kept copies of its own.
                infothread_class.add_thread("tech", "file:///feeds/tech.xml", 20, 2, titles, descriptions, links, dates)
                titles.Clear()
                descriptions.Clear()
                Assert.Equal({"T2", "T1"}, Texts(infothread_class.historytitle(2)))
                Assert.Equal({"About T2", "About T1"}, Texts(infothread_class.historydescription(2)))
                Assert.Equal({"link T2", "link T1"}, Texts(infothread_class.historylink(2)))
                Assert.Equal({"date T2", "date T1"}, Texts(infothread_class.historypubdate(2)))
                ' taille is the last index in use, so three entries give 2.
                Assert.Equal(2, infothread_class.taille)

                ' modify_thread takes the url before the name, unlike add_thread.
                infothread_class.modify_thread(1, "file:///feeds/blog2.xml", "blog2", 60)
                Assert.Equal(("blog2", "file:///feeds/blog2.xml", 60, 1), (infothread_class.get_name(1), infothread_class.get_url(1), infothread_class.get_delai(1), infothread_class.is_modified(1)))
                ' is_modified stays 1 until modif_done, the call a watcher makes once it has taken
                ' the change.
                infothread_class.modif_done(1)
                Assert.Equal(0, infothread_class.is_modified(1))

                ' Copied before the delete, because delete_thread sets every slot of table_threads
                ' to Nothing and starts new watchers.
                Dim oldWatchers As Threading.Thread() = CType(Sample.table_threads.Clone(), Threading.Thread())
                ' Set by hand so the shift of Sample's per-slot arrays can be seen: once entry 0
                ' is deleted, B1 and T2 must move to slots 0 and 1.
                Sample.lastrss(1) = "B1"
                Sample.lastrss(2) = "T2"
                infothread_class.delete_thread(0)
                Assert.Equal(1, infothread_class.taille)
                Assert.Equal({"blog2", "tech"}, {infothread_class.nom(0), infothread_class.nom(1)})
                ' Each shifted entry gets its new index as its position rather than carrying the
                ' old one over.
                Assert.Equal({0, 1}, {infothread_class.get_position(0), infothread_class.get_position(1)})
                Assert.Equal({"B1", "T2"}, {Sample.lastrss(0), Sample.lastrss(1)})
                Assert.Equal({"T2", "T1"}, Texts(infothread_class.historytitle(1)))
                Assert.Equal(("blog2", 1, -1), (infothread_class.nom(infothread_class.search_index("blog2")), infothread_class.search_index("tech"), infothread_class.search_index("news")))

                ' Every earlier watcher has ended, and each remaining entry has one new watcher.
                Assert.All(oldWatchers.Where(Function(t) t IsNot Nothing), Sub(t) Assert.False(t.IsAlive))
                ' Sorted before comparing, because a stack lists its items in the reverse of the
                ' order they were pushed.
                Assert.Equal({0, 1}, Sample.pile.Cast(Of Integer)().OrderBy(Function(i) i).ToArray())
                ' Exactly two live watchers remain, one for each remaining entry.
                Assert.Equal(2, Sample.table_threads.Count(Function(t) t IsNot Nothing AndAlso t.IsAlive))
            End Sub)
    End Sub

End Class
