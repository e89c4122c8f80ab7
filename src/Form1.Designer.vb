<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits Form

    Private Sub InitializeComponent()
        Me.TextBox1 = New TextBox
        Me.TextBox2 = New TextBox
        Me.TextBox3 = New TextBox
        Me.TextBox4 = New TextBox
        Me.TextBox5 = New TextBox
        Me.TextBox6 = New TextBox
        Me.Button1 = New Button
        Me.Button2 = New Button
        Me.Button3 = New Button
        Me.Button4 = New Button
        Me.Button5 = New Button
        Me.Button6 = New Button
        Me.Button7 = New Button
        Me.Button8 = New Button
        Me.Button9 = New Button
        Me.Button10 = New Button
        Me.Button11 = New Button
        Me.ListBox1 = New ListBox
        Me.TextBox1.Location = New Point(12, 12)
        Me.TextBox2.Location = New Point(118, 12)
        Me.TextBox3.Location = New Point(224, 12)
        Me.TextBox4.Location = New Point(330, 12)
        Me.TextBox5.Location = New Point(12, 41)
        Me.TextBox6.Location = New Point(12, 70)
        Me.Button1.Location = New Point(436, 10)
        Me.Button1.Text = "Save"
        Me.Button2.Location = New Point(118, 39)
        Me.Button2.Text = "Name"
        Me.Button3.Location = New Point(199, 39)
        Me.Button3.Text = "Search"
        Me.Button4.Location = New Point(280, 39)
        Me.Button4.Text = "Comment"
        Me.Button5.Location = New Point(361, 39)
        Me.Button5.Text = "Web"
        Me.Button6.Location = New Point(442, 39)
        Me.Button6.Text = "Delete"
        Me.Button7.Location = New Point(118, 68)
        Me.Button7.Text = "Folder"
        Me.Button8.Location = New Point(199, 68)
        Me.Button8.Text = "Projects"
        Me.Button9.Location = New Point(280, 68)
        Me.Button9.Text = "Open"
        Me.Button10.Location = New Point(361, 68)
        Me.Button10.Text = "Readme"
        Me.Button11.Location = New Point(442, 68)
        Me.Button11.Text = "Favorites"
        Me.ListBox1.Location = New Point(12, 99)
        Me.ListBox1.Size = New Size(505, 199)
        Me.ClientSize = New Size(529, 310)
        Me.Controls.AddRange(New Control() {Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, _
            Me.Button1, Me.Button2, Me.Button3, Me.Button4, Me.Button5, Me.Button6, Me.Button7, Me.Button8, Me.Button9, _
            Me.Button10, Me.Button11, Me.ListBox1})
        Me.Text = "Form1"
    End Sub
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents ListBox1 As ListBox
End Class
