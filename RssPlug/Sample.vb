' Runs an RSS watcher plugin inside a hidden COM-visible form: Initialize finds the settings
' folder in the registry, loads the XML settings and registers each feed with infothread_class,
' and Uninitialize saves them and aborts the workers. Each worker, started by LaunchThread, pops a
' feed index from pile and polls that feed forever through rss_read, which keeps a newest-first
' history of up to ten items and fills shared per-slot popup fields. On news the worker uses
' Invoke to run show_notification on the form's thread, which shows a toast. Mutexes and the
' configedit, rssreminding and thread_is_checking flags make workers pause.
Imports MessengerAPI
Imports System.Threading
Imports System.Xml
Imports System.IO
Imports Microsoft.Win32

<ComClass(Sample.ClassId, Sample.InterfaceId, Sample.EventsId)> _
Partial Public Class Sample

    'These GUIDs provide the COM identity for this class
    'and its COM interfaces. If you change them, existing
    'clients will no longer be able to access the class.
    Public Const ClassId As String = "04BB0630-C849-4FB0-9397-D36BD6C64901"
    Public Const InterfaceId As String = "5F1FC4F0-C86A-4F91-9847-F8A8428841EC"
    Public Const EventsId As String = "C4450FB9-0636-41BA-90D6-53CCFE07E9F7"

    '=========================================================
    ' Private memeber variables
    '=========================================================

    Public Shared WithEvents oMessenger As MessengerClass
    ''' <summary>
    ''' Written as the debug_enabled attribute of the rssplug root by saveXMLFile and read back
    ''' unconditionally by openXMLFile.
    ''' </summary>
    Public Shared debug_enabled As Integer = 0
    ''' <summary>
    ''' Saved as check_for_update, and on load it is overwritten only when that attribute is
    ''' non-empty.
    ''' </summary>
    Public Shared check_enabled As Integer = 1
    ''' <summary>
    ''' Stamped into the saved file, and a mismatch on load only triggers a warning, so loading
    ''' still goes on.
    ''' </summary>
    Public Shared rssplug_version As String = "0.3"
    Public Shared configure_filename As String = "rssplug_configuration.xml"
    ''' <summary>
    ''' Set by Initialize from RegistryRestore, and both XML routines join it with
    ''' configure_filename to get the settings file.
    ''' </summary>
    Public Shared configure_path As String
    Public Shared nPlusVersion As Integer     ' published in InitializeEx
    Public Shared sCurrentUser As String      ' published in InitializeEx
    ''' <summary>
    ''' namerss, lastrss, titlerss, urlrss, descriptionrss and pubdaterss share slots 0 to 5,
    ''' addressed by the position that infothread_class.get_position returns.
    ''' </summary>
    Public Shared namerss(5) As String
    ''' <summary>
    ''' Title of the top item seen on the last read of each slot, and rss_read reports news only
    ''' when the feed's first title differs from it.
    ''' </summary>
    Public Shared lastrss(5) As String
    Public Shared titlerss(5) As String
    Public Shared urlrss(5) As String
    Public Shared descriptionrss(5) As String
    Public Shared pubdaterss(5) As String
    ''' <summary>
    ''' Set to 1 by /xrssremind and cleared by show_notification, and while it is 1 a worker with
    ''' news waits before invoking its own popup.
    ''' </summary>
    Public Shared rssreminding As Integer = 0
    ''' <summary>
    ''' remindrss and remindurl hold the last toast shown for a feed, and /xrssremind replays them.
    ''' </summary>
    Public Shared remindrss As String
    Public Shared remindurl As String = ""
    ''' <summary>
    ''' Slot whose newest item waits to be shown, or -1 for none; rss_read sets it and
    ''' show_notification resets it after displaying.
    ''' </summary>
    Public Shared index_to_show As Integer = -1
    Public Shared configureform As New Form1
    ''' <summary>
    ''' Set to True by Configure before the dialog opens, and each worker sleeps in 10-second steps
    ''' while it stays True.
    ''' </summary>
    Public Shared configedit As Boolean = False
    Private Shared nLastSigninTime As Date    ' used for some dummy thing
    Public Shared notification As Boolean = False
    ''' <summary>
    ''' Bound in Initialize: this one to show_notification and m_threadlaunch to LaunchThread.
    ''' </summary>
    Public Shared m_delegateFonction As delegateFonction
    Public Shared m_threadlaunch As delegateFonction2
    ''' <summary>
    ''' Milliseconds a worker sleeps after showing a toast, still holding mut2, so other feeds
    ''' cannot show theirs for 20 seconds.
    ''' </summary>
    Private Const delay_between_threads As Integer = 20000
    ''' <summary>
    ''' One thread per feed slot, and Uninitialize aborts entries 0 to nb_threads - 1.
    ''' </summary>
    Public Shared table_threads(5) As Thread
    Public Shared nb_threads As Integer = 0
    ''' <summary>
    ''' Feed indices handed to new workers: each ThreadProc pops one after its start-up sleep, so an
    ''' index must be pushed before that sleep ends.
    ''' </summary>
    Public Shared pile As New Stack
    ''' <summary>
    ''' While this is 1, workers wait in 35-second steps before reading their feed.
    ''' </summary>
    Public Shared thread_is_checking As Integer = 0
    ''' <summary>
    ''' mut1 guards the check-and-clear of a feed's modified flag, and mut2 lets only one worker at
    ''' a time read a feed and show its toast.
    ''' </summary>
    Public Shared mut1 As New System.Threading.Mutex
    Public Shared mut2 As New System.Threading.Mutex
    Public Shared mut4 As New System.Threading.Mutex


    '=========================================================
    ' Private memeber functions
    ' construct
    '=========================================================
