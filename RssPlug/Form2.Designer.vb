Partial Public Class Form2
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

    'La méthode substituée Dispose a pour effet de nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents nametoadd As System.Windows.Forms.TextBox
    Friend WithEvents urltoadd As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents delaitoadd As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.nametoadd = New System.Windows.Forms.TextBox
        Me.urltoadd = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.delaitoadd = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'nametoadd
        '
        Me.nametoadd.Location = New System.Drawing.Point(56, 24)
        Me.nametoadd.Name = "nametoadd"
        Me.nametoadd.Size = New System.Drawing.Size(152, 20)
        Me.nametoadd.TabIndex = 0
        Me.nametoadd.Text = ""
        '
        'urltoadd
        '
        Me.urltoadd.Location = New System.Drawing.Point(56, 72)
        Me.urltoadd.Name = "urltoadd"
        Me.urltoadd.Size = New System.Drawing.Size(152, 20)
        Me.urltoadd.TabIndex = 1
        Me.urltoadd.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(232, 48)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 24)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Add"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(56, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Name"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(56, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Url"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(56, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Delay (in seconds)"
        '
        'delaitoadd
        '
        Me.delaitoadd.Location = New System.Drawing.Point(56, 112)
        Me.delaitoadd.Name = "delaitoadd"
        Me.delaitoadd.Size = New System.Drawing.Size(152, 20)
        Me.delaitoadd.TabIndex = 6
        Me.delaitoadd.Text = ""
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(232, 88)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 24)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Cancel"
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 149)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.delaitoadd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.urltoadd)
        Me.Controls.Add(Me.nametoadd)
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
