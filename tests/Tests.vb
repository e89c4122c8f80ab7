' Drives filework and the forms as the program joins them, on entries the tests save themselves.
Public Class Tests
    ''' <summary>
    ''' Per csv(), each saved entry goes into "&lt;name&gt;.csv" under this folder; the constructor
    ''' deletes and recreates it, so every test starts with no saved lists.
    ''' </summary>
    Private ReadOnly vb As String = Path.Combine(Application.StartupPath, "vb")
    Private ReadOnly sln As String = Path.Combine(Application.StartupPath, "sln")
    Private ReadOnly fw As New filework

    ''' <summary>
    ''' Closes every open form first, so that opened(Of T) only finds forms the current test opened.
    ''' </summary>
    Public Sub New()
        ' ToArray copies the list because closing a form removes it from OpenForms while the loop
        ' runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Close()
        Next
        If Directory.Exists(vb) Then Directory.Delete(vb, True)
        If Directory.Exists(sln) Then Directory.Delete(sln, True)
        Directory.CreateDirectory(vb)
        Directory.CreateDirectory(sln)
        main.Show()
    End Sub

    Private ReadOnly Property main As Form1
        Get
            ' This is the default instance, the same window that readchan adds listed lines to.
            Return WindowsApplication1.My.Forms.Form1
        End Get
    End Property

    Private Function listed() As String()
        ' Sorted, so the asserts do not depend on the order in which lines were listed.
        Return main.ListBox1.Items.Cast(Of String).OrderBy(Function(s) s).ToArray()
    End Function

    Private Function opened(Of T As Form)() As T
        ' Single throws when there is no form or more than one form of that type, so each call
        ' also checks that exactly one is open.
        Return Application.OpenForms.OfType(Of T).Single()
    End Function

    Private Function csv(ByVal name As String) As String()
        Return File.ReadAllLines(Path.Combine(vb, name & ".csv"))
    End Function

    ' Folder, then Projects, as a user sets the folder and lists its solutions.
    Private Sub projects(ByVal text As String)
        main.TextBox6.Text = sln
        main.Button7.PerformClick()
        main.TextBox5.Text = text
        main.Button8.PerformClick()
    End Sub

    ' An executable script that leaves "<its path>.ran" when it is started.
    Private Sub script(ByVal file As String)
        ' "$0" is the script's own path, so running it creates "<path>.ran"; chmod makes it
        ' executable so that starting the file runs it.
        IO.File.WriteAllText(file, "#!/bin/sh" & vbLf & "touch ""$0.ran""" & vbLf)
        Process.Start("chmod", "+x " & file).WaitForExit()
    End Sub

    Private Function ran(ByVal file As String) As Boolean
        ' The started process runs on its own, so this polls 50 times at 100 ms, waiting up to
        ' about five seconds.
        For i As Integer = 1 To 50
            If IO.File.Exists(file & ".ran") Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Fact> Sub Save_AppendsTheEntryLineToNameCsv()
        main.TextBox1.Text = "memo" : main.TextBox2.Text = "title" : main.TextBox3.Text = "note" : main.TextBox4.Text = "about:blank"
        main.Button1.PerformClick()
        main.Button1.PerformClick()
        ' Two clicks give two identical lines, so filesav appends; each field is quoted and the
        ' fields are joined by commas.
        Assert.Equal({"""memo"",""title"",""note"",""about:blank""", """memo"",""title"",""note"",""about:blank"""}, csv("memo"))
        Assert.Equal(2, Application.OpenForms.OfType(Of Form4).Count())
    End Sub

    <Fact> Sub Typing_ListsFilesWhoseNameStartsWithIt()
        fw.filesav("ab", "t", "c", "u")
        ' "xab" holds "ab" but does not start with it, so it must not be listed.
        fw.filesav("xab", "t", "c", "u")
        main.TextBox5.Text = "ab"
        Assert.Equal({"""ab"",""t"",""c"",""u"""}, listed())
    End Sub

    <Fact> Sub Name_ListsFilesWhoseNameHoldsItInAnyCase()
        fw.filesav("Alpha", "t", "c", "u")
        fw.filesav("beta", "t", "c", "u")
        main.TextBox5.Text = "LPH"
        main.Button2.PerformClick()
        Assert.Equal({"""Alpha"",""t"",""c"",""u"""}, listed())
    End Sub

    <Fact> Sub Search_ListsLinesWhoseFirstOrThirdFieldHoldsIt_InFilesHoldingItInThatCase()
        fw.filesav("aKe", "t", "c", "u")
        fw.filesav("b", "t", "the ke", "u")
        fw.filesav("b", "t", "Ke", "u")
        ' A two-field line whose "Ke" sits in the second field, which the search does not look at.
        fw.filesav("b", "Ke")
        fw.filesav("c", "Ke", "c", "u")
        ' File d holds only "KE", so the case-sensitive file check skips it.
        fw.filesav("d", "t", "KE", "u")
        main.TextBox5.Text = "Ke"
        main.Button3.PerformClick()
        ' "the ke" is listed, so the field test ignores case; the "c" line is left out because
        ' "Ke" is only its second field.
        Assert.Equal({"""aKe"",""t"",""c"",""u""", """b"",""t"",""Ke"",""u""", """b"",""t"",""the ke"",""u"""}, listed())
    End Sub

    <Fact> Sub Comment_ShowsTheThirdField_AndSaveOverwritesItKeepingTheOtherLines()
        fw.filesav("n", "t")
        fw.filesav("n", "t", "old", "u")
        main.TextBox5.Text = "n"
        ' The line "n","t" splits on quotes into 5 pieces, too few for Button4, so only the second
        ' click opens a Form2.
        main.ListBox1.SelectedIndex = 0
        main.Button4.PerformClick()
        main.ListBox1.SelectedIndex = 1
        main.Button4.PerformClick()
        Dim f2 As Form2 = opened(Of Form2)()
        Assert.Equal("old", f2.TextBox1.Text)
        f2.TextBox1.Text = "new"
        f2.Button1.PerformClick()
        ' Only the matching line's third field changes; the short line stays as it was.
        Assert.Equal({"""n"",""t""", """n"",""t"",""new"",""u"""}, csv("n"))
    End Sub

    <Fact> Sub Overwrite_ChangesNoFileWithoutAMatch_AndTheNextCallUsesItsOwnTexts()
        fw.filesav("short", "s")
        fw.filesav("other", "a", "zzz", "d")
        ' No line has "c" as its comment, so the overwrite that follows changes no file.
        fw.fshow("c")
        fw.overwrite("n")
        Assert.Equal({"""short"",""s"""}, csv("short"))
        Assert.Equal({"""other"",""a"",""zzz"",""d"""}, csv("other"))
        ' The later fshow sets what overwrite replaces, so only "zzz" becomes "m".
        fw.fshow("zzz")
        fw.overwrite("m")
        Assert.Equal({"""other"",""a"",""m"",""d"""}, csv("other"))
    End Sub

    <Fact> Sub Web_OpensForm3()
        fw.filesav("w", "t", "c", "about:blank")
        main.TextBox5.Text = "w"
        main.ListBox1.SelectedIndex = 0
        main.Button5.PerformClick()
        opened(Of Form3)()
    End Sub

    <Fact> Sub Folder_WritesTheFolderAndShowsItBack()
        main.TextBox6.Text = sln
        main.Button7.PerformClick()
        ' A separate filework reads the same folder back, so writepas stores it where other
        ' instances can see it.
        Assert.Equal(sln, fw.pas)
        Assert.Equal(sln, main.TextBox6.Text)
    End Sub

    <Fact> Sub Projects_ListsSolutionNamesHoldingTheText()
        File.WriteAllText(Path.Combine(sln, "Abc.sln"), "")
        File.WriteAllText(Path.Combine(sln, "other.sln"), "")
        projects("B")
        ' "B" matches "Abc.sln" regardless of case; "other.sln" has no b.
        Assert.Equal({"Abc.sln"}, listed())
    End Sub

    <Fact> Sub Open_StartsTheSolutionWhoseNameMatchesExactly()
        script(Path.Combine(sln, "run.sln"))
        ' "run2.sln" also holds "run", so both are listed, and Button9 has to start only the one
        ' selected.
        script(Path.Combine(sln, "run2.sln"))
        projects("run")
        main.ListBox1.SelectedItem = "run.sln"
        main.Button9.PerformClick()
        Assert.True(ran(Path.Combine(sln, "run.sln")))
        Assert.False(File.Exists(Path.Combine(sln, "run2.sln.ran")))
    End Sub

    <Fact> Sub Delete_RemovesTheListFile()
        fw.filesav("gone", "t", "c", "u")
        main.TextBox1.Text = "gone"
        main.Button6.PerformClick()
        Assert.False(File.Exists(Path.Combine(vb, "gone.csv")))
    End Sub

    <Fact> Sub Readme_ShowsReadmTxtInForm5()
        main.Button10.PerformClick()
        Assert.Equal(File.ReadAllText(Path.Combine(Application.StartupPath, "Readm.txt")), opened(Of Form5)().TextBox1.Text)
    End Sub

    <Fact> Sub Favorites_OpenStartsTheFavourite_DeleteRemovesFileAndName()
        Dim url As String = Path.Combine(sln, "fav.url")
        script(url)
        Dim f6 As New Form6
        ' favpas fills the path list and the name list at the same index, so the tests need no
        ' other favourites source.
        f6.favpas(url, "fav")
        f6.Show()
        Assert.Equal({"fav"}, f6.ListBox1.Items.Cast(Of String).ToArray())
        f6.ListBox1.SelectedIndex = 0
        f6.Button1.PerformClick()
        Assert.True(ran(url))
        ' Index 0 is still selected, so Button2 deletes the file and removes its path and its
        ' name.
        f6.Button2.PerformClick()
        Assert.False(File.Exists(url))
        Assert.Empty(f6.ListBox1.Items)
    End Sub
End Class
