<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
    Inherits Form

    Private Sub InitializeComponent()
        Me.TextBox1 = New TextBox
        Me.TextBox1.Multiline = True
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Dock = DockStyle.Fill
        Me.ClientSize = New Size(480, 320)
        Me.Controls.Add(Me.TextBox1)
        Me.Text = "Form5"
    End Sub
    Friend WithEvents TextBox1 As TextBox
End Class
