<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form6
    Inherits Form

    Private Sub InitializeComponent()
        Me.ListBox1 = New ListBox
        Me.Button1 = New Button
        Me.Button2 = New Button
        Me.ListBox1.Location = New Point(12, 12)
        Me.ListBox1.Size = New Size(260, 199)
        Me.Button1.Location = New Point(116, 217)
        Me.Button1.Text = "Open"
        Me.Button2.Location = New Point(197, 217)
        Me.Button2.Text = "Delete"
        Me.ClientSize = New Size(284, 252)
        Me.Controls.AddRange(New Control() {Me.ListBox1, Me.Button1, Me.Button2})
        Me.Text = "Form6"
    End Sub
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
End Class
