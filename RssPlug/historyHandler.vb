''' <summary>
''' Holds four shared stacks of feed item fields, each created with an initial capacity of 10; clear
''' shows a message box and then empties every stack that holds items.
''' </summary>
Public Class historyHandler


    Public Shared title As New Stack(10) ' pile
    Public Shared link As New Stack(10)
    Public Shared description As New Stack(10)
    Public Shared pubDate As New Stack(10)

    Public Function clear()
        MsgBox("start clear")
        ' Each stack is checked separately, so stacks of different sizes are all emptied.
        If title.Count > 0 Then
            title.Clear()
        End If

        If link.Count > 0 Then
            link.Clear()
        End If

        If description.Count > 0 Then
            description.Clear()
        End If

        If pubDate.Count > 0 Then
            pubDate.Clear()
        End If


    End Function




End Class
