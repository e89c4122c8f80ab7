Public Class Form1
    Dim fw As New filework

    ' filework calls this on a New Form1 that is never shown, so the line goes to the main window.
    Sub readchan(ByVal str As String)
        My.Forms.Form1.ListBox1.Items.Add(str)
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        TextBox6.Text = fw.pas
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        fw.filesav(TextBox1.Text, TextBox2.Text, TextBox3.Text, TextBox4.Text)
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox5.TextChanged
        ListBox1.Items.Clear()
        fw.txtchange(TextBox5.Text)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ListBox1.Items.Clear()
        fw.ccb1(TextBox5.Text)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        ListBox1.Items.Clear()
        fw.ccb2(TextBox5.Text)
    End Sub

    ' A listed line is "name","title","comment","URL": split on quotes, 5 is the comment, 7 the URL;
    ' a shorter line (such as the rest of a comment that holds a line break) does nothing.
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Dim fields() As String = ListBox1.Text.Split(""""c)
        If fields.Length > 5 Then fw.fshow(fields(5))
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        Dim fields() As String = ListBox1.Text.Split(""""c)
        If fields.Length > 7 Then fw.fweb(fields(7))
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click
        fw.clrlst(TextBox1.Text)
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        fw.writepas(TextBox6.Text)
        TextBox6.Text = fw.pas
    End Sub

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        ListBox1.Items.Clear()
        fw.projeect(TextBox5.Text)
    End Sub

    Private Sub Button9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button9.Click
        fw.vbstart(ListBox1.Text)
    End Sub

    Private Sub Button10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button10.Click
        fw.readm()
    End Sub

    Private Sub Button11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button11.Click
        fw.favarit()
    End Sub
End Class
