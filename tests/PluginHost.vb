Imports System.IO
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Does the host's part for the tests: a plug-in folder of their own recorded in the registry, a
''' configuration file in it, and feed files on disk read through file URLs.
''' </summary>
Friend Module PluginHost

    Friend Folder As String

    ''' <summary>
    ''' Writes a feed file with these items, newest first as feeds list them, and returns its URL.
    ''' </summary>
    Friend Function WriteFeed(ByVal name As String, ByVal ParamArray titles() As String) As String
        Dim file As String = Path.Combine(Folder, name & ".xml")
        Dim items As String = ""
        For i As Integer = 0 To titles.Length - 1
            items &= "<item><title>" & titles(i) & "</title><link>http://127.0.0.1/" & titles(i) & "</link>" &
                "<description>About " & titles(i) & "</description>" &
                "<pubDate>" & New Date(2026, 12, 1).AddDays(titles.Length - i).ToString("R") & "</pubDate></item>"
        Next
        IO.File.WriteAllText(file, "<?xml version=""1.0""?><rss version=""2.0""><channel><title>" & name &
            "</title><link>http://127.0.0.1/</link><description>test</description>" & items & "</channel></rss>")
        Return New Uri(file).AbsoluteUri
    End Function

    ''' <summary>
    ''' A feed of the configuration file, with its history items oldest first as the file keeps them.
    ''' </summary>
    Friend Function Feed(ByVal name As String, ByVal url As String, ByVal delay As String, ByVal ParamArray history() As String) As String
        Dim items As String = ""
        For Each title As String In history
            items &= "<item><title>" & title & "</title><link>http://127.0.0.1/" & title & "</link>" &
                "<pubDate>date of " & title & "</pubDate><description>About " & title & "</description></item>"
        Next
        Return "<rss name=""" & name & """ url=""" & url & """ delay=""" & delay & """>" & items & "</rss>"
    End Function

    Friend Sub NewFolder()
        Folder = Path.Combine(Path.GetTempPath(), "rssplug-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
    End Sub

    Friend Sub WriteConfiguration(ByVal feeds As String, Optional ByVal debug As Integer = 0)
        File.WriteAllText(Path.Combine(Folder, Sample.configure_filename),
            "<?xml version=""1.0""?><rssplug version=""0.3"" debug_enabled=""" & debug & """>" & feeds & "</rssplug>")
    End Sub

    ''' <summary>
    ''' Records the folder as the host does and starts a new plug-in on it.
    ''' </summary>
    Friend Function Open() As Sample
        ' Spelled as Sample.RegistryRestore spells it: Mono caches a key's values under its spelling.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\\Patchou\\MsgPlus2")
            key.SetValue("PluginDir", Folder)
        End Using
        Sample.configureform.ListView1.Items.Clear()
        For Each slots As String() In {Sample.lastrss, Sample.namerss, Sample.titlerss, Sample.urlrss}
            Array.Clear(slots, 0, slots.Length)
        Next
        Sample.index_to_show = -1
        Sample.rssreminding = 0
        Dim plugin As New Sample
        plugin.Initialize(1, "user@localhost", Nothing)
        Return plugin
    End Function

    ''' <summary>
    ''' Uninitializes the plug-in and waits for its watchers to end. The host's process ends there;
    ''' the tests go on, so the mutexes that an aborted watcher may have held are made anew.
    ''' </summary>
    Friend Sub Close(ByVal plugin As Sample)
        plugin.Uninitialize()
        For i As Integer = 0 To Sample.table_threads.Length - 1
            If Sample.table_threads(i) IsNot Nothing Then Sample.table_threads(i).Join()
            Sample.table_threads(i) = Nothing
        Next
        Sample.mut1 = New Mutex
        Sample.mut2 = New Mutex
        plugin.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the body on the forms' thread with a plug-in started on this configuration, or on none.
    ''' </summary>
    Friend Sub WithPlugin(ByVal feeds As Func(Of String), ByVal body As Action(Of Sample), Optional ByVal debug As Integer = 0)
        Ui.Run(Sub()
                   NewFolder()
                   If feeds IsNot Nothing Then WriteConfiguration(feeds(), debug)
                   Dim plugin As Sample = Open()
                   Try
                       body(plugin)
                   Finally
                       Close(plugin)
                   End Try
               End Sub)
    End Sub

    Friend Function Texts(ByVal list As IEnumerable) As String()
        Return list.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
    End Function

End Module
