''' <summary>
''' Passes the edited comment to overwrite on a new filework, then closes.
''' </summary>
Public Class Form2

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim fw As New filework
        fw.overwrite(TextBox1.Text)
        Me.Close()
    End Sub
End Class
