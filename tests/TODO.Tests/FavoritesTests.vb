''' <summary>The Favorites tab, and the opening of entries and links.</summary>
Public Class FavoritesTests
    ''' <summary>
    ''' The tests delete and rebuild this folder, so its links are only the ones written here.
    ''' </summary>
    Private Shared ReadOnly Favorites As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Favorites")

    ''' <summary>A link file as Windows writes it, with CRLF line ends.</summary>
    Private Shared Sub Link(ByVal file As String, ByVal url As String)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, "[DEFAULT]" & vbCrLf & "BASEURL=" & url & vbCrLf & "[InternetShortcut]" & vbCrLf & "URL=" & url & vbCrLf)
    End Sub

    <Fact>
    Public Sub LinksOfTheFolderAndItsSubfoldersAreListedAndReloaded()
        If Directory.Exists(Favorites) Then Directory.Delete(Favorites, True)
        Link(Path.Combine(Favorites, "News.url"), "http://news.example/")
        Link(Path.Combine(Favorites, "Work", "Docs.url"), "http://docs.example/")
        Link(Path.Combine(Favorites, "desktop.ini"), "http://ini.example/")
        File.WriteAllText(Path.Combine(Favorites, "Plain.url"), "[InternetShortcut]" & vbCrLf)
        Directory.CreateDirectory(Path.Combine(Favorites, "Empty"))
        Dim form As TODO.Form1 = Open()
        Assert.Equal("Search Google", form.tvFavorites.Nodes(0).Text)
        Dim root As TreeNode = form.tvFavorites.Nodes(1)
        Assert.Equal("Internet favorites", root.Text)
        ' The folder Work is listed before the link News.
        Assert.Equal({"Work", "News"}, Labels(root))
        Assert.Equal({"Docs"}, Labels(root.Nodes(0)))
        Assert.Equal("http://news.example/", root.Nodes(1).Tag)

        Link(Path.Combine(Favorites, "More.url"), "http://more.example/")
        RightClick(form.tvFavorites, root)
        ' The reload replaces the node, so it is fetched again. The labels are sorted before
        ' comparing, because only membership is checked, with the folder kept first.
        root = form.tvFavorites.Nodes(1)
        Assert.Equal(2, form.tvFavorites.Nodes.Count)
        Assert.Equal({"Work", "More", "News"}, Labels(root).OrderBy(Function(t) t <> "Work").ThenBy(Function(t) t).ToArray())
        Shut(form)
    End Sub

    <Fact>
    Public Sub SearchAsksForATerm()
        Dim form As TODO.Form1 = Open()
        Dim prompt As String = ""
        Answer(Sub(box)
                   ' The prompt is taken from the input box's title and its first Label.
                   prompt = box.Text & ": " & All(box).OfType(Of Label)().First().Text
                   Press(box, "OK")
               End Sub)
        RightClick(form.tvFavorites, form.tvFavorites.Nodes(0))
        Assert.Equal("Search: Enter search term", prompt)
        Shut(form)
    End Sub

    <Fact>
    Public Sub EntriesAndLinksAreHandedToTheSystemOpener()
        Dim opener As String = FakeOpener()
        Dim dir As String = Folder("a.txt")
        Dim form As TODO.Form1 = Open()
        ' Two drive entries are written, one file and one folder, to be opened in turn.
        File.WriteAllText(Path.Combine(AppData, "USBdrive"), dir.Substring(1) & "/a.txt" & vbLf & dir.Substring(1) & vbLf)
        form.cmRefresh.PerformClick()
        Dim drive As TreeNode = form.tvDrives.Nodes(0).Nodes(0)
        form.tvDrives.SelectedNode = drive.Nodes(0)
        ' Enter (character 13) on the selected node is expected to open the file.
        Raise(form.tvDrives, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        RightClick(form.tvDrives, drive.Nodes(1))
        form.cmEdit.Close()
        form.cmOpen.PerformClick()
        Answer(Sub(box)
                   All(box).OfType(Of TextBox)().First().Text = "a&b c"
                   Press(box, "OK")
               End Sub)
        RightClick(form.tvFavorites, form.tvFavorites.Nodes(0))
        ' The fake opener runs as its own process, so the test waits until it has written three
        ' lines.
        Assert.True(WaitFor(Function() Opened(opener).Length = 3))
        Assert.Equal({dir & "/a.txt", dir, "http://www.google.co.uk/search?hl=en&q=a%26b%20c&meta="}, Opened(opener))
        Shut(form)
    End Sub
End Class
