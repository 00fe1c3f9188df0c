''' <summary>
''' Shows a feed history held in shared arrays that callers fill before showing the form or calling
''' reload. The list binds to title, and a selection reads pubdate, description and link at the same
''' index, so the four arrays must line up item for item. Closing only hides the form unless
''' destructive is True, so its state survives for later reuse.
''' </summary>
Public Class Form3

    Public Shared destructive As Boolean
    Public Shared title As Array
    Public Shared link As Array
    Public Shared description As Array
    Public Shared pubdate As Array

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ListBox1.DataSource = title

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' An empty history leaves no title selected.
        If ListBox1.SelectedIndex = -1 Then Exit Sub
        ' Each of the other arrays must hold at least as many items as title for this index to be
        ' valid.
        Label1.Text = pubdate(ListBox1.SelectedIndex)
        TextBox1.Text = description(ListBox1.SelectedIndex)
        Dim address As String
        address = link(ListBox1.SelectedIndex)
        LinkLabel1.Text = link(ListBox1.SelectedIndex)
        LinkLabel1.Links.Clear()
        ' The whole label text becomes one link whose LinkData is the address that
        ' LinkLabel1_LinkClicked opens.
        LinkLabel1.Links.Add(0, address.Length, address)

    End Sub

    Private Sub Form3_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If destructive = False Then

            ' Cancelling the close and hiding keeps the instance alive for the next reload.
            e.Cancel = True
            Me.Hide()

        End If

    End Sub

    ''' <summary>
    ''' Rebinds the list after the shared arrays have been replaced and blanks the details of the
    ''' previous selection.
    ''' </summary>
    Public Function reload()

        ListBox1.DataSource = title
        TextBox1.Text = ""
        LinkLabel1.Text = ""

    End Function

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim address As String

        address = e.Link.LinkData

        If address <> Nothing AndAlso (address.StartsWith("www") Or address.StartsWith("http://") Or address.StartsWith("https://")) Then

            Process.Start(address)

        Else

            Dim answer As MsgBoxResult

            answer = MsgBox("This link isn't recognized as an internet link. It is possible that it launch a harmful process. Are you sure you want to continue ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical)

            If answer = MsgBoxResult.Yes Then

                Process.Start(address)

            End If
        End If
    End Sub
End Class
