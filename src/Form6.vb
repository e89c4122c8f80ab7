Public Class Form6
    Dim fw As New filework
    ' The full path of each favourite, at the same index as its name in ListBox1.
    Dim paslst As New List(Of String)

    Sub favpas(ByVal pas As String, ByVal name As String)
        paslst.Add(pas)
        ListBox1.Items.Add(name)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        fw.doproc(paslst(ListBox1.SelectedIndex))
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Dim i As Integer = ListBox1.SelectedIndex
        fw.deletfav(paslst(i))
        paslst.RemoveAt(i)
        ListBox1.Items.RemoveAt(i)
    End Sub
End Class
