Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

' The plug-in shares its forms between calls, and a window answers only on the thread that made it,
' so the tests run one at a time, each on the same thread, which pumps messages while it waits.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Ui

    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly failures As New List(Of Exception)
    Private stuck As Boolean

    Sub New()
        Dim uiThread As New Thread(Sub()
                                       For Each body As Action In work.GetConsumingEnumerable()
                                           body()
                                       Next
                                   End Sub)
        uiThread.IsBackground = True
        uiThread.Start()
    End Sub

    Friend Sub Run(ByVal body As Action)
        Assert.False(stuck, "an earlier test left the thread waiting")
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim
        work.Add(Sub()
                     failures.Clear()
                     Try
                         body()
                         If failures.Count > 0 Then Throw failures(0)
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     End Try
                     done.Set()
                 End Sub)
        stuck = Not done.Wait(TimeSpan.FromMinutes(2))
        Assert.False(stuck, "the test did not end: a dialog may be waiting")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Pumps messages until the condition holds or the time runs out, and tells which.
    ''' </summary>
    Friend Function Until(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Not condition() AndAlso Date.Now < deadline
            Application.DoEvents()
            Thread.Sleep(50)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' Runs the action from the message loop a moment later, to answer a dialog about to be shown
    ''' modally. What it throws fails the test once the test body ends.
    ''' </summary>
    Friend Sub Later(ByVal action As Action)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   Try
                                       action()
                                   Catch ex As Exception
                                       failures.Add(ex)
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    Friend Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

End Module
