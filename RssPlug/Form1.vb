' Settings window for the feed list, one ListView row per feed with name, URL and delay in
' sub-items 0, 1 and 2. Adding and editing go through a modal Form2. Its results come back through
' the shared fields below and are applied only when oktoadd is True. Each change to a row is
' mirrored in infothread_class at the same index, so row order and thread-table order must stay
' aligned. The history button fills Form3's shared arrays before refreshing the single shared
' history window.
Option Strict On
Imports System.Windows.Forms

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared so the Form2 dialog and this form exchange the entered feed without holding
    ''' references to each other.
    ''' </summary>
    Public Shared urltoadd As String
    Public Shared nametoadd As String
    Public Shared delaitoadd As Integer
    ''' <summary>
    ''' Read after each Form2 dialog closes and is not reset here first, so its current value
    ''' decides whether the list and threads are changed.
    ''' </summary>
    Public Shared oktoadd As Boolean = False
    ''' <summary>
    ''' One history window reused for every feed; Button6_Click refreshes it instead of creating a
    ''' new one.
    ''' </summary>
    Public Shared historyform As New Form3

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing clears the editing flag, closes mut4 and then persists the configuration, so the
        ' saved XML reflects the final state of the list.
        Sample.configedit = False
        Sample.mut4.Close()
        Sample.saveXMLFile()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MsgBox("Messenger Plus! Rss Feeder Plugin version 0.3" & Chr(13) & _
            "Created by Jane Doe" & Chr(13) & _
            "Comments and feedback : feedback@mail.example", MsgBoxStyle.Information, "About...")
    End Sub


    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub
        Dim addform As New Form2
        ' Sub-items 0, 1 and 2 hold name, URL and delay, and they pre-fill the dialog for editing.
        addform.nametoadd.Text = ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(0).Text
        addform.urltoadd.Text = ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(1).Text
        addform.delaitoadd.Text = ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(2).Text
        addform.Button1.Text = "Modify"
        addform.ShowDialog()
        addform.Dispose()
        If oktoadd Then
            ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(0).Text = nametoadd
            ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(1).Text = urltoadd
            ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(2).Text = CStr(delaitoadd)

            ' The argument order is index, URL, name, delay, which differs from add_thread's
            ' order.
            infothread_class.modify_thread(ListView1.SelectedIndices.Item(0), urltoadd, nametoadd, delaitoadd)
        End If
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim addform As New Form2
        addform.Button1.Text = "Add"
        addform.ShowDialog()
        addform.Dispose()
        If oktoadd Then
            ListView1.Items.Add(nametoadd)
            ' The new item is always last, so Count - 1 addresses it; for example, after adding to
            ' a 3-row list this is index 3, which is also passed to add_thread.
            ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(urltoadd)
            ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(CStr(delaitoadd))

            infothread_class.add_thread(nametoadd, urltoadd, delaitoadd, ListView1.Items.Count - 1)
        End If

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Same edit flow as a double-click, but reached from the context menu, so it checks for a
        ' selection first.
        If ListView1.Items.Count > 0 And ListView1.SelectedItems.Count > 0 Then
            Dim addform As New Form2
            addform.nametoadd.Text = ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(0).Text
            addform.urltoadd.Text = ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(1).Text
            addform.delaitoadd.Text = ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(2).Text
            addform.Button1.Text = "Modify"
            addform.ShowDialog()
            addform.Dispose()
            If oktoadd Then
                ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(0).Text = nametoadd
                ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(1).Text = urltoadd
                ListView1.Items(ListView1.SelectedItems.Item(0).Index).SubItems(2).Text = CStr(delaitoadd)

                infothread_class.modify_thread(ListView1.SelectedIndices.Item(0), urltoadd, nametoadd, delaitoadd)
            End If
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If ListView1.SelectedIndices.Count = 0 Then Exit Sub

        ' The thread is deleted before the row is removed, because RemoveAt drops the selection
        ' and index 0 of SelectedIndices would no longer exist.
        infothread_class.delete_thread(ListView1.SelectedIndices.Item(0))
        ListView1.Items.RemoveAt(ListView1.SelectedIndices.Item(0))

    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer
        Dim output As String = ""
        ' Debug dump whose upper bound taille is inclusive. A pos_thread of -1 skips the
        ' Sample.table_threads lookup, so no thread state is printed for that feed.
        For i = 0 To infothread_class.taille
            output = output & infothread_class.nom(i) & " § " & infothread_class.delai(i).ToString & " § " & infothread_class.position(i).ToString & infothread_class.pos_thread(i).ToString & " § " & infothread_class.historytitle(i).Count.ToString
            If infothread_class.pos_thread(i) <> -1 Then output = output & " § " & Sample.table_threads(infothread_class.pos_thread(i)).ThreadState.ToString
            output = output & Chr(13)
        Next
        MsgBox(output)
    End Sub


    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub
        ' Form3 reads these shared arrays when reload runs, so all four must be set before reload
        ' is called.
        Form3.title = infothread_class.historytitle(ListView1.SelectedIndices(0)).ToArray()
        Form3.link = infothread_class.historylink(ListView1.SelectedIndices(0)).ToArray()
        Form3.pubdate = infothread_class.historypubdate(ListView1.SelectedIndices(0)).ToArray()
        Form3.description = infothread_class.historydescription(ListView1.SelectedIndices(0)).ToArray()
        Form3.destructive = False
        historyform.reload()
        historyform.Show()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The debug dump button is shown only when debug_enabled equals exactly 1.
        If Sample.debug_enabled = 1 Then
            Button5.Enabled = True
            Button5.Visible = True
        End If
    End Sub

End Class
