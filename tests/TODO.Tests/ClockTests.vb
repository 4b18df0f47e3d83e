''' <summary>The clock, expanding, and the clock's menu and tray icon.</summary>
Public Class ClockTests
    ''' <summary>
    ''' Encodes the clock picture as PNG bytes, so that two moments can be compared byte for byte
    ''' with SequenceEqual.
    ''' </summary>
    Private Shared Function Snapshot(ByVal image As Image) As Byte()
        Using ms As New MemoryStream
            image.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub ClockIsDrawnAtLoadAndRedrawnEachSecond()
        Dim form As TODO.Form1 = Open()
        Assert.Equal(New Size(120, 60), form.Size)
        Dim first As Byte() = Snapshot(form.pTime.Image)
        ' The 2.5 s limit leaves room for more than two one-second redraws to change the picture.
        Assert.True(WaitFor(Function() Not Snapshot(form.pTime.Image).SequenceEqual(first), 2500))
        Shut(form)
    End Sub

    <Fact>
    Public Sub DoubleClickTogglesSizeAndOnlyTheTodoTabEnablesItsBox()
        Dim form As TODO.Form1 = Open()
        ' Calling OnMouseDoubleClick directly raises the form's MouseDoubleClick handler. The
        ' clicks value of 2 matches what a real double click reports.
        Raise(form.pTime, "OnMouseDoubleClick", Mouse(MouseButtons.Left, 5, 5, 2))
        Assert.Equal(New Size(279, 320), form.Size)
        ' The test expects GroupBox1 to be enabled with tab index 2 and disabled with tab index 3.
        form.TabControl1.SelectedIndex = 2
        Assert.True(form.GroupBox1.Enabled)
        form.TabControl1.SelectedIndex = 3
        Assert.False(form.GroupBox1.Enabled)
        Raise(form.pTime, "OnMouseDoubleClick", Mouse(MouseButtons.Left, 5, 5, 2))
        Assert.Equal(New Size(120, 60), form.Size)
        ' A later double click keeps the tab the user chose.
        Assert.Equal(3, form.TabControl1.SelectedIndex)
        Shut(form)
    End Sub

    <Fact>
    Public Sub MenuHidesShowsAndClosesAndTrayClickToggles()
        Dim form As TODO.Form1 = Open()
        Raise(form.pTime, "OnMouseDown", Mouse(MouseButtons.Right, 5, 5))
        Assert.True(form.cmUSB.Visible)
        ' Closes the menu that the right mouse-down opened. Its items are then clicked by code.
        form.cmUSB.Close()
        form.cmiHide.PerformClick()
        Assert.False(form.Visible)
        form.cmiShow.PerformClick()
        Assert.True(form.Visible)
        Raise(form.nUSB, "OnMouseClick", Mouse(MouseButtons.Left, 0, 0))
        Assert.False(form.Visible)
        Raise(form.nUSB, "OnMouseClick", Mouse(MouseButtons.Left, 0, 0))
        Assert.True(form.Visible)

        form.cmiClose.PerformClick()
        ' The pump lets the close and its cleanup run before the form and tray icon are checked.
        Pump(50)
        Assert.True(form.IsDisposed)
        Assert.False(form.nUSB.Visible)
        Assert.True(File.Exists(TodoList))

        ' A load that fails before the USB watcher starts: Favorites is a file, not a folder.
        Dim favorites As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Favorites")
        If Directory.Exists(favorites) Then Directory.Delete(favorites, True)
        ' An empty file named Favorites stands where the folder should be. Finally removes it so
        ' the later Favorites tests can create the folder.
        File.WriteAllText(favorites, "")
        Try
            form = Open()
            form.Close()
            ' Close must still dispose the form, even though its load stopped early.
            Assert.True(form.IsDisposed)
        Finally
            File.Delete(favorites)
        End Try
    End Sub
End Class
