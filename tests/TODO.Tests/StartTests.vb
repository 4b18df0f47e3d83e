''' <summary>The start, the saved place and USB disks.</summary>
Public Class StartTests
    <Fact>
    Public Sub SplashShowsTitleVersionAndCopyright()
        Using splash As New TODO.SplashScreen1
            ' Show raises the splash's Load, and the pump lets it settle before its labels are
            ' read.
            splash.Show()
            Pump(50)
            Assert.Equal("TODO", splash.ApplicationTitle.Text)
            Assert.Equal("Version 1.00", splash.Version.Text)
            Assert.Contains("J. Doe", splash.Copyright.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PlaceIsSavedOnDropAndCloseAndRestored()
        Dim form As TODO.Form1 = Open()
        ' Grabbing the clock at (30,20) and dropping it with the cursor at (500,400).
        Raise(form.pTime, "OnMouseDown", Mouse(MouseButtons.Left, 30, 20))
        Cursor.Position = New Point(500, 400)
        Raise(form.pTime, "OnMouseMove", Mouse(MouseButtons.Left, 0, 0))
        Raise(form.pTime, "OnMouseUp", Mouse(MouseButtons.Left, 0, 0))
        Assert.Equal(New Point(470, 380), form.Location)
        ' Reload rereads the stored settings, so PlaceX shows the drop was saved and not only the
        ' form moved.
        TODO.My.MySettings.Default.Reload()
        Assert.Equal(470, TODO.My.MySettings.Default.PlaceX)

        ' The place is set without a drop, so only closing can save it for the next Open to
        ' restore.
        form.Location = New Point(123, 77)
        Shut(form)
        TODO.My.MySettings.Default.Reload()
        form = Open()
        Assert.Equal(New Point(123, 77), form.Location)
        Shut(form)
    End Sub

    <Fact>
    Public Sub UsbDiskOpensDrivesTabAndItsRemovalRebuildsTheList()
        ' GetTempFileName creates the disk file empty, so the stub's watcher starts knowing no
        ' disks.
        Dim disks As String = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("WMI_DISKDRIVES", disks)
        Dim listed As String = Path.GetTempFileName()
        Dim form As TODO.Form1 = Open()
        ' The root drive's fallback list names the temp file relative to "/".
        File.WriteAllText(Path.Combine(AppData, "USBdrive"), listed.Substring(1) & vbLf)
        Dim root As TreeNode = form.tvDrives.Nodes(0)
        Try
            form.TabControl1.SelectedIndex = 2
            ' A SCSI disk must neither expand the form nor add a drive while the watcher polls.
            File.AppendAllText(disks, "\\.\PHYSICALDRIVE2|SCSI|/" & vbLf)
            Pump(2500)
            Assert.Equal(New Size(120, 60), form.Size)
            Assert.Equal(0, root.Nodes.Count)

            ' A USB disk with volume "/" expands the form, selects tab 0 and adds the "/" drive
            ' with the listed file.
            File.AppendAllText(disks, "\\.\PHYSICALDRIVE1|USB|/" & vbLf)
            Assert.True(WaitFor(Function() form.Size = New Size(279, 320)))
            Assert.Equal(0, form.TabControl1.SelectedIndex)
            Assert.Equal("/", root.Nodes(0).Text)
            Assert.Equal(Path.GetFileName(listed), root.Nodes(0).Nodes(0).Text)

            ' A USB disk whose volume is not mounted yet adds no drive and leaves the watcher running.
            File.AppendAllText(disks, "\\.\PHYSICALDRIVE3|USB|" & vbLf)
            Pump(1500)
            Assert.Single(root.Nodes)

            File.Delete(Path.Combine(AppData, "USBdrive"))
            ' Rewriting the file with only the SCSI disk makes both USB disks vanish. With the
            ' list deleted, the rebuilt tree has no drives.
            File.WriteAllText(disks, "\\.\PHYSICALDRIVE2|SCSI|/" & vbLf)
            Assert.True(WaitFor(Function() root.Nodes.Count = 0))
        Finally
            ' Clearing the variable makes later watchers read no disks.
            Environment.SetEnvironmentVariable("WMI_DISKDRIVES", Nothing)
            Shut(form)
        End Try
    End Sub
End Class