#Region "Private member function"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Showing the form once creates its window handle, which Me.Invoke needs when called from
        ' worker threads; the zero size, the hidden state and ShowInTaskbar = False keep it out of
        ' sight.
        Me.Size = New System.Drawing.Size(0, 0)
        Me.Show()
        Me.Visible() = False
        Me.ShowInTaskbar = False
        Me.Hide()
        'Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

    '=========================================================
    ' Public memeber functions
    ' for developer to modify
    '=========================================================
#Region "Public member function"
    ''' <summary>
    ''' Worker loop for one feed, and its Do...Loop has no exit, so the thread ends only when
    ''' Uninitialize aborts it. Each pass reloads the settings if they changed, waits on the pause
    ''' flags, reads the feed under mut2, shows a toast when there is news, then sleeps delai
    ''' seconds.
    ''' </summary>
    Public Sub ThreadProc()
        'Declaration des variables
        Dim url As String
        Dim name As String
        Dim index As Integer
        Dim delai As Integer

        'Thread.sleep permet de retarder le lancement des threads : il n'y a pas de delais
        'lorsque le premiers thread est lancé à l'ouverture puisque la collection requete est vide
        'par contre lorsque ils sont lancés successivement après l'ajout d'un flux, on introduit un délai
        'de 15 sec entre chaque lancement de thread pour ne pas tout lancer en même temps
        'et charger inutilement le système
        Thread.Sleep(15000)
        ' The popped value indexes infothread_class for url, name and delay, and rss_read maps it
        ' to a display slot.
        index = pile.Pop()
        url = infothread_class.get_url(index)
        name = infothread_class.get_name(index)
        delai = infothread_class.get_delai(index)
        '-----------------------------------------------------------------------------------------
        Do
            'Verification s'il y a eu des modifications de configuration
            mut1.WaitOne()
            ' Another thread flags changed settings, and modif_done clears the flag so the next
            ' pass does not reload them again.
            If infothread_class.is_modified(index) = 1 Then
                delai = infothread_class.get_delai(index)
                url = infothread_class.get_url(index)
                name = infothread_class.get_name(index)
                infothread_class.modif_done(index)
            End If
            mut1.ReleaseMutex()
            'Attente pour laisser le temps à l'utilisateur individuel de modifier les canaux
            While configedit = True
                Thread.Sleep(10000)
            End While
            'Si le flux est en train d'être affiché (2 popups simultanés empeche affichage du deuxieme popup)
            'alors le thread attend
            While thread_is_checking = 1
                Thread.Sleep(35000)
            End While
            ' mut2 stays held through the read, the reminder wait, the Invoke and the 20-second
            ' pause, so every other worker blocks here until this feed is done.
            mut2.WaitOne()
            'Le thread acceede à la collection pour vérifier s'il y a un nouveau flux
            'rss_read renvoi 1 si il y a un nouveau flux
            If rss_read(url, index) = 1 Then
                'Le thread attend que l'utilisateur ait deja regardé un flux pour en afficher un autre qui
                'aurait set fait sur un autre thread
                While rssreminding = 1
                    Thread.Sleep(15000)
                End While
                'Lancement de la fct show_notification()
                'par le delegateFonction (procedure delegateFonction().BeginInvoke() ce n'est pas la même chose)
                Me.Invoke(m_delegateFonction)
                'On introduit un delais de 20 secondes plus tard le popup pour ne pas l'afficher immédiatement
                'RssPlug s'il y a beaucoup de flux
                Thread.Sleep(delay_between_threads)
            End If
            mut2.ReleaseMutex()
            'Permet d'attendre un delais définit dans configuration entre chaque relecture d'un flux
            Thread.Sleep(delai * 1000)
        Loop
        '-----------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Puts value at the front and drops the last entry once the list passes 10, e.g. a full list
    ''' of 10 grows to 11 and loses its oldest entry. Callers update the four history lists
    ''' together, so index k names the same item in each.
    ''' </summary>
    Public Shared Function array_add(ByVal value As Object, ByRef array As ArrayList)
        array.Insert(0, value)
        If array.Count > 10 Then
            array.RemoveAt(array.Count - 1)
        End If
    End Function

    ''' <summary>
    ''' Returns 1 and fills the popup fields for the feed's slot when the feed's first item title
    ''' differs from the last seen one, otherwise 0. Items(0) is treated as the newest. New items
    ''' are merged into the slot's history, newest first.
    ''' </summary>
    Public Shared Function rss_read(ByVal url As String, ByVal index As Integer)
        'Decalration des variables
        Dim feed As Rss.RssFeed
        Dim channel As Rss.RssChannel
        Dim ok As Integer
        Dim index_cmp As Integer
        Dim j As Integer
        Dim m As Integer
        ' A feed that cannot be read, or has no item, has no news this pass: the watcher reads it
        ' again after its delay.
        Try
            feed = Rss.RssFeed.Read(url)
            channel = feed.Channels(0)
        Catch
            Return 0
        End Try
        If channel.Items.Count = 0 Then Return 0
        ' The slot is position-based, while the name still comes from the thread index.
        index_cmp = infothread_class.get_position(index)
        ok = 0
        '----------VERIFICATION SI LE PREMIER FLUX EST LE DERNIER CONNU -----------------
        '-------------------------------------------------------------------------------
        If channel.Items(0).Title <> lastrss(index_cmp) Then
            ' If another feed's item is still waiting to be shown, this waits 15 seconds before
            ' index_to_show is overwritten.
            If index_to_show > -1 Then
                Thread.Sleep(15000)
            End If
            '--PARCOURS DU FLUX DU PLUS RECENT AU PLUS VIEUX LE TITRE COMPARE AU PREMIER DE L'HISTORIQUE--
            j = channel.Items.Count - 1
            If infothread_class.historytitle(index_cmp).Count > 0 Then
                While (j >= 0)
                    If channel.Items(j).Title = infothread_class.historytitle(index_cmp)(0) Then
                        '--SI IL Y A EU AU MOINS UNE CORRESPONDANCE ON LIT A PARTIR DE CE POINT
                        j = j - 1
                        While (j >= 0)
                            array_add(channel.Items(j).Title, infothread_class.historytitle(index_cmp))
                            array_add(channel.Items(j).Link.ToString(), infothread_class.historylink(index_cmp))
                            array_add(channel.Items(j).PubDate.ToString(), infothread_class.historypubdate(index_cmp))
                            array_add(channel.Items(j).Description, infothread_class.historydescription(index_cmp))
                            j = j - 1
                        End While
                        ok = 1
                        Exit While
                    End If
                    j = j - 1
                End While
            End If
            ' Only titles are compared, so a new top item with the same title as the previous one
            ' is not reported.
            lastrss(index_cmp) = channel.Items(0).Title
            '----VARIABLE PARTAGEES POUR SHOW_NOTIFICATION (popup)----
            titlerss(index_cmp) = channel.Items(0).Title
            urlrss(index_cmp) = channel.Items(0).Link.ToString()
            descriptionrss(index_cmp) = channel.Items(0).Description
            pubdaterss(index_cmp) = channel.Items(0).PubDate.ToString()
            namerss(index_cmp) = infothread_class.get_name(index)
            '----------------------------------------------
            If ok = 0 Then
                m = Math.Min(channel.Items.Count - 1, 9)
                While (m >= 0)
                    array_add(channel.Items(m).Title, infothread_class.historytitle(index_cmp))
                    array_add(channel.Items(m).Link.ToString(), infothread_class.historylink(index_cmp))
                    array_add(channel.Items(m).PubDate.ToString(), infothread_class.historypubdate(index_cmp))
                    array_add(channel.Items(m).Description, infothread_class.historydescription(index_cmp))
                    m = m - 1
                End While
            End If
            index_to_show = index_cmp
            Return 1
        End If
        Return 0
    End Function

