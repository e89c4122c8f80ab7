<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits Form

    Private Sub InitializeComponent()
        Me.TextBox1 = New TextBox
        Me.Button1 = New Button
        Me.TextBox1.Multiline = True
        Me.TextBox1.Location = New Point(12, 12)
        Me.TextBox1.Size = New Size(260, 120)
        Me.Button1.Location = New Point(197, 138)
        Me.Button1.Text = "Save"
        Me.ClientSize = New Size(284, 173)
        Me.Controls.AddRange(New Control() {Me.TextBox1, Me.Button1})
        Me.Text = "Form2"
    End Sub
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button
End Class
