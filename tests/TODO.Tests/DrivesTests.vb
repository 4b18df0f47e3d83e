''' <summary>The Drives tab's lists, opening, adding, deleting and refreshing.</summary>
Public Class DrivesTests
    ''' <summary>A list for the root drive in the app data folder; its lines are relative to "/".</summary>
    Private Shared Function ListIn(ByVal file As String, ByVal ParamArray lines As String()) As String
        ' Joins the lines with LF and ends the last one too. The file's path is returned so a test
        ' can read it back.
        IO.File.WriteAllText(file, String.Join(vbLf, lines) & vbLf)
        Return file
    End Function

    <Fact>
    Public Sub ListGivesNodesDropsBlankLinesAndSkipsMissingFiles()
        Dim dir As String = Folder("a.txt", "b.exe")
        Directory.CreateDirectory(Path.Combine(dir, "sub"))
        ' Drops the leading "/" so list lines are relative to the root drive. For example,
        ' "/tmp/abc" gives "tmp/abc/".
        Dim rel As String = dir.Substring(1) & "/"
        Directory.CreateDirectory(AppData)
        Dim list As String = ListIn(Path.Combine(AppData, "USBdrive"), rel & "a.txt", "", rel & "gone.txt", rel & "sub", rel & "b.exe")
        ' Open(False) keeps the list just written, because Open() would delete it.
        Dim form As TODO.Form1 = Open(False)
        Dim drive As TreeNode = form.tvDrives.Nodes(0).Nodes(0)
        Assert.Equal("/", drive.Text)
        ' Only three nodes appear, in file order: the blank line and the missing gone.txt give
        ' none.
        Assert.Equal({"a.txt", "sub", "b.exe"}, Labels(drive))
        Assert.Equal(dir & "/a.txt", drive.Nodes(0).Tag)
        ' The image index is expected to follow the entry's kind: 6 for the .txt file, 1 for the
        ' folder, 7 for the .exe.
        Assert.Equal({6, 1, 7}, drive.Nodes.Cast(Of TreeNode)().Select(Function(n) n.ImageIndex).ToArray())
        ' Loading rewrites the list without its blank line but keeps the entry whose file is
        ' missing.
        Assert.Equal({rel & "a.txt", rel & "gone.txt", rel & "sub", rel & "b.exe"}, File.ReadAllLines(list))
        Shut(form)
        File.Delete(list)
    End Sub

    <Fact>
    Public Sub AddFileAndFolderRefuseDuplicatesAndCancelChangesNothing()
        Dim dir As String = Folder("a.txt", "b.txt")
        Dim rel As String = dir.Substring(1) & "/"
        Dim form As TODO.Form1 = Open()
        ' A list whose last line has no line break.
        Dim list As String = Path.Combine(AppData, "USBdrive")
        File.WriteAllText(list, rel & "a.txt")
        form.cmRefresh.PerformClick()
        Dim drive As TreeNode = form.tvDrives.Nodes(0).Nodes(0)
        RightClick(form.tvDrives, drive)
        form.cmEdit.Close()

        ' Answer is armed before the click, since the modal dialog blocks PerformClick until the
        ' timer answers it.
        Answer(Sub(box) PickFile(box, dir & "/b.txt"))
        form.cmFile.PerformClick()
        Directory.CreateDirectory(Path.Combine(dir, "sub"))
        Answer(Sub(box) PickFolder(box, dir & "/sub"))
        form.cmFolder.PerformClick()
        Assert.Equal({"a.txt", "b.txt", "sub"}, Labels(drive))
        Assert.Equal({rel & "a.txt", rel & "b.txt", rel & "sub"}, File.ReadAllLines(list))

        ' From an entry, the same file again, then Cancel.
        RightClick(form.tvDrives, drive.Nodes(0))
        form.cmEdit.Close()
        Answer(Sub(box) PickFile(box, dir & "/b.txt"))
        form.cmFile.PerformClick()
        Answer(Sub(box) Press(box, "Cancel"))
        form.cmFile.PerformClick()
        ' The duplicate b.txt is refused, and Cancel (FileString returns "Cancel") adds nothing,
        ' so three nodes remain.
        Assert.Equal(3, drive.Nodes.Count)
        Assert.Equal({rel & "a.txt", rel & "b.txt", rel & "sub"}, File.ReadAllLines(list))

        ' Refresh rebuilds the tree from the file, so the same three labels show that the file and
        ' the tree agree.
        form.cmRefresh.PerformClick()
        Assert.Equal({"a.txt", "b.txt", "sub"}, Labels(form.tvDrives.Nodes(0).Nodes(0)))
        Shut(form)
    End Sub

    <Fact>
    Public Sub DeleteRemovesAnEntryOrTheDrivesWholeList()
        Dim dir As String = Folder("a.txt", "b.txt")
        Dim rel As String = dir.Substring(1) & "/"
        Dim form As TODO.Form1 = Open()
        Dim list As String = ListIn(Path.Combine(AppData, "USBdrive"), rel & "a.txt", rel & "b.txt")
        form.cmRefresh.PerformClick()
        Dim drive As TreeNode = form.tvDrives.Nodes(0).Nodes(0)
        RightClick(form.tvDrives, drive.Nodes(0))
        form.cmEdit.Close()
        ' Deleting from an entry removes only that line from the drive's list.
        form.cmDelete.PerformClick()
        Assert.Equal({"b.txt"}, Labels(drive))
        Assert.Equal({rel & "b.txt"}, File.ReadAllLines(list))

        RightClick(form.tvDrives, drive)
        form.cmEdit.Close()
        ' Deleting from the drive node removes the whole list file and the drive's node.
        form.cmDelete.PerformClick()
        Assert.False(File.Exists(list))
        Assert.Equal(0, form.tvDrives.Nodes(0).Nodes.Count)
        Shut(form)
    End Sub

    <Fact>
    Public Sub FolderPickedForAllDrivesStartsTheDrivesList()
        Dim dir As String = Folder()
        Dim form As TODO.Form1 = Open()
        Dim root As TreeNode = form.tvDrives.Nodes(0)
        Answer(Sub(box) PickFolder(box, dir))
        ' A right click on the root with a folder answered writes the folder, relative to "/",
        ' into /USBdrive.
        RightClick(form.tvDrives, root)
        Assert.Equal({dir.Substring(1)}, File.ReadAllLines(RootList))
        Assert.Equal({"/"}, Labels(root))
        Assert.Equal({Path.GetFileName(dir)}, Labels(root.Nodes(0)))

        ' The root drive has its node: a second folder is not added.
        Answer(Sub(box) PickFolder(box, Path.GetTempPath()))
        RightClick(form.tvDrives, root)
        ' The root drive already has a node, so the second folder leaves the list and the tree as
        ' they were.
        Assert.Equal({dir.Substring(1)}, File.ReadAllLines(RootList))
        Assert.Single(root.Nodes)
        Shut(form)
    End Sub

    <Fact>
    Public Sub RefreshRereadsTheListsAndTheNetworkOptionToggles()
        Dim dir As String = Folder("a.txt")
        Dim form As TODO.Form1 = Open()
        ' After a clean Open no drive list exists, so the root has no drive nodes.
        Assert.Equal(0, form.tvDrives.Nodes(0).Nodes.Count)
        ListIn(Path.Combine(AppData, "USBdrive"), dir.Substring(1) & "/a.txt")
        form.cmRefresh.PerformClick()
        Assert.Equal({"a.txt"}, Labels(form.tvDrives.Nodes(0).Nodes(0)))
        form.cmNetwork.PerformClick()
        Assert.True(form.cmNetwork.Checked)
        ' With the network option checked, the root's children are still just "/".
        Assert.Equal({"/"}, Labels(form.tvDrives.Nodes(0)))
        form.cmNetwork.PerformClick()
        Assert.False(form.cmNetwork.Checked)
        Shut(form)
    End Sub
End Class
