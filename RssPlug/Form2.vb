''' <summary>
''' Collects a feed's URL, name and delay, and copies them into Form1's shared fields only when all
''' three are filled and the delay parses to more than 15; oktoadd then tells Form1 whether to use
''' them.
''' </summary>
Public Class Form2

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
        ' A dialog closed from its title bar hands on nothing.
        Form1.oktoadd = False

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim delay As Integer
        ' TryParse guards the later Parse calls, and the strict test rejects "15" but accepts
        ' "16".
        If urltoadd.Text <> "" And nametoadd.Text <> "" And delaitoadd.Text <> "" AndAlso Int32.TryParse(delaitoadd.Text, delay) AndAlso Int32.Parse(delaitoadd.Text) > 15 Then
            Form1.urltoadd = urltoadd.Text
            Form1.nametoadd = nametoadd.Text
            Form1.delaitoadd = Int32.Parse(delaitoadd.Text)
            Form1.oktoadd = True
            Me.Close()
        Else
            MsgBox("Error, check that no information is missing and that delay is a numeric value bigger than 15", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form1.oktoadd = False
        Me.Close()
    End Sub
End Class