#End Region

    '=========================================================
    ' Private memeber functions for currclient
    ' for developer to modify
    '=========================================================
#Region "Private member function for currclient"

    ''' <summary>
    ''' Returns the PluginDir value from the messenger add-on's HKLM key, or "" when the key or the
    ''' value is missing. The default "notexist" marks an absent value.
    ''' </summary>
    Public Shared Function RegistryRestore()
        Dim LM As RegistryKey
        LM = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Patchou\\MsgPlus2", True)
        If LM Is Nothing Then    ' in case the MsgPlus key was not found
            Return ""
        End If
        Dim plugin_dir As String
        plugin_dir = LM.GetValue("PluginDir", "notexist")
        LM.Close()
        If (plugin_dir = "notexist") Then
            Return ""
        End If
        Return plugin_dir
    End Function

    ''' <summary>
    ''' Rebuilds the whole settings document in memory and writes it over the settings file: an
    ''' rssplug root with the global attributes, then one rss element per feed.
    ''' </summary>
    Public Shared Function saveXMLFile()
        Dim writer As XmlTextWriter
        Dim filename As String = configure_path & "\" & configure_filename
        If Not File.Exists(filename) Then
            Dim fs As FileStream = File.Create(filename)
            fs.Close()
        End If
        writer = New XmlTextWriter(filename, Nothing)
        ' Opens the document
        writer.Formatting = Formatting.Indented
        Dim doc As XmlDocument
        doc = New XmlDocument
        Dim root As XmlElement
        Dim n As XmlElement
        Dim i, j As Integer
        Dim titles, descriptions, links, pubdates As Array
        '--------------------------------------------
        root = doc.CreateElement("rssplug")
        root.SetAttribute("version", rssplug_version)
        root.SetAttribute("debug_enabled", debug_enabled)
        root.SetAttribute("check_for_update", check_enabled)
        doc.AppendChild(root)
        '-------------------------------------------------------- Write the Xml declaration
        Dim dec As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "UTF-8", "yes")
        doc.InsertBefore(dec, doc.DocumentElement)
        '------------------------------------------------------------------------------------
        Dim e As XmlElement
        Dim t As XmlElement
        For i = 0 To nb_threads - 1
            ' Feeds whose position is -1 are left out of the file.
            If infothread_class.position(i) <> -1 Then
                e = doc.CreateElement("rss")
                e.SetAttribute("name", infothread_class.nom(i))
                e.SetAttribute("url", infothread_class.url(i))
                e.SetAttribute("delay", infothread_class.delai(i))
                titles = infothread_class.historytitle(i).ToArray
                descriptions = infothread_class.historydescription(i).ToArray
                links = infothread_class.historylink(i).ToArray
                pubdates = infothread_class.historypubdate(i).ToArray
                ' History is written from its last entry to its first, oldest first, so that
                ' openXMLFile, which inserts each item at the front, gets back newest-first lists.
                For j = titles.Length - 1 To 0 Step -1
                    n = doc.CreateElement("item")
                    t = doc.CreateElement("title")
                    t.InnerText = titles(j)
                    n.AppendChild(t)
                    t = doc.CreateElement("link")
                    t.InnerText = links(j)
                    n.AppendChild(t)
                    t = doc.CreateElement("pubDate")
                    t.InnerText = pubdates(j)
                    n.AppendChild(t)
                    t = doc.CreateElement("description")
                    t.InnerText = descriptions(j)
                    n.AppendChild(t)
                    e.AppendChild(n)
                Next j
                root.AppendChild(e)
            End If
        Next i
        doc.Save(writer)
        writer.Close()
    End Function

    ''' <summary>
    ''' Loads settings, fills the feed list on the form and registers each feed with
    ''' infothread_class. A missing file is created empty and nothing is loaded.
    ''' </summary>
    Function openXMLFile()
        Dim i As Integer
        Dim el As XmlNode
        Dim lastDepth, currentDepth As Integer
        Dim filename As String
        Dim doc As XmlDocument
        Dim node_item As XmlNodeList
        Dim j, l, h, t As Integer
        Dim histoHtml As New ArrayList
        Dim histoLink As New ArrayList
        Dim histoTitle As New ArrayList
        Dim histoPubdate As New ArrayList
        '-------------------------------------------------------------------------------
        filename = configure_path & "\" & configure_filename
        If File.Exists(filename) = False Then
            If File.Exists(filename) = False Then
                Dim fs As FileStream = File.Create(filename)
                fs.Close()
            End If
            Exit Function
        End If
        doc = New XmlDocument
        ' With no resolver, Load does not fetch external DTDs or entities named in the file.
        doc.XmlResolver = Nothing
        doc.Load(filename)
        '----------------------------------------------------------------------------
        Dim r As XmlNodeReader
        ' The reader is used only to check the root element's name and attributes; MoveToContent
        ' skips the XML declaration to reach the root.
        r = New XmlNodeReader(doc)
        r.Read()
        r.MoveToContent()
        If r.Name <> "rssplug" Then
            MsgBox("This file doesn't seems to be a rssplug configuration file", MsgBoxStyle.Critical)
            Exit Function
        Else
            If r.GetAttribute("version") <> rssplug_version Then
                MsgBox("The configuration file has been created by a different version of rssplug. It's possible that some data will not be loaded.")
            End If
            If r.GetAttribute("check_for_update") <> "" Then
                check_enabled = r.GetAttribute("check_for_update")
            End If
            debug_enabled = r.GetAttribute("debug_enabled")
        End If
        '-----------------------------------------------------------------------------
        Dim temp_title As String
        Dim temp_link As String
        Dim temp_description As String
        Dim temp_pubdate As String
        currentDepth = 0
        j = 0
        ' Feeds are read by walking the DOM children of the rssplug element; elements other than
        ' rss are ignored.
        For i = 0 To doc.ChildNodes.Count - 1
            If doc.ChildNodes.Item(i).Name = "rssplug" Then
                For l = 0 To doc.ChildNodes.Item(i).ChildNodes.Count - 1
                    lastDepth = r.Depth
                    If doc.ChildNodes.Item(i).ChildNodes.Item(l).Name = "rss" Then
                        Dim temp_url As String = ""
                        Dim temp_name As String = ""
                        Dim temp_delay As String = ""

                        temp_url = doc.ChildNodes.Item(i).ChildNodes.Item(l).Attributes("url").Value
                        temp_name = doc.ChildNodes.Item(i).ChildNodes.Item(l).Attributes("name").Value
                        temp_delay = doc.ChildNodes.Item(i).ChildNodes.Item(l).Attributes("delay").Value
                        ' An rss element with an empty url, name or delay is skipped entirely and
                        ' gets no list row and no thread entry.
                        If temp_url <> "" And temp_name <> "" And temp_delay <> "" Then
                            node_item = doc.ChildNodes.Item(i).ChildNodes.Item(l).ChildNodes
                            For h = 0 To node_item.Count - 1
                                el = node_item.Item(h)
                                If el.Name = "item" Then
                                    temp_title = ""
                                    temp_link = ""
                                    temp_description = ""
                                    temp_pubdate = ""
                                    For t = 0 To el.ChildNodes.Count - 1
                                        Select Case el.ChildNodes.Item(t).Name
                                            Case "title"
                                                temp_title = el.ChildNodes.Item(t).InnerText
                                            Case "link"
                                                temp_link = el.ChildNodes.Item(t).InnerText
                                            Case "description"
                                                temp_description = el.ChildNodes.Item(t).InnerText
                                            Case "pubDate"
                                                temp_pubdate = el.ChildNodes.Item(t).InnerText
                                        End Select
                                    Next t
                                    ' Items whose four fields are all empty are dropped, and each
                                    ' kept item goes to the front of all four lists, so the
                                    ' oldest-first file order turns into newest-first lists capped
                                    ' at 10.
                                    If temp_title <> "" Or temp_link <> "" Or temp_description <> "" Or temp_pubdate <> "" Then
                                        array_add(temp_title, histoTitle)
                                        array_add(temp_link, histoLink)
                                        array_add(temp_description, histoHtml)
                                        array_add(temp_pubdate, histoPubdate)
                                    End If
                                End If
                                el = Nothing
                            Next h
                            ' The row shows name, url and delay, and the new row's index is passed
                            ' to add_thread as the feed's position.
                            configureform.ListView1.Items.Add(temp_name)
                            configureform.ListView1.Items(configureform.ListView1.Items.Count - 1).SubItems.Add(temp_url)
                            configureform.ListView1.Items(configureform.ListView1.Items.Count - 1).SubItems.Add(temp_delay)
                            infothread_class.add_thread(temp_name, temp_url, temp_delay, configureform.ListView1.Items.Count - 1, histoTitle, histoHtml, histoLink, histoPubdate)
                            ' The same four lists serve every rss element, so they are emptied
                            ' after add_thread before the next feed is read.
                            If histoTitle.Count > 0 Then histoTitle.Clear()
                            If histoLink.Count > 0 Then histoLink.Clear()
                            If histoHtml.Count > 0 Then histoHtml.Clear()
                            If histoPubdate.Count > 0 Then histoPubdate.Clear()
                            j = j + 1
                        End If

                    End If
                Next l
            End If
        Next i


    End Function
