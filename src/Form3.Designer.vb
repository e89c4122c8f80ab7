<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits Form

    Private Sub InitializeComponent()
        Me.WebBrowser1 = New WebBrowser
        Me.WebBrowser1.Dock = DockStyle.Fill
        Me.ClientSize = New Size(640, 480)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Text = "Form3"
    End Sub
    Friend WithEvents WebBrowser1 As WebBrowser
End Class
