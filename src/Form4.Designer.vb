<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
    Inherits Form

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 12)
        Me.Label1.Text = "The entry was saved."
        Me.ClientSize = New Size(200, 40)
        Me.Controls.Add(Me.Label1)
        Me.Text = "Form4"
    End Sub
    Friend WithEvents Label1 As Label
End Class