#End Region

    '=========================================================
    ' Public memeber functions
    ' for rssplug to parse
    '=========================================================
#Region "Public member function for rssplug to parse"

    ''' <summary>
    ''' Signature for show_notification, which workers and ParseCommand run through Me.Invoke.
    ''' </summary>
    Public Delegate Function delegateFonction() ' signature d'une procedure qui devra etre appelée par le thread
    ''' <summary>
    ''' Order matters: the arguments are stored and the delegates bound first, then the RssPlug
    ''' registry key is made sure to exist, then configure_path is resolved, and infothread_class is
    ''' initialised before openXMLFile registers feeds into it. It returns True even when the path
    ''' could not be found.
    ''' </summary>
    Public Function Initialize(ByVal nVersion As Integer, ByVal sUserEmail As String, ByVal oMessenger As MessengerClass) As Boolean
        Dim BaseActionsKey As RegistryKey
        '-------------------------------------------------------
        nPlusVersion = nVersion                                       'Version de MsgPlus!
        sCurrentUser = sUserEmail                                     'Utilisateur de MsgPlus
        Sample.oMessenger = oMessenger
        nLastSigninTime = TimeOfDay
        m_delegateFonction = New delegateFonction(AddressOf show_notification)
        m_threadlaunch = New delegateFonction2(AddressOf LaunchThread)
        BaseActionsKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Prirador\\RssPlug", True)
        If BaseActionsKey Is Nothing Then
            BaseActionsKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\\Prirador\\RssPlug")
        End If
        BaseActionsKey.Close()
        configure_path = RegistryRestore()
        If configure_path = "" Then
            MsgBox("Error, Msgplus's registry value is missing, please reinstall it or RssPlug's saving path may be incorrect", MsgBoxStyle.Critical)
        End If
        infothread_class.initialise()
        openXMLFile()
        '----------------------------------------------------------
        Return True
    End Function

    Public Function Uninitialize()
        Dim i As Integer
        ' Settings are saved before the workers are aborted.
        saveXMLFile()
        For i = 0 To nb_threads - 1
            If Not table_threads(i) Is Nothing Then
                table_threads(i).Abort()
            End If
        Next i
    End Function

    ''' <summary>
    ''' configedit is set before ShowDialog, which blocks until the dialog closes, so workers reach
    ''' their pause loop instead of reading feeds.
    ''' </summary>
    Public Function Configure()
        configedit = True
        configureform.ShowDialog()
    End Function

    ''' <summary>
    ''' Two commands and no tags, and the command indices used by GetPublishCommandInfo are 1 and 2.
    ''' </summary>
    Public Function GetPublishInfo(ByRef sPluginName As String, ByRef nCommandCount As Integer, ByRef nTagCount As Integer) As Boolean
        sPluginName = "RssPlug"
        nCommandCount = 2
        nTagCount = 0
        Return True
    End Function

    ''' <summary>
    ''' Any other index leaves the ByRef arguments as passed, and command 1 leaves sHelp unset.
    ''' </summary>
    Public Function GetPublishCommandInfo(ByVal nCommandIdx As Integer, ByRef sName As String, ByRef sValue As String, ByRef sHelp As String)
        If nCommandIdx = 1 Then
            sName = "Last rss remind"
            sValue = "xrssremind" ' command name must start with an X
        ElseIf nCommandIdx = 2 Then
            sName = "Show history"
            sValue = "xrsshistory"
            sHelp = "rss feed name"
        End If
    End Function

    Public Function GetPublishTagInfo(ByVal nTagIdx As Integer, ByRef sName As String, ByRef sValue As String)
    End Function

    ''' <summary>
    ''' Compares the lowercased command, including its slash, with both names. It returns True for
    ''' both of them even after a usage message, and False for anything else; sResult is never set.
    ''' </summary>
    Public Function ParseCommand(ByVal sCommand As String, ByVal sCommandArg As String, ByVal oConversationWnd As Object, ByRef sResult As String) As Boolean
        If String.Compare(LCase(sCommand), "/xrssremind") = 0 Then
            notification = True
            ' With rssreminding at 1, show_notification replays the last toast instead of a feed's
            ' new item, and workers with news wait until it is cleared.
            rssreminding = 1
            Me.Invoke(m_delegateFonction)
            Return True
        ElseIf String.Compare(LCase(sCommand), "/xrsshistory") = 0 Then
            If sCommandArg = "" Then
                MsgBox("Usage : /xrsshistory <name of the feed>")
            Else
                ' search_index returns -1 when no feed has that name.
                Dim index As Integer = infothread_class.search_index(sCommandArg)
                If index = -1 Then
                    MsgBox(sCommandArg + " : invalid name")
                Else
                    Dim historyform As New Form3
                    ' History snapshots are taken with ToArray, newest first, and set on Form3
                    ' before reload and Show.
                    Form3.title = infothread_class.historytitle(index).ToArray
                    Form3.link = infothread_class.historylink(index).ToArray
                    Form3.pubdate = infothread_class.historypubdate(index).ToArray
                    Form3.description = infothread_class.historydescription(index).ToArray
                    Form3.destructive = True
                    historyform.reload()
                    historyform.Show()
                End If
            End If
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' In remind mode it replays remindrss and remindurl and clears rssreminding. Otherwise it
    ''' shows the name and title of slot index_to_show, keeps them as the next reminder and resets
    ''' index_to_show to -1.
    ''' </summary>
    Public Function show_notification()
        If rssreminding = 1 Then
            MPPluginConst.DisplayToast("Last News : " & remindrss, "RssPlug", remindurl, False)
            rssreminding = 0
        Else
            MPPluginConst.DisplayToast(namerss(index_to_show) & " : " & titlerss(index_to_show), "RssPlug", urlrss(index_to_show), False)
            remindrss = titlerss(index_to_show)
            remindurl = urlrss(index_to_show)
            index_to_show = -1
        End If
    End Function
    ''' <summary>
    ''' Starts a lowest-priority ThreadProc worker in slot index of table_threads, which holds slots
    ''' 0 to 5; the worker takes its feed from pile, not from this argument.
    ''' </summary>
    Public Function LaunchThread(ByVal index As Integer)
        table_threads(index) = New Thread(AddressOf ThreadProc)
        table_threads(index).Priority = ThreadPriority.Lowest
        table_threads(index).Start()
    End Function

#End Region

End Class
