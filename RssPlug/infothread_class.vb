Imports System.Threading

''' <summary>
''' The feed registry that Sample, Form1 and the watcher threads share. Entry i is the feed on row i
''' of Form1's ListView1; its position is its slot in Sample's per-slot arrays and its pos_thread its
''' slot in Sample.table_threads. Sample.nb_threads counts the entries, at most six.
''' </summary>
Public Class infothread_class

    Public Shared nom(5) As String
    Public Shared url(5) As String
    Public Shared delai(5) As Integer
    Public Shared position(5) As Integer
    Public Shared pos_thread(5) As Integer
    Public Shared historytitle(5) As ArrayList
    Public Shared historylink(5) As ArrayList
    Public Shared historydescription(5) As ArrayList
    Public Shared historypubdate(5) As ArrayList
    Private Shared modified(5) As Integer

    ''' <summary>
    ''' The last index in use, -1 when there is none.
    ''' </summary>
    Public Shared ReadOnly Property taille() As Integer
        Get
            Return Sample.nb_threads - 1
        End Get
    End Property

    ''' <summary>
    ''' Starts an empty registry. Watchers that wake together pop Sample.pile at once, so it is made
    ''' thread-safe.
    ''' </summary>
    Public Shared Sub initialise()
        Sample.nb_threads = 0
        Sample.pile = Stack.Synchronized(New Stack)
    End Sub

    Public Shared Sub add_thread(ByVal name As String, ByVal feed_url As String, ByVal delay As Integer, ByVal pos As Integer)
        add_thread(name, feed_url, delay, pos, New ArrayList, New ArrayList, New ArrayList, New ArrayList)
    End Sub

    ''' <summary>
    ''' Appends an entry with copies of the given history lists, newest first, and starts its watcher.
    ''' </summary>
    Public Shared Sub add_thread(ByVal name As String, ByVal feed_url As String, ByVal delay As Integer, ByVal pos As Integer, ByVal titles As ArrayList, ByVal descriptions As ArrayList, ByVal links As ArrayList, ByVal pubdates As ArrayList)
        Dim i As Integer = Sample.nb_threads
        nom(i) = name
        url(i) = feed_url
        delai(i) = delay
        position(i) = pos
        historytitle(i) = New ArrayList(titles)
        historydescription(i) = New ArrayList(descriptions)
        historylink(i) = New ArrayList(links)
        historypubdate(i) = New ArrayList(pubdates)
        modified(i) = 0
        Sample.nb_threads = i + 1
        start_watcher(i)
    End Sub

    ''' <summary>
    ''' ThreadProc pops its index from Sample.pile, so the index is pushed before the thread starts.
    ''' </summary>
    Private Shared Sub start_watcher(ByVal i As Integer)
        Sample.pile.Push(i)
        pos_thread(i) = i
        Sample.m_threadlaunch.Invoke(i)
    End Sub

    Public Shared Sub modify_thread(ByVal row As Integer, ByVal feed_url As String, ByVal name As String, ByVal delay As Integer)
        url(row) = feed_url
        nom(row) = name
        delai(row) = delay
        modified(row) = 1
    End Sub

    ''' <summary>
    ''' Watchers pop their indexes in any order, so table_threads(i) may watch another entry than i:
    ''' every watcher is stopped, the entries after row and Sample's slots move down one, and each
    ''' remaining entry gets a watcher again. A watcher aborted while it held a mutex leaves it
    ''' abandoned, so both mutexes are made anew.
    ''' </summary>
    Public Shared Sub delete_thread(ByVal row As Integer)
        Dim i As Integer
        For i = 0 To 5
            If Sample.table_threads(i) IsNot Nothing Then
                Sample.table_threads(i).Abort()
                Sample.table_threads(i).Join()
                Sample.table_threads(i) = Nothing
            End If
            pos_thread(i) = -1
        Next
        Sample.pile.Clear()
        Sample.mut1 = New Mutex
        Sample.mut2 = New Mutex
        For i = row To Sample.nb_threads - 2
            nom(i) = nom(i + 1)
            url(i) = url(i + 1)
            delai(i) = delai(i + 1)
            position(i) = i
            historytitle(i) = historytitle(i + 1)
            historydescription(i) = historydescription(i + 1)
            historylink(i) = historylink(i + 1)
            historypubdate(i) = historypubdate(i + 1)
            modified(i) = modified(i + 1)
            Sample.lastrss(i) = Sample.lastrss(i + 1)
            Sample.namerss(i) = Sample.namerss(i + 1)
            Sample.titlerss(i) = Sample.titlerss(i + 1)
            Sample.urlrss(i) = Sample.urlrss(i + 1)
            Sample.descriptionrss(i) = Sample.descriptionrss(i + 1)
            Sample.pubdaterss(i) = Sample.pubdaterss(i + 1)
        Next
        Sample.nb_threads = Sample.nb_threads - 1
        Sample.lastrss(Sample.nb_threads) = Nothing
        For i = 0 To Sample.nb_threads - 1
            start_watcher(i)
        Next
    End Sub

    ''' <summary>
    ''' The index of the feed of that name, -1 when there is none.
    ''' </summary>
    Public Shared Function search_index(ByVal name As String) As Integer
        Dim i As Integer
        For i = 0 To Sample.nb_threads - 1
            If nom(i) = name Then Return i
        Next
        Return -1
    End Function

    Public Shared Function get_url(ByVal i As Integer) As String
        Return url(i)
    End Function

    Public Shared Function get_name(ByVal i As Integer) As String
        Return nom(i)
    End Function

    Public Shared Function get_delai(ByVal i As Integer) As Integer
        Return delai(i)
    End Function

    Public Shared Function get_position(ByVal i As Integer) As Integer
        Return position(i)
    End Function

    ''' <summary>
    ''' 1 after modify_thread until the watcher calls modif_done.
    ''' </summary>
    Public Shared Function is_modified(ByVal i As Integer) As Integer
        Return modified(i)
    End Function

    Public Shared Sub modif_done(ByVal i As Integer)
        modified(i) = 0
    End Sub

End Class
