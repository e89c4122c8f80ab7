''' <summary>
''' Keeps records as quoted, comma-separated lines in Shift-JIS CSV files under the vb folder beside
''' the executable, one file per first field, and lets the forms add, search, edit and delete them.
''' Searches by file name or by line content pass each matching line to a new Form1 through
''' readchan. Editing takes two calls: fshow stores the current third field in the shared artxt
''' list, then overwrite supplies the new text and rewrites the matching line. The pas property
''' loads the project folder from projectname.txt into arpas, and it must be read before projeect or
''' vbstart.
''' </summary>
Public Class filework

    Const VB_FDR = "vb"
    Const PROJECT_NAME = "projectname.txt"
    Const READ_M = "Readm.txt"
    ''' <summary>
    ''' Shared by every instance. Element 0 is the text that stread looks for, and it stays the
    ''' first fshow text until overwrite clears the list.
    ''' </summary>
    Private Shared artxt As New List(Of String)
    ''' <summary>
    ''' Element 0 is the replacement text. Only overwrite sets it, and the list is cleared when
    ''' overwrite ends.
    ''' </summary>
    Private Shared arst As New List(Of String)
    ''' <summary>
    ''' Holds the project folder. writepas empties it, so pas must be read again before projeect or
    ''' vbstart; otherwise arpas(0) throws.
    ''' </summary>
    Private Shared arpas As New List(Of String)
    Public _pas As String
    ''' <summary>
    ''' The first value is also the file name, so records with the same first field share one file.
    ''' The line is appended, and the file is created if needed.
    ''' </summary>
    Sub filesav(ByVal ParamArray st1() As String)
        Dim psavnam, savtxt As String
        savtxt = ""
        For Each savtms As String In st1
            ' Each pass adds a quote, a comma and an opening quote before the value. For a and b
            ' the text becomes ","a","b; removing the first two characters and adding a closing
            ' quote gives "a","b".
            savtxt = savtxt & """," & """" & savtms
        Next
        psavnam = savtxt.Remove(0, 2)
        Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\" & VB_FDR & "\" & st1(0) & ".csv", True, System.Text.Encoding.GetEncoding("shift-jis"))
        sw.WriteLine(psavnam & """")

        sw.Close()
        Dim cm As New Form4
        cm.Show()
    End Sub
    Sub txtchange(ByVal txt As String)
        Dim fi As System.IO.FileInfo
        Dim di As New System.IO.DirectoryInfo(Application.StartupPath & "\" & VB_FDR)
        Try
            ' The pattern keeps only files whose names begin with txt, in any subfolder. An empty
            ' txt matches every CSV file.
            Dim fis As System.IO.FileInfo() = di.GetFiles(txt & "*.csv", System.IO.SearchOption.AllDirectories)
            For Each fi In fis
                txtread(fi.FullName)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        End Try
    End Sub
    Private Sub txtread(ByVal ofilname As String)
        Dim str As String
        ' Each file gets a new Form1, and every one of its lines goes to readchan.
        Dim r As New Form1
        Dim sr As New System.IO.StreamReader(ofilname, System.Text.Encoding.GetEncoding("shift-jis"))
        str = sr.ReadLine
        While Not IsNothing(str)
            r.readchan(str)
            str = sr.ReadLine
        End While
        sr.Close()
    End Sub
    Sub ccb1(ByVal st1 As String)
        Dim fi As System.IO.FileInfo
        Dim filename As String
        Dim csvact As String
        Dim csvact2 As String
        Dim di As New System.IO.DirectoryInfo(Application.StartupPath & "\" & VB_FDR)
        csvact2 = UCase(st1)
        ' The pattern matches every CSV file, so the real filter is the case-insensitive substring
        ' test below. An empty st1 matches every file.
        For Each fi In di.GetFiles("**.csv", System.IO.SearchOption.AllDirectories)
            filename = System.IO.Path.GetFileNameWithoutExtension(fi.FullName)
            csvact = UCase(filename)
            If csvact.IndexOf(csvact2) >= 0 Then
                txtread(fi.FullName)
            End If
        Next
    End Sub

    Sub ccb2(ByVal st As String)
        Dim fi As String
        ' FindInFiles searches every file under the folder, not just CSV files. With ignoreCase
        ' False the search is case-sensitive, so ccb2read only sees files that hold st in exactly
        ' that case, even though its own line test ignores case.
        For Each fi In My.Computer.FileSystem.FindInFiles _
            (Application.StartupPath & "\" & VB_FDR, _
            st, False, _
            Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories)
            ccb2read(fi, st)
        Next
    End Sub

    Private Sub ccb2read(ByVal ofile As String, ByVal st As String)
        Dim r As New Form1
        Dim str As String
        Dim sr As New System.IO.StreamReader(ofile, System.Text.Encoding.GetEncoding("shift-jis"))
        str = sr.ReadLine
        While Not IsNothing(str)
            ' Indexes 1 and 5 are the first and third quoted fields; a line with fewer than three
            ' fields (such as the rest of a comment that holds a line break) is skipped.
            Dim strArray() As String = str.Split(New [Char]() {""""c})
            If strArray.Length > 5 Then
                Dim name As String = strArray(1)
                Dim comment As String = strArray(5)
                name = name.Replace("""", "")
                comment = comment.Replace("""", "")
                Dim act As String = UCase(st)
                Dim act2 As String = UCase(name)
                Dim act3 As String = UCase(comment)
                If act2.IndexOf(act) >= 0 OrElse act3.IndexOf(act) >= 0 Then
                    r.readchan(str)
                End If
            End If
            str = sr.ReadLine
        End While
        sr.Close()
    End Sub

    Sub fshow(ByVal coment As String)
        ' Adds the text as the match key for a later overwrite. A second fshow before overwrite
        ' leaves the first text as artxt(0).
        artxt.Add(coment)
        Dim f2 As New Form2
        f2.TextBox1.Text = coment
        f2.Show()
        f2.TextBox1.DeselectAll()
    End Sub

    Sub fweb(ByVal sturl As String)
        Dim f3 As New Form3
        f3.WebBrowser1.Navigate(sturl)
        f3.Show()
    End Sub

    ''' <summary>
    ''' Must follow fshow. Every CSV file is scanned, and both lists are cleared afterwards whether
    ''' or not a line matched.
    ''' </summary>
    Sub overwrite(ByVal st As String)
        arst.Add(st)
        Dim fi As System.IO.FileInfo
        Dim di As New System.IO.DirectoryInfo(Application.StartupPath & "\" & VB_FDR)
        For Each fi In di.GetFiles("*.csv", System.IO.SearchOption.AllDirectories)
            stread(fi.FullName)
        Next
        artxt.Clear()
        arst.Clear()
    End Sub

    Private Sub stread(ByVal fulpas As String)
        Dim name, title, comment, url As String
        Dim str As String
        Dim sr As New System.IO.StreamReader(fulpas, System.Text.Encoding.GetEncoding("shift-jis"))
        Dim sw As System.IO.StreamWriter
        Dim starray() As String
        str = sr.ReadLine
        Try
            While Not IsNothing(str)
                starray = str.Split(New [Char]() {""""c})
                ' Splitting "a","b","c","d" on quotes gives "", a, ",", b, ",", c, ",", d, "", so
                ' indexes 1, 3, 5 and 7 are the four fields; a shorter line is skipped.
                If starray.Length > 7 Then
                    name = starray(1)
                    title = starray(3)
                    comment = starray(5)
                    url = starray(7)
                    name = name.Replace("""", "")
                    title = title.Replace("""", "")
                    comment = comment.Replace("""", "")
                    url = url.Replace("""", "")
                    ' Compares the third field with the text given to fshow; if the list is empty
                    ' (fshow never called, or a match in an earlier file cleared it), artxt(0) throws
                    ' and the Catch ends this file.
                    If comment = artxt(0) Then
                        sr.Close()
                        Dim lines() As String = System.IO.File.ReadAllLines(fulpas, System.Text.Encoding.GetEncoding("shift-jis"))
                        sw = New System.IO.StreamWriter(fulpas, False, System.Text.Encoding.GetEncoding("shift-jis"))
                        ' The matched line keeps fields one, two and four and puts arst(0) in place of
                        ' the third; the other lines are written back as they were.
                        lines(Array.IndexOf(lines, str)) = """" & name & """,""" & title & """," & """" & arst(0) & """,""" & url & """"
                        For Each line As String In lines
                            sw.WriteLine(line)
                        Next
                        sw.Close()
                        ' Cleared here too, so that no later file matches the same text.
                        artxt.Clear()
                        arst.Clear()
                        Exit While
                    End If
                End If
                str = sr.ReadLine
            End While
            sr.Close()
        Catch ex As Exception
            sr.Close()
        End Try
    End Sub

    Sub projeect(ByVal st As String)
        Dim csvact2 As String
        Dim csvact As String
        Dim filename As String
        Dim fi As System.IO.FileInfo
        ' This line is outside the Try, so it throws unhandled if pas has not been read.
        Dim di As New System.IO.DirectoryInfo(arpas(0))
        Dim r As New Form1
        csvact2 = UCase(st)
        Try
            For Each fi In di.GetFiles("*.sln", System.IO.SearchOption.AllDirectories)
                filename = System.IO.Path.GetFileNameWithoutExtension(fi.ToString())
                csvact = UCase(filename)
                If csvact.IndexOf(csvact2) >= 0 Then
                    ' Passes the file name with its extension, which is the form vbstart compares
                    ' exactly.
                    r.readchan(fi.Name)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Sub writepas(ByVal pas As String)
        arpas.Clear()
        ' Overwrites projectname.txt in the writer's default encoding. Clearing arpas makes the
        ' next pas read pick up the new path.
        Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\" & PROJECT_NAME, False)
        sw.WriteLine(pas)
        sw.Close()
    End Sub
    ReadOnly Property pas() As String
        Get
            Dim st As String
            arpas.Clear()
            Dim sr As New System.IO.StreamReader(Application.StartupPath & "\" & PROJECT_NAME)
            ' Only the first line is used. An empty file gives Nothing, which is then stored in
            ' arpas.
            st = sr.ReadLine
            sr.Close()
            arpas.Add(st)
            Return st
        End Get
    End Property

    Sub vbstart(ByVal lstname As String)
        Dim fi As System.IO.FileInfo
        Dim di As New System.IO.DirectoryInfo(arpas(0))
        Dim str As String
        Try
            For Each fi In di.GetFiles("*.sln", System.IO.SearchOption.AllDirectories)
                str = fi.Name
                ' The name must match exactly, including case. Every matching solution in any
                ' subfolder is opened through its file association.
                If str = lstname Then
                    System.Diagnostics.Process.Start(fi.FullName)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub
    Sub clrlst(ByVal item As String)
        ' Removes the whole file for one first-field value, the same file filesav appends to.
        ' File.Delete does not throw when the file is absent.
        System.IO.File.Delete(Application.StartupPath & "\" & VB_FDR & "\" & item & ".csv")
    End Sub
    Sub readm()
        Dim form As New Form5
        Dim sr As New System.IO.StreamReader(Application.StartupPath & "\" & READ_M, System.Text.Encoding.GetEncoding("shift-jis"))
        Dim str As String
        str = sr.ReadToEnd
        sr.Close()
        form.TextBox1.Text = str
        form.Show()
        form.TextBox1.DeselectAll()
    End Sub

    Sub favarit()
        Dim pas, name As String
        Dim form As New Form6
        Dim favstr As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Favorites)
        Dim dirInfo As New System.IO.DirectoryInfo(favstr)
        ' Shortcuts in subfolders are included. Each full path and bare name is passed to Form6
        ' before the form is shown.
        For Each fi As System.IO.FileInfo In _
        dirInfo.GetFiles("*.url", System.IO.SearchOption.AllDirectories)
            pas = fi.FullName 'フル
            name = System.IO.Path.GetFileNameWithoutExtension(fi.FullName) '名前　
            form.favpas(pas, name)
        Next fi
        form.Show()
    End Sub

    Sub doproc(ByVal pas As String)
        ' Process.Start opens the path with its associated program, so it works for a shortcut
        ' path from favarit.
        System.Diagnostics.Process.Start(pas)

    End Sub
    Sub deletfav(ByVal favst As String)
        ' Takes a full path, such as one that favarit passed to Form6.
        IO.File.Delete(favst)

    End Sub
End Class
