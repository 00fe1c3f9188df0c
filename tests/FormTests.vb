Imports System.IO
Imports System.Xml
Imports Xunit

Public Class FormTests

    ''' <summary>
    ''' Answers the add/modify dialog that is about to open.
    ''' </summary>
    Private Shared Sub AnswerForm2(ByVal name As String, ByVal url As String, ByVal delay As String)
        Ui.Later(Sub()
                     Dim dialog As Form2 = OpenForm(Of Form2)()
                     ' Button1 takes the three fields as typed; the delay is typed as text, and
                     ' Form2 hands it on as a number.
                     dialog.nametoadd.Text = name
                     dialog.urltoadd.Text = url
                     dialog.delaitoadd.Text = delay
                     dialog.Button1.PerformClick()
                 End Sub)
    End Sub

    <Fact>
    Public Sub Form2_hands_on_a_complete_feed_with_a_delay_above_15_and_Cancel_hands_on_nothing()
        Ui.Run(Sub()
                   Using dialog As New Form2
                       dialog.Show()
                       dialog.nametoadd.Text = "news"
                       dialog.urltoadd.Text = "http://127.0.0.1/news.xml"
                       ' 16 lies just above 15, the bound an accepted delay must pass according to
                       ' the test's name.
                       dialog.delaitoadd.Text = "16"
                       dialog.Button1.PerformClick()
                       ' Form2 hands its answer on through Form1's shared fields, oktoadd and the
                       ' three values, not through a return value.
                       Assert.True(Form1.oktoadd)
                       Assert.Equal(("news", "http://127.0.0.1/news.xml", 16), (Form1.nametoadd, Form1.urltoadd, Form1.delaitoadd))
                   End Using
                   Using dialog As New Form2
                       dialog.Show()
                       ' Button2 must set oktoadd back to False even though the dialog before it
                       ' left it True.
                       dialog.Button2.PerformClick()
                       Assert.False(Form1.oktoadd)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Form3_shows_the_date_description_and_link_of_the_selected_title()
        Ui.Run(Sub()
                   ' Form3 reads its lists from these shared arrays, set before it is made; the
                   ' four arrays line up index by index, newest first.
                   Form3.title = {"Second", "First"}
                   Form3.pubdate = {"date 2", "date 1"}
                   Form3.description = {"About second", "About first"}
                   Form3.link = {"http://127.0.0.1/2", "http://127.0.0.1/1"}
                   Using window As New Form3
                       window.Show()
                       ' Selecting index 1 picks "First", so each field must come from index 1 of
                       ' its own array.
                       window.ListBox1.SelectedIndex = 1
                       Assert.Equal(("date 1", "About first", "http://127.0.0.1/1"), (window.Label1.Text, window.TextBox1.Text, window.LinkLabel1.Text))
                       ' The first link's LinkData must hold the URL too, not only the visible
                       ' text.
                       Assert.Equal("http://127.0.0.1/1", window.LinkLabel1.Links(0).LinkData)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Configure_adds_modifies_and_deletes_feeds_and_saves_them_on_OK()
        ' Both are filled while the configuration form is open and checked only after Configure
        ' returns.
        Dim debugShown As Boolean
        Dim historyShown As String() = Nothing
        WithPlugin(Function() Feed("news", "file:///feeds/news.xml", "30", "N1", "N2") & Feed("blog", "file:///feeds/blog.xml", "40", "B1"),
            Sub(plugin)
                Dim form As Form1 = Sample.configureform
                Ui.Later(Sub()
                             Try
                                 ' debug:=1 at the end writes debug_enabled="1" into the
                                 ' configuration, which is expected to make Button5 visible.
                                 debugShown = form.Button5.Visible
                                 AnswerForm2("tech", "file:///feeds/tech.xml", "20")
                                 ' Button3 opens Form2 for adding; the answer set up just above
                                 ' adds "tech" as the third row, after news and blog.
                                 form.Button3.PerformClick()
                                 ' A dialog closed from its title bar hands on nothing.
                                 Ui.Later(Sub() OpenForm(Of Form2)().Close())
                                 form.Button3.PerformClick()
                                 ' With row 0 selected, MenuItem1 modifies it: news becomes world
                                 ' with delay 45 but keeps its history N2, N1.
                                 form.ListView1.Items(0).Selected = True
                                 AnswerForm2("world", "file:///feeds/world.xml", "45")
                                 form.MenuItem1.PerformClick()
                                 ' Row 1, blog, is deleted with Button4, so tech moves up to row 1
                                 ' and the rows become world, tech.
                                 form.ListView1.Items(1).Selected = True
                                 form.Button4.PerformClick()
                                 form.ListView1.Items(0).Selected = True
                                 ' Button6 shows the history of the selected row, world, which is
                                 ' the history news had before it was renamed.
                                 form.Button6.PerformClick()
                                 historyShown = Texts(Form1.historyform.ListBox1.Items)
                                 Form1.historyform.Hide()
                             Finally
                                 ' Button1 is OK; it runs in Finally so that the form closes and
                                 ' Configure returns even if a step above throws, and it saves the
                                 ' file read back below.
                                 form.Button1.PerformClick()
                             End Try
                         End Sub)
                ' The clicks above run while Configure has the form open; Configure returns after
                ' Button1 closes it.
                plugin.Configure()

                Assert.True(debugShown)
                Assert.False(Sample.configedit)
                Dim rows = form.ListView1.Items
                Assert.Equal({"world", "tech"}, {rows(0).Text, rows(1).Text})
                Assert.Equal({"file:///feeds/world.xml", "45"}, {rows(0).SubItems(1).Text, rows(0).SubItems(2).Text})
                Assert.Equal(2, Sample.nb_threads)
                Assert.Equal({"world", "tech"}, {infothread_class.get_name(0), infothread_class.get_name(1)})
                Assert.Equal({"file:///feeds/world.xml", "file:///feeds/tech.xml"}, {infothread_class.get_url(0), infothread_class.get_url(1)})
                Assert.Equal({45, 20}, {infothread_class.get_delai(0), infothread_class.get_delai(1)})
                Assert.Equal({"N2", "N1"}, Texts(infothread_class.historytitle(0)))
                Assert.Empty(infothread_class.historytitle(1))
                Assert.Equal({"N2", "N1"}, historyShown)
                ' blog no longer exists, and tech sits at index 1 because the deletion shifted it
                ' down.
                Assert.Equal({-1, 1}, {infothread_class.search_index("blog"), infothread_class.search_index("tech")})

                Dim doc As New XmlDocument
                doc.Load(Path.Combine(Folder, Sample.configure_filename))
                Dim feeds = doc.SelectNodes("/rssplug/rss")
                Assert.Equal({"world", "tech"}, {feeds(0).Attributes("name").Value, feeds(1).Attributes("name").Value})
                Assert.Equal("20", feeds(1).Attributes("delay").Value)
                ' The modified feed keeps both of its history items in the saved file.
                Assert.Equal(2, feeds(0).SelectNodes("item").Count)
            End Sub, debug:=1)
    End Sub

End Class
