Imports System.ComponentModel
Imports System.Management
Imports System.IO
Public Class Form1
    Private Enum TODOStatus
        View = 0
        Adding = 1
        Editing = 2
    End Enum
    Private Enum ThisTab
        NotSet = 4
        Todo = 2
        USBDrives = 0
        Favorites = 1
        Alarm = 3
    End Enum

    ' Can only have these ThisTab values
    '0 - Drives tab
    '1 - Favorites tab
    '2 - TODO tab
    '3 - Alarm tab 
    ' 4 = not set

    Private offset As Point
    Private moving As Boolean
    Private Root As TreeNode
    Private USBDriveName As String
    Private USBDriveLetter As String
    Private SetTheTab As ThisTab
    Private SelectedNode As TreeNode
    Private Nodeclick As Boolean
    Private networkdrives As Boolean

    Private WithEvents m_USB As ManagementEventWatcher ' USB events creator

    Private ThisKey As Integer
    Dim status As TODOStatus = TODOStatus.View ' keeps control of the view

    Private Mydata As ArrayList ' Holds the TODO data 
    Private btm As Bitmap ' Used for the logo
    Private g As Graphics
    Private fH As Font
    Private bH As SolidBrush
    Private TextBrush As SolidBrush
    Private borderColour As Color
    Private expanded As Boolean
    Private AlarmSet As Boolean
    Private AlarmTime As Date

    Private FavoriteRoot As TreeNode
    Private FavoritesClick As Boolean
    Private FavoriteNode As TreeNode


    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.Item("PlaceX") = Me.Left
        My.Settings.Item("PlaceY") = Me.Top
        My.Settings.Save()

        CloseTODO()
        If Not m_USB Is Nothing Then m_USB.Stop()
        nUSB.Visible = False
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
        Catch ex As Exception

        End Try

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GetFavorites() ' When the form load get the favorites from IE
            Me.Visible = False
            Me.Top = My.Settings.Item("PlaceY")
            Me.Left = My.Settings.Item("PlaceX")
            Dim dInfo() As DriveInfo = Nothing ' Gets the drives as information
            Dim d As DriveInfo
            dInfo = DriveInfo.GetDrives() ' Put drives into dInfo array

            Root = New TreeNode("All drives")

            Root.SelectedImageIndex = 5 ' Set the clclosed folder icon
            Root.ImageIndex = 5 ' Set the open folder icon
            tvDrives.Nodes.Add(Root) ' Add the root
            ' Each drive is added in its own Try so one failing drive does not stop the rest.
            For Each d In dInfo
                Try
                    AddDrive(d) ' Add all the drives to the TREE
                Catch ex As Exception

                End Try
            Next
            ' Root must exist before StartDetection, because disk events call AddDrive, which adds
            ' nodes under Root.
            Root.Expand()
            StartDetection() ' Start looking for USB device insertion
            DoTODO() ' Get the TODO list
        Catch ex As Exception
        Finally
            Me.Visible = True
        End Try
    End Sub

    Private Sub cmiHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmiHide.Click
        Me.Visible = False
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub cmiClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmiClose.Click
        Me.Close()
    End Sub
    Private Sub cmiShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmiShow.Click
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    Private Sub nUSB_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nUSB.MouseClick
        If e.Button = MouseButtons.Left Then '2 For the right click and 1 for the left
            If Me.Visible = False Then
                Me.Visible = True
                Me.WindowState = FormWindowState.Normal

                Activate()
            Else
                Me.Visible = False
                Me.WindowState = FormWindowState.Minimized

            End If
        End If
    End Sub


    Private Sub pTime_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pTime.MouseDoubleClick
        SetSize() ' Set the pictureBox to low size or high size
    End Sub
    Private Sub SetSizeOnThisThread()
        SetSize()
    End Sub

    ''' <summary>
    ''' Toggles between 120x60, just the clock, and 279x320 with the navigation box and tabs. It is
    ''' marshalled because USBArrived calls it from the WMI thread.
    ''' </summary>
    Private Sub SetSize()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ExpandFormDelegate(AddressOf SetSizeOnThisThread))
        Else
            If expanded Then
                Me.Size = New Size(120, 60)
            Else
                Me.Size = New Size(279, 320)
            End If
            ' SetTheTab is a one-shot request applied on either toggle and then reset to NotSet,
            ' so a later double click does not switch tabs.
            Select Case SetTheTab
                Case ThisTab.NotSet
                Case ThisTab.Alarm
                    TabControl1.SelectedIndex = ThisTab.Alarm
                Case ThisTab.Todo
                    TabControl1.SelectedIndex = ThisTab.Todo
                Case ThisTab.USBDrives
                    TabControl1.SelectedIndex = ThisTab.USBDrives
                Case ThisTab.Favorites
                    TabControl1.SelectedIndex = ThisTab.Favorites

            End Select
            SetTheTab = ThisTab.NotSet
            ' Flipped after resizing, so expanded describes the size just set.
            expanded = Not expanded
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = ThisTab.Todo Then
            GroupBox1.Enabled = True
        Else
            GroupBox1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' offset is the grab point inside pTime. pTime sits at (0,0) on a borderless form, so it is
    ''' also the point within the form. Grabbing at (30,20) with the cursor at (500,400) puts the
    ''' form at Left 470, Top 380.
    ''' </summary>
    Private Sub pTime_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pTime.MouseDown
        If e.Button = MouseButtons.Left Then '2 For the right click and 1 for the left
            offset = e.Location
            moving = True
        ElseIf e.Button = MouseButtons.Right Then
            cmUSB.Show(pTime, e.Location) 'Checks for right click and shows the menu
        End If
    End Sub
    Private Sub pTime_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pTime.MouseMove
        If moving Then
            Me.Top = Cursor.Position.Y - offset.Y
            Me.Left = Cursor.Position.X - offset.X
        End If

    End Sub
    ''' <summary>
    ''' WITHIN 1 makes WMI poll once a second for any create, delete or modify event on a
    ''' Win32_DiskDrive. EventArrived is raised on a thread-pool thread, not the UI thread, so
    ''' handlers must marshal any control access.
    ''' </summary>
    Public Sub StartDetection()
        Dim query As New WqlEventQuery("SELECT * FROM __InstanceOperationEvent WITHIN 1 WHERE TargetInstance ISA 'Win32_DiskDrive'")
        m_USB = New ManagementEventWatcher()
        m_USB.Query = query
        m_USB.Start()
    End Sub

    ''' <summary>
    ''' The event's class name tells insertion from removal; modification events fall through the
    ''' Select. Only disks whose InterfaceType is "USB" are acted on.
    ''' </summary>
    Private Sub USBArrived(ByVal sender As Object, ByVal e As System.Management.EventArrivedEventArgs) Handles m_USB.EventArrived
        Dim DiskEvent As ManagementBaseObject
        Dim EventClassName As String
        Dim VolumeName As String
        Dim Disk As ManagementBaseObject
        DiskEvent = e.NewEvent
        Disk = DiskEvent("TargetInstance")
        EventClassName = DiskEvent.ClassPath.ClassName

        Select Case EventClassName
            Case "__InstanceCreationEvent" 'The device is inserted
                If CStr(Disk("InterfaceType")) = "USB" Then
                    ' One drive for each of the disk's volumes; a disk with no volume yet adds none.
                    For Each VolumeName In GetDriveLetterFromDisk(Disk("Name")).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                        AddDrive(New DriveInfo(VolumeName & "\")) 'Add the device as a node
                    Next
                    If Not expanded Then
                        SetTheTab = ThisTab.USBDrives
                        SetSize()
                    End If
                End If
            ' On removal the whole drive list is rebuilt from DriveInfo.GetDrives, so the departed
            ' drive drops out without its letter being needed.
            Case "__InstanceDeletionEvent" ' The device is removed
                If CStr(Disk("InterfaceType")) = "USB" Then
                    RefreshDrives() 'rebuild the list
                    ' BeginInvoke calls run on the UI thread in the order they were queued, so
                    ' this Expand runs after the rebuild that RefreshDrives queued just before it.
                    If Me.InvokeRequired Then
                        Me.BeginInvoke(New ExpandRootDelegate(AddressOf ExpandRootOnThisThread))
                    Else
                        Root.Expand()

                    End If

                    If CStr(Disk("Name")) = USBDriveName Then
                        USBDriveLetter = ""
                        USBDriveName = ""
                    End If
                End If

        End Select
    End Sub
    Private Sub ExpandRootOnThisThread()
        Root.Expand()
    End Sub
    ''' <summary>
    ''' Walks disk to partitions to logical disks through two ASSOCIATORS queries. The result is the
    ''' volume names joined by commas with the trailing comma trimmed, e.g. "E:" or "E:,F:"; it is
    ''' empty when no volume is found.
    ''' </summary>
    Private Function GetDriveLetterFromDisk(ByVal Name As String) As String
        Dim DriveName As String = ""
        ' WQL object paths need backslashes doubled, e.g. \\.\PHYSICALDRIVE1 becomes
        ' \\\\.\\PHYSICALDRIVE1.
        Name = Replace(Name, "\", "\\")

        Dim oQuery As ObjectQuery = New ObjectQuery( _
                    "ASSOCIATORS OF {Win32_DiskDrive.DeviceID=""" + Name + """} WHERE AssocClass = Win32_DiskDriveToDiskPartition")

        Dim oSearcher As ManagementObjectSearcher = New ManagementObjectSearcher(oQuery)

        Dim oPartition As ManagementObject

        Dim oQuery1 As ObjectQuery

        Dim oSearcher1 As ManagementObjectSearcher

        Dim oDisk As ManagementObject

        For Each oPartition In oSearcher.Get

            oQuery1 = New ObjectQuery("ASSOCIATORS OF {Win32_DiskPartition.DeviceID=""" & oPartition("DeviceID") & """} WHERE AssocClass = Win32_LogicalDiskToPartition")

            oSearcher1 = New ManagementObjectSearcher(oQuery1)

            For Each oDisk In oSearcher1.Get
                DriveName &= oDisk("Name") & ","

            Next

        Next
        Return DriveName.Trim(","c)
    End Function

    Private Delegate Sub AddDriveDelegate(ByVal info As Object)
    ' Looks for a file in the drive 
    ' If the file is found to exist and is not called Windows 
    ' Then 
    '    Look for any drive name in the standard place and add it the drive letter 
    '    Check for a PA file in the standard placce and use it if found 
    ' Otherwise use PA files from the standard drive letter 
    ' If no file is found use standard place for PA file 
    Private Sub AddDriveOnThisThread(ByVal info As Object)
        AddDrive(info)
    End Sub

    ''' <summary>
    ''' Finds the shortcut list file for a drive root such as "E:\", giving "E:\USBdrive". On C:\,
    ''' or when the root has no list, it falls back to UserAppDataPath\USBdrive, but only when the
    ''' drive is the one holding UserAppDataPath. Otherwise it returns the sentinel "None", which
    ''' every caller checks. Drive must end in a backslash and be at least 3 characters long.
    ''' </summary>
    Private Function GetUSBDriveFilePath(ByVal Drive As String) As String
        Dim newDrive As String
        Dim AppDataPath As String
        newDrive = Drive & "USBdrive"
        AppDataPath = Application.UserAppDataPath
        Dim AppDataRoot As String
        AppDataRoot = Path.GetPathRoot(AppDataPath) 'Gets the drive root of AppDataPath
        If File.Exists(newDrive) And Drive.ToLower <> "c:\" Then
            Return newDrive
        ElseIf AppDataRoot.ToLower = Path.GetPathRoot(newDrive).ToLower Then
            If File.Exists(Path.Combine(AppDataPath, "USBdrive")) Then
                Return Path.Combine(AppDataPath, "USBdrive")
            End If
            Return "None"
        End If
        Return "None"
    End Function
    ''' <summary>
    ''' Info must be a DriveInfo; it is typed Object so it can pass through the BeginInvoke argument
    ''' array. Adds one node per drive that has a list file. Each non-blank line is a path relative
    ''' to the drive root, e.g. "Tools\app.exe" on "E:\" gives node "app.exe" tagged
    ''' "E:\Tools\app.exe".
    ''' </summary>
    Private Sub AddDrive(ByVal Info As Object)
        Dim DriveNode As TreeNode
        Dim IsNetwork As Boolean
        Dim AddString As String
        Dim sr As StreamReader
        Dim sw As StreamWriter
        Dim SaveDrive As Boolean
        Dim ListFile As String
        If Me.InvokeRequired Then ' The application is not thread safe so invoke on the main thread
            Dim dlg As New AddDriveDelegate(AddressOf AddDriveOnThisThread)
            Me.BeginInvoke(dlg, New Object() {Info})
        Else
            If Not networkdrives Then
                If CType(Info, DriveInfo).DriveType = DriveType.Network Then Exit Sub
            End If
            If CType(Info, DriveInfo).DriveType = DriveType.Network Then
                IsNetwork = True
            End If
            AddString = ""

            Select Case CType(Info, DriveInfo).DriveType
                Case DriveType.Removable, DriveType.Fixed, DriveType.Network

                    Try
                        ListFile = GetUSBDriveFilePath(CType(Info, DriveInfo).Name)
                        Dim ListLine As String

                        ' A drive with no list file gets no node at all.
                        If ListFile = "None" Then Exit Sub

                        ' The node shows the root of the list file path, the drive root. The Tag
                        ' holds the DriveInfo name, which other handlers join with list lines to
                        ' build full paths.
                        DriveNode = New TreeNode(Path.GetPathRoot(ListFile))
                        If IsNetwork Then
                            DriveNode.SelectedImageIndex = 4
                            DriveNode.ImageIndex = 4
                        Else
                            DriveNode.SelectedImageIndex = 3
                            DriveNode.ImageIndex = 3

                        End If
                        DriveNode.Tag = CType(Info, DriveInfo).Name

                        Root.Nodes.Add(DriveNode)
                        sr = New StreamReader(ListFile)
                        While sr.Peek > 0
                            ListLine = sr.ReadLine
                            If Not String.IsNullOrEmpty(ListLine) Then ' Adds all the list files not including blaank ones 

                                If Not DriveNode.Nodes.ContainsKey(CType(Info, DriveInfo).Name & ListLine) Then ' Check for duplicate files
                                    If File.Exists(CType(Info, DriveInfo).Name & ListLine) Then ' check if the file exist
                                        Dim t As New TreeNode(Path.GetFileName(ListLine))
                                        t.Tag = CType(Info, DriveInfo).Name & ListLine
                                        t.Name = CType(Info, DriveInfo).Name & ListLine
                                        If ListLine.Substring(ListLine.Length - 4).ToLower = ".exe" Then
                                            ' Selects  different img depending on the type of file exe or not 
                                            t.SelectedImageIndex = 7
                                            t.ImageIndex = 7
                                        Else
                                            t.SelectedImageIndex = 6
                                            t.ImageIndex = 6
                                        End If

                                        DriveNode.Nodes.Add(t)
                                    ElseIf Directory.Exists(CType(Info, DriveInfo).Name & ListLine) Then 'Check if it is a directory
                                        Dim tn As New TreeNode(Path.GetFileName(ListLine))
                                        tn.Tag = CType(Info, DriveInfo).Name & ListLine
                                        tn.Name = CType(Info, DriveInfo).Name & ListLine
                                        tn.SelectedImageIndex = 1
                                        tn.ImageIndex = 1
                                        DriveNode.Nodes.Add(tn)
                                    End If
                                    ' AddString collects the non-blank lines in file order; it is
                                    ' written back below only when a blank line was seen.
                                    AddString = AddString & ListLine & vbNewLine
                                End If

                            Else
                                SaveDrive = True
                            End If

                        End While

                    Catch ex As Exception
                    Finally
                        Try
                            If Not sr Is Nothing Then sr.Close()
                        Catch ex As Exception

                        End Try

                    End Try

                    ' Rewriting with AddString drops the blank lines and keeps the remaining
                    ' order.
                    If SaveDrive AndAlso File.Exists(ListFile) Then ' This will remove any blank lines in the USBdrive file
                        Try
                            sw = New StreamWriter(ListFile, False)
                            sw.Write(AddString)

                        Catch ex As Exception
                        Finally
                            Try
                                If Not sw Is Nothing Then sw.Close()
                            Catch ex As Exception

                            End Try

                        End Try
                    End If
                    ' Every drive added restores and activates the window, so an arriving disk
                    ' brings the widget forward.
                    Me.WindowState = FormWindowState.Normal
                    Me.Activate()
                Case Else

            End Select
        End If

    End Sub


    Private Delegate Sub RefreshDrivesDelegate()
    Private Sub RefreshDrivesOnThisThread()
        RefreshDrives()
    End Sub
    ''' <summary>
    ''' Clears every drive node and re-adds all current drives. This serves as the refresh after any
    ''' list change, and is marshalled because disk events call it off the UI thread.
    ''' </summary>
    Private Sub RefreshDrives()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New RefreshDrivesDelegate(AddressOf RefreshDrivesOnThisThread))
        Else
            Root.Nodes.Clear()
            Dim inf As DriveInfo
            For Each inf In DriveInfo.GetDrives()
                AddDrive(inf)

            Next
        End If
    End Sub

    ''' <summary>
    ''' Ends the drag and saves the position on every drop, not only on close.
    ''' </summary>
    Private Sub pTime_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pTime.MouseUp
        moving = False
        My.Settings.Item("PlaceX") = Me.Left
        My.Settings.Item("PlaceY") = Me.Top
        My.Settings.Save()

    End Sub
    ''' <summary>
    ''' Enter opens the selected node the same way as the Open menu.
    ''' </summary>
    Private Sub tvDrives_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tvDrives.KeyPress
        'Trying to find the enter key
        If e.KeyChar = ControlChars.Cr Then
            Node_Response(tvDrives.SelectedNode)
        End If
    End Sub
    ''' <summary>
    ''' Nodeclick is set only when NodeMouseClick hit a node, so right clicks on empty space do
    ''' nothing. A right click on the root opens the folder picker; any other node gets the edit
    ''' menu.
    ''' </summary>
    Private Sub tvDrives_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvDrives.MouseUp
        If Nodeclick Then
            Nodeclick = False
            If e.Button = MouseButtons.Right Then
                If SelectedNode Is Root Then ' Check if it is the ROOT node
                    AddDrive() 'Add a drive 
                    Root.Expand()
                Else
                    cmEdit.Show(tvDrives, e.Location)
                End If
                Exit Sub
            End If

        End If
    End Sub

    ''' <summary>
    ''' Node Bounds cover only the label, so the hit area is widened 20 px to the left to include
    ''' the icon.
    ''' </summary>
    Private Sub tvDrives_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvDrives.NodeMouseClick
        If e.X > e.Node.Bounds.Left - 20 Then
            If e.X < e.Node.Bounds.Right Then
                If e.Y > e.Node.Bounds.Top Then
                    If e.Y < e.Node.Bounds.Bottom Then
                        Nodeclick = True
                        SelectedNode = e.Node
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub Node_Response(ByVal TheNode As TreeNode)
        Dim PAPath As String
        Dim sr As StreamReader
        Dim sw As StreamWriter
        PAPath = "" 'Holds the informantion in the USBdrive file 
        Try
            PAPath = TheNode.Tag.ToString 'Tag has the location of the file
            If PAPath = "All drives" Then Exit Sub ' will not respond for the root node
            Dim Mydocs As String
            Mydocs = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            ' A drive node on the same drive as My Documents opens My Documents instead of the
            ' drive root.
            If PAPath.ToLower = Mydocs.Substring(0, 3).ToLower Then ' Sets the path to mydoc, but this does not work properly in windows
                PAPath = Mydocs
            End If
            Dim p As New Process
            p.StartInfo.FileName = PAPath
            If Environment.OSVersion.Platform = PlatformID.Unix Then p.StartInfo = New ProcessStartInfo("xdg-open", """" & PAPath & """")
            p.Start() ' Starts the file not required for directory

        Catch ex3 As System.ComponentModel.Win32Exception

            Try

                If MsgBox(ex3.Message & vbNewLine & "Do you want to refresh 'ALL' the links", MsgBoxStyle.YesNo, "Error") = MsgBoxResult.Yes Then
                    Dim FilePath As String
                    FilePath = GetUSBDriveFilePath(PAPath.Substring(0, 3))
                    If FilePath = "None" Then Exit Sub

                    ' Opens the USBfile and changes any lines that cause problems to ""
                    ' this stops and files that cause an error stopping more error
                    sr = New StreamReader(FilePath)
                    Dim Contents As String
                    Contents = sr.ReadToEnd
                    Dim b() As String
                    ' VB turns the vbNewLine string into its first character here, so the split is
                    ' on CR only; each later piece starts with the LF, which the Trim below
                    ' removes.
                    b = Contents.Split(vbNewLine)
                    For t As Integer = 0 To b.GetUpperBound(0)
                        b(t) = b(t).Trim
                        ' Substring(3) strips the drive root so the full path compares with the
                        ' relative list line, e.g. "E:\Tools\a.exe" gives "Tools\a.exe".
                        If b(t).ToLower = PAPath.Substring(3).ToLower Then
                            b(t) = ""
                        End If
                    Next
                    sr.Close()
                    sw = New StreamWriter(FilePath)
                    For t As Integer = 0 To b.GetUpperBound(0)
                        If Not String.IsNullOrEmpty(b(t)) Then
                            sw.WriteLine(b(t))
                        End If
                    Next
                    sw.Close()
                    RefreshDrives()
                    Root.Expand()
                End If
            Catch ex4 As Exception
            Finally
                Try
                    If Not sr Is Nothing Then sr.Close()
                Catch ex As Exception

                End Try
                Try
                    If Not sw Is Nothing Then sw.Close()
                Catch ex As Exception

                End Try

            End Try

        Catch ex5 As Exception

        End Try
    End Sub

    'Contect menus that can be displayed when you right click with no node selected
    ' open, add file, add folder, delete node, refresh
    Private Sub cmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmOpen.Click
        Node_Response(SelectedNode)
    End Sub
    Private Sub cmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmDelete.Click

        ' A drive node deletes its list file, at its root or in the app data folder as
        ' GetUSBDriveFilePath names it, so after the rebuild that drive no longer appears.
        If SelectedNode.Parent Is Root Then
            Try
                Dim theFile As String
                theFile = GetUSBDriveFilePath(SelectedNode.Tag.ToString)
                If theFile <> "None" Then File.Delete(theFile)
            Catch ex As Exception

            End Try

            RefreshDrives()
            Exit Sub
        End If

        Dim FilePath As String
        Dim sr As StreamReader
        Dim FileName As String
        Dim sw As StreamWriter
        ' The parent drive node's Tag is the root, e.g. "E:\". A list line matches when root &
        ' line equals the entry's full path, compared case-insensitively: "E:\" & "Tools\a.exe" =
        ' "E:\Tools\a.exe".
        FilePath = SelectedNode.Parent.Tag.ToString
        FileName = SelectedNode.Tag.ToString
        SelectedNode.Parent.Nodes.Remove(SelectedNode)
        Try
            Dim newPath As String
            newPath = GetUSBDriveFilePath(FilePath)
            If newPath = "None" Then Exit Sub
            sr = New StreamReader(newPath)
            Dim Contents As String
            Contents = sr.ReadToEnd
            Dim b() As String
            ' Stores the contents of the USBdrive file in an array based on each line
            b = Contents.Split(vbLf)
            sr.Close()
            ' The file is truncated and rewritten with every non-blank line except the deleted
            ' entry.
            sw = New StreamWriter(newPath, False)

            ' Checks the file name to be deleted the is the same as in the array
            ' then it does not add it back to the USBdrive file
            For t As Integer = 0 To b.GetUpperBound(0)
                b(t) = b(t).Trim
                If Not String.IsNullOrEmpty(b(t)) Then
                    If (FilePath & b(t)).ToLower <> FileName.ToLower Then
                        sw.WriteLine(b(t))
                    End If
                End If
            Next
        Catch ex As Exception
        Finally
            Try
                sr.Close()
            Catch ex As Exception

            End Try
            Try
                sw.Close()
            Catch ex As Exception

            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Handles both Add File and Add Folder; the clicked item's Text picks the dialog. FilePath is
    ''' the drive root of the selected node, whether that is a drive node or an entry.
    ''' </summary>
    Private Sub cmFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmFile.Click, cmFolder.Click
        ' The system doc plus everything to the left of the node selected 
        Dim FilePath As String

        If SelectedNode Is Root Then Exit Sub 'Root node do nothing

        If SelectedNode.Parent Is Root Then
            FilePath = SelectedNode.Tag.ToString
        Else
            FilePath = SelectedNode.Parent.Tag.ToString
        End If

        Dim notvalid As Boolean
        Dim MyDocs As String
        Dim filename1 As String
        Dim strPath As String
        Dim RelativePath As String ' the picked path relative to the drive root

        MyDocs = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If FilePath.ToLower = MyDocs.Substring(0, 3).ToLower Then 'This incase it is selected the root node (but it does not work properly in windows)
            Select Case CType(sender, ToolStripMenuItem).Text ' Opens the approiate dialog box for that option
                Case cmFile.Text ' Selects if it is a file it opens just the file 
                    strPath = FileAccessClass.FileString(FileAccessClass.FileJob.Open, "Select the file", "All files *.*|*.*", MyDocs)
                Case cmFolder.Text ' Selects if the type is folder to be selected 
                    strPath = FileAccessClass.FileString(FileAccessClass.FileJob.Directory, "Select the folder", MyDocs)
                Case Else
                    Exit Sub
            End Select
        Else
            Select Case CType(sender, ToolStripMenuItem).Text 'This happens if it is another node selected 
                Case cmFile.Text ' opens a its folder dialog box
                    strPath = FileAccessClass.FileString(FileAccessClass.FileJob.Open, "Select the file", "All files *.*|*.*", FilePath)
                Case cmFolder.Text 'open the file dialog box
                    strPath = FileAccessClass.FileString(FileAccessClass.FileJob.Directory, "Select the folder", FilePath)
                Case Else
                    Exit Sub
            End Select
        End If

        If strPath = "Cancel" Then ' If cancel exit
            Return
        End If

        If strPath = "" Then
            Return
        End If
        'Checks that the folder is from the drive letter
        If strPath.ToLower.IndexOf(FilePath.ToLower) = -1 Then
            Return
        End If
        filename1 = Path.GetFileName(strPath) 'Gets the filename from the strpath
        ' Stores the path past the drive root, e.g. "E:\Tools\a.exe" becomes "Tools\a.exe",
        ' the same relative form AddDrive reads.
        RelativePath = strPath.Substring(FilePath.Length) 'the path without the drive info
        Dim usbFileName As String
        Dim sr As StreamReader
        Dim sw As StreamWriter
        Try
            usbFileName = GetUSBDriveFilePath(FilePath)
            If File.Exists(usbFileName) Then 'Check the file exist in USBDrive
                sr = New StreamReader(usbFileName)
            Else
                Exit Sub
            End If

            'Changes the USBdrive file into an array where each line is an element
            Dim Contents As String
            Contents = sr.ReadToEnd
            Dim b() As String
            ' Stores the contents of the USBdrive file in an array based on each line
            b = Contents.Split(vbLf)
            sr.Close()
            For t As Integer = 0 To b.GetUpperBound(0)
                b(t) = b(t).Trim
                If Not String.IsNullOrEmpty(b(t)) Then
                    If b(t).ToLower = RelativePath.ToLower Then ' This file is already in the USBdrive file
                        notvalid = True
                        Exit For
                    End If
                End If

            Next

            If Not notvalid Then 'checks to see if the file is valid if not thn proceed
                ' The new entry goes in an added last element; the empty one that a final line
                ' break leaves is skipped when the file is written.
                ReDim Preserve b(b.Length)
                b(b.GetUpperBound(0)) = strPath.Substring(FilePath.Length)
                Dim newTree As New TreeNode(filename1)
                newTree.Tag = strPath
                If SelectedNode.Parent Is Root Then
                    SelectedNode.Nodes.Add(newTree)

                Else
                    SelectedNode.Parent.Nodes.Add(newTree)
                End If
                sw = New StreamWriter(usbFileName, False)
                For t As Integer = 0 To b.GetUpperBound(0)
                    If Not String.IsNullOrEmpty(b(t)) Then
                        sw.WriteLine(b(t))
                    End If
                Next


            End If

        Catch ex As Exception
        Finally
            Try 'This will check for close as it will generally fail on the first part if it fails
                If Not sr Is Nothing Then sr.Close()
            Catch ex As Exception

            End Try
            Try
                If Not sw Is Nothing Then sw.Close()
            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Adds a drive from a picked folder. It stops if a drive node for that root already exists or
    ''' a list file is already there. Otherwise it creates the list at the drive root, falling back
    ''' to UserAppDataPath when that fails, e.g. picking "E:\Music" writes "Music".
    ''' </summary>
    Private Sub AddDrive()
        'Add a drive and looks for USBdrive file if it does not exist it creates it in application.appdatapath
        Dim NodeDrive As String
        Dim DriveLetter As String
        Dim Filepath As String
        Filepath = FileAccessClass.FileString(FileAccessClass.FileJob.Directory, "Select the folder", "")
        If Not Filepath = "Cancel" Then ' If cancel exit
            If Filepath = "" Then Exit Sub
        Else
            Exit Sub
        End If

        DriveLetter = Path.GetPathRoot(Filepath) ' for checking the drive letter
        Dim sw As StreamWriter
        Try

            'Use the dir info for the current path given
            For Each node As TreeNode In Root.Nodes 'Loop through the nodes checking to see if there is a match for the current drive
                NodeDrive = node.Tag.ToString

                ' IndexOf = 0 means an existing node's Tag starts with the picked drive root.
                If NodeDrive.ToLower.IndexOf(DriveLetter.ToLower) = 0 Then Exit Sub
            Next
            Dim ThisDrive As New DriveInfo(DriveLetter)
            Try
                If File.Exists(DriveLetter & "USBdrive") Then
                    Exit Sub
                Else
                    sw = New StreamWriter(DriveLetter & "USBdrive", False) 'Creates the usbdrive file 
                End If

            Catch ex1 As Exception
                Try
                    DriveLetter = Application.UserAppDataPath
                    If File.Exists(Path.Combine(DriveLetter, "USBdrive")) Then
                        Exit Sub
                    Else
                        sw = New StreamWriter(Path.Combine(DriveLetter, "USBdrive"), False) 'Creates the usbdrive file 
                    End If
                Catch ex2 As Exception
                    Throw ex2
                End Try

            End Try
            ' Picking just the root, e.g. "E:\", leaves the new list empty.
            If Filepath.Length > ThisDrive.Name.Length Then
                sw.WriteLine(Filepath.Substring(ThisDrive.Name.Length)) ' Writes the other directory information to the USBdrive
            End If
            sw.Close()
            AddDrive(ThisDrive) 'Add the drive as a node 

        Catch ex As Exception

        Finally
            Try
                If Not sw Is Nothing Then sw.Close()
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub cmRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmRefresh.Click
        RefreshDrives() 'Rebuild the list
        Root.Expand() ' Expand the node
    End Sub

    ''' <summary>
    ''' Flips the option and rebuilds the list, so network drives appear or vanish at once.
    ''' </summary>
    Private Sub cmNetwork_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmNetwork.Click
        ' turns on or off the display of network drives in the drives tab
        cmNetwork.Checked = Not cmNetwork.Checked
        networkdrives = cmNetwork.Checked
        cmRefresh.PerformClick()
    End Sub

    ''' <summary>
    ''' The bitmap, Graphics and fonts must exist before NewTime draws, and the timer is enabled
    ''' only after the first draw. The form starts collapsed at 120x60 with expanded False, so the
    ''' first SetSize expands it.
    ''' </summary>
    Private Sub DoTODO()
        btm = New Bitmap(120, 60, Imaging.PixelFormat.Format32bppArgb)

        g = Graphics.FromImage(btm)

        bH = New SolidBrush(Control.DefaultForeColor)
        TextBrush = New SolidBrush(SystemColors.ActiveCaptionText)
        fH = New Font(FontFamily.GenericSansSerif, 20, FontStyle.Bold)
        RedrawBackground() ' Draws the background rounded rectanglr
        NewTime() ' Sets the time in the form plus the timer icon
        Timer1.Enabled = True

        Me.Size = New Size(120, 60)

        Dim thisline As String
        Dim sr As StreamReader
        Dim AppDataPath As String 'Gets the AppDataPata from the form

        AppDataPath = Application.UserAppDataPath 'Get the application app data path
        AppDataPath = Path.GetDirectoryName(AppDataPath)
        If File.Exists(Path.Combine(AppDataPath, "TODOList.txt")) Then
            sr = New StreamReader(Path.Combine(AppDataPath, "TODOList.txt"))
            Mydata = New ArrayList()
            Try
                While sr.Peek > 0
                    thisline = sr.ReadLine
                    ' The file holds one entry per line, with line breaks inside an entry stored
                    ' as this token; CloseTODO writes the reverse.
                    thisline = thisline.Replace(":@~;'#", Environment.NewLine)
                    Mydata.Add(thisline) ' Adds lines to the array
                End While


            Catch ex As Exception
            Finally
                Try
                    sr.Close()
                Catch ex As Exception

                End Try

            End Try

        End If


        ' A missing or empty list gets a placeholder in "date#text" form, so Populate always has
        ' index 0 to show.
        If Mydata Is Nothing Then
            Mydata = New ArrayList()

            Mydata.Add("Not set#Add a TODO")
        ElseIf Mydata.Count = 0 Then
            Mydata.Add("Not set#Add a TODO")

        End If
        ThisKey = 0
        Populate() ' Populate the textbox and the GroupBox for the number and date 

    End Sub


    ' Closes the TODO application and updates the ToDO list
    Private Sub CloseTODO()
        Dim AppDataPath As String
        Dim sw As StreamWriter

        Try
            AppDataPath = Application.UserAppDataPath
            AppDataPath = Path.GetDirectoryName(AppDataPath)
            sw = New StreamWriter(Path.Combine(AppDataPath, "TODOList.txt"), False)
        Catch ex As Exception
        End Try

        Try
            For Each i As String In Mydata
                If i <> "" OrElse i.ToLower = "Not set#Add a TODO" Then
                    Try
                        i = i.Replace(Environment.NewLine, ":@~;'#")
                        sw.WriteLine(i)
                    Catch ex As Exception
                    End Try
                End If

            Next
        Catch ex As Exception
        Finally
            Try
                sw.Close()
            Catch ex As Exception

            End Try

        End Try

    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' Checked before the decrement: from index 1 the button is disabled as the view moves to
        ' 0.
        If ThisKey <= 1 Then btnLast.Enabled = False
        If status <> TODOStatus.View Then
            txtTODO.Enabled = False ' This disables the text box
            status = TODOStatus.View ' Set the view as viewing
        End If
        ' Make sure that the last cant be greater 
        ThisKey = ThisKey - 1 ' goes back a TODO
        Populate()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        txtTODO.Enabled = True ' This enables the text box
        txtTODO.Clear() ' Clears the text box ready for the new typing
        lblDate.Text = Now.ToShortDateString & " at " & Now.ToShortTimeString ' Displays the date and time
        btnNew.Enabled = False ' Disable the new button
        btnEdit.Enabled = False
        btnSave.Enabled = True ' Enables the save button
        status = TODOStatus.Adding ' Set the view as adding
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        txtTODO.Enabled = True ' Enables the textbox so it can be editted
        btnNew.Enabled = False
        btnEdit.Enabled = False
        btnSave.Enabled = True
        status = TODOStatus.Editing ' Set the view as editing
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If status = TODOStatus.Adding Then
            Dim ap As String
            ' Entries are "date#text". A '#' in the text is escaped as "~|12|~" so Split("#") in
            ' Populate yields exactly the date and the text.
            ap = lblDate.Text & "#" & txtTODO.Text.Trim.Replace("#", "~|12|~") 'Escapes the # separator
            If Not txtTODO.Text.Trim = "" Then
                ' Insert at the current index puts the new entry where the user is, moving the
                ' shown one up by one.
                Mydata.Insert(ThisKey, ap)
            End If

        ElseIf status = TODOStatus.Editing Then

            Dim ap As String
            If lblDate.Text = "Not set" Then 'Sets the time as now if not set
                lblDate.Text = Now.ToShortDateString & " at " & Now.ToShortTimeString ' Displays the date and time

            End If
            ap = lblDate.Text & "#" & txtTODO.Text.Trim.Replace("#", "~|12|~")
            Mydata.RemoveAt(ThisKey)
            ' Saving an edit with empty text leaves the entry removed, i.e. deletes it.
            If Not txtTODO.Text.Trim = "" Then
                Mydata.Insert(ThisKey, ap)
            End If

            ' Clamps the index after removing the last entry so Populate stays in range; an
            ' emptied list gets the placeholder back, as at the start.
            If ThisKey > (Mydata.Count - 1) Then
                If Mydata.Count = 0 Then Mydata.Add("Not set#Add a TODO")
                ThisKey = (Mydata.Count - 1)
                If ThisKey <= 1 Then btnLast.Enabled = False

            End If
        End If
        btnNew.Enabled = True
        btnEdit.Enabled = True
        btnSave.Enabled = False
        txtTODO.Enabled = False
        status = TODOStatus.View ' Set the view as viewing
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        'Show the next TODO 


        If status <> TODOStatus.View Then
            txtTODO.Enabled = False
            status = TODOStatus.View
        End If

        ' The next button stops at the last entry.
        If ThisKey = (Mydata.Count - 1) Then Return
        ThisKey = ThisKey + 1
        If ThisKey > 0 Then btnLast.Enabled = True
        If ThisKey > (Mydata.Count - 1) Then Mydata.Add("Not set#Add a TODO")
        Populate()
    End Sub

    ''' <summary>
    ''' The alarm time is now plus the spinner values (hours 0 to 24, minutes and seconds 0 to 59),
    ''' e.g. 1 h 30 min set at 14:00:00 gives 15:30:00.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim tempTime As Date
        tempTime = Now
        tempTime = tempTime.AddHours(CType(nudHour.Text, Integer))
        tempTime = tempTime.AddMinutes(CType(nudMinutes.Text, Integer))
        tempTime = tempTime.AddSeconds(CType(nudSecond.Text, Integer))
        AlarmTime = tempTime
        AlarmSet = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        AlarmSet = False
    End Sub

    ''' <summary>
    ''' Both tick handlers hang off Timer1 (1000 ms). While no alarm is set, the label previews when
    ''' one would fire if set now.
    ''' </summary>
    Private Sub Timer1_AlarmTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblCurrentTime.Text = Now.ToLongTimeString
        If Not AlarmSet Then 'When the alarm is not set show the latest time 
            Dim tempTime As Date = Now
            tempTime = tempTime.AddHours(CType(nudHour.Text, Integer))
            tempTime = tempTime.AddMinutes(CType(nudMinutes.Text, Integer))
            tempTime = tempTime.AddSeconds(CType(nudSecond.Text, Integer))
            lblAlarmTime.Text = tempTime.ToLongTimeString

        Else

            ' The alarm fires on the first tick at or after its time, so a skipped second still
            ' rings.
            If Now >= AlarmTime Then ' Checks for comparison
                AlarmSet = False ' Turns off the alram
                nudSecond.Value = 0
                nudMinutes.Value = 0
                nudHour.Value = 0
                MsgBox("Alarm for " & AlarmTime.ToLongTimeString, MsgBoxStyle.Information, "TODO alarm")
                ' This brings it into view and shows the message box 
                If Not expanded Then SetSize()

            End If
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        NewTime()
    End Sub


    ''' <summary>
    ''' Shows entry ThisKey. ThisKey must be in range and the entry must contain a '#'; part 0 is
    ''' the date label and part 1 the escaped text.
    ''' </summary>
    Private Sub Populate()
        ' Sets the buttons and the group box for date. 
        Dim aLine As String
        Dim EverythingArray() As String

        aLine = Mydata.Item(ThisKey)
        EverythingArray = aLine.Split("#")

        lblDate.Text = EverythingArray(0)
        txtTODO.Text = EverythingArray(1).Replace("~|12|~", "#")

        btnNew.Enabled = True
        btnEdit.Enabled = True
        btnSave.Enabled = False

        status = TODOStatus.View ' Set the view as viewing

    End Sub

    ''' <summary>
    ''' Fills the 120x60 bitmap with the border colour, then clears the inside with four 10 px
    ''' corner circles and two overlapping rectangles. This leaves a rounded border about 5 px wide.
    ''' </summary>
    Private Sub RedrawBackground()
        borderColour = SystemColors.ActiveCaption
        g.Clear(borderColour)

        Dim bHole As New SolidBrush(Control.DefaultBackColor)
        g.FillEllipse(bHole, 5, 5, 10, 10)
        g.FillEllipse(bHole, 105, 5, 10, 10)
        g.FillEllipse(bHole, 5, 45, 10, 10)
        g.FillEllipse(bHole, 105, 45, 10, 10)
        g.FillRectangle(bHole, 10, 6, 100, 49)
        g.FillRectangle(bHole, 5, 11, 110, 40)
    End Sub
    ''' <summary>
    ''' Pads each field to two digits, e.g. 9:05:07 gives "09", "05", "07". Each digit is drawn
    ''' first in grey offset by 1 px right and down, then in the caption colour as a shadow.
    ''' </summary>
    Private Sub NewTime()

        Dim TimeNow As Date = Now ' Sets the date for the runing the program
        Dim colon As String = ":"

        'Hour
        Dim HourText As String
        If TimeNow.Hour < 10 Then
            HourText = "0" & TimeNow.Hour.ToString
        Else
            HourText = TimeNow.Hour.ToString
        End If


        'Minute
        Dim MinuteText As String
        If TimeNow.Minute < 10 Then
            MinuteText = "0" & TimeNow.Minute.ToString
        Else
            MinuteText = TimeNow.Minute.ToString
        End If


        'Second
        Dim SecondText As String
        If TimeNow.Second < 10 Then
            SecondText = "0" & TimeNow.Second.ToString
        Else
            SecondText = TimeNow.Second.ToString
        End If


        ' Clears the digit area each tick so the previous second's digits do not show through.
        g.FillRectangle(New SolidBrush(Control.DefaultBackColor), 10, 13, 105, 35)
        'Hour
        g.DrawString(HourText, fH, Brushes.Gray, 6, 16)
        'Colon
        g.DrawString(colon, fH, Brushes.Gray, 36, 14)
        'Minute
        g.DrawString(MinuteText, fH, Brushes.Gray, 42, 16)
        'Colon
        g.DrawString(colon, fH, Brushes.Gray, 72, 14)
        'Second
        g.DrawString(SecondText, fH, Brushes.Gray, 78, 16)


        'Hour
        g.DrawString(HourText, fH, TextBrush, 5, 15)
        'Colon
        g.DrawString(colon, fH, TextBrush, 35, 13)
        'Minute
        g.DrawString(MinuteText, fH, TextBrush, 41, 15)
        'Colon
        g.DrawString(colon, fH, TextBrush, 71, 13)
        'Second
        g.DrawString(SecondText, fH, TextBrush, 77, 15)
        pTime.Image = btm

    End Sub

    ''' <summary>
    ''' The "Search Google" node carries the sentinel tag "####", which tvFavorites_MouseUp
    ''' recognises. Subfolders are added before the top-level link files.
    ''' </summary>
    Private Sub GetFavorites()
        'Search google
        Dim FavoriteFolder As String
        FavoriteFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.Favorites)
        If FavoriteFolder = "" Then FavoriteFolder = Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Favorites")).FullName
        Dim Filenames As String()
        Dim FavoriteNode As TreeNode
        Dim thefavorite As StreamReader
        Dim FavoriteLines As String()
        Filenames = Directory.GetFiles(FavoriteFolder)
        FavoriteNode = New TreeNode("Search Google")
        FavoriteNode.Tag = "####"
        FavoriteNode.ImageIndex = 2
        FavoriteNode.SelectedImageIndex = 2
        tvFavorites.Nodes.Add(FavoriteNode)

        FavoriteNode = Nothing


        FavoriteRoot = New TreeNode("Internet favorites")

        FavoriteRoot.ImageIndex = 0
        tvFavorites.Nodes.Add(FavoriteRoot)
        AddDirectories(FavoriteFolder, FavoriteRoot)
        For Each d As String In Filenames
            thefavorite = New StreamReader(d)
            FavoriteLines = thefavorite.ReadToEnd.Split(vbNewLine)
            thefavorite.Close()
            FavoriteNode = FavoritesNode(d, FavoriteLines)
            If Not FavoriteNode Is Nothing Then
                FavoriteRoot.Nodes.Add(FavoriteNode)
            End If
            FavoriteNode = Nothing
        Next
        FavoriteRoot.Expand()
    End Sub
    ''' <summary>
    ''' Reads only one folder level below Favorites; a folder with no usable links is not added.
    ''' </summary>
    Private Sub AddDirectories(ByVal FavoritesFolder As String, ByVal RootNode As TreeNode)
        Dim FavoriteNode As TreeNode
        Dim FavoriteChildNode As TreeNode
        Dim FavoriteFiles As String()
        Dim FolderList As String()
        Dim FavoriteLines As String()
        Dim d As IO.StreamReader
        FolderList = Directory.GetDirectories(FavoritesFolder)
        For Each Folder As String In FolderList
            FavoriteChildNode = New TreeNode(Path.GetFileName(Folder))
            Me.Tag = ""
            FavoriteChildNode.ImageIndex = 1
            FavoriteChildNode.SelectedImageIndex = 1
            FavoriteFiles = Directory.GetFiles(Folder)
            For Each FavoriteFile As String In FavoriteFiles
                d = New StreamReader(FavoriteFile)
                FavoriteLines = d.ReadToEnd.Split(vbNewLine)
                d.Close()
                FavoriteNode = FavoritesNode(FavoriteFile, FavoriteLines)
                If Not FavoriteNode Is Nothing Then
                    FavoriteChildNode.Nodes.Add(FavoriteNode)
                End If
                FavoriteNode = Nothing
            Next
            If FavoriteChildNode.Nodes.Count > 0 Then
                RootNode.Nodes.Add(FavoriteChildNode)
            End If
            FavoriteChildNode = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Skips .ini files and strips a 4-character extension for the label, e.g. "News.url" gives
    ''' "News". It returns Nothing when no BASEURL= line exists, and callers then skip the file.
    ''' </summary>
    Private Function FavoritesNode(ByVal Name As String, ByVal info As String()) As TreeNode
        If (Name.ToUpper.LastIndexOf(".INI")) = Name.Length - 4 Then Return Nothing
        Dim ShortName As String
        ShortName = Path.GetFileName(Name)
        ShortName = ShortName.Substring(0, ShortName.Length - 4)
        Dim FavoriteNode As TreeNode
        For Each FavoriteLine As String In info
            If FavoriteLine.IndexOf("BASEURL=") > -1 Then
                FavoriteNode = New TreeNode(ShortName.Trim)
                FavoriteNode.ImageIndex = 2
                FavoriteNode.SelectedImageIndex = 2
                FavoriteNode.Tag = FavoriteLine.Substring(9)
                Return FavoriteNode
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' A right click on a leaf opens its URL with the default handler. A right click on the
    ''' favourites root reloads the whole tree, and on a folder expands it.
    ''' </summary>
    Private Sub tvFavorites_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvFavorites.MouseUp
        If FavoritesClick Then
            FavoritesClick = False
            If e.Button = MouseButtons.Right Then
                If FavoriteNode.Nodes.Count = 0 Then
                    Dim InternetPAth As String
                    InternetPAth = FavoriteNode.Tag.ToString
                    If InternetPAth = "####" Then
                        Dim query As String
                        query = InputBox("Enter search term", "Search")
                        If query = "" Then Exit Sub
                        ' EscapeDataString keeps spaces and '&' in the term from breaking the
                        ' query, e.g. "a&b c" gives "a%26b%20c".
                        InternetPAth = "http://www.google.co.uk/search?hl=en&q=" & Uri.EscapeDataString(query) & "&meta="
                    End If
                    Dim p As New Process
                    p.StartInfo.FileName = InternetPAth
                    If Environment.OSVersion.Platform = PlatformID.Unix Then p.StartInfo = New ProcessStartInfo("xdg-open", """" & InternetPAth & """")
                    Try
                        p.Start() ' Starts the file not required for directory
                    Catch ex As Exception

                    End Try
                Else
                    If FavoriteNode Is FavoriteRoot Then

                        ' Clearing also removes the search node; GetFavorites adds it back.
                        tvFavorites.Nodes.Clear()
                        GetFavorites()
                    Else
                        FavoriteNode.Expand()
                    End If
                End If
                Exit Sub
            End If
        End If
    End Sub

    Private Sub tvFavorites_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvFavorites.NodeMouseClick
        ' Widened 18 px to the left to cover the icon, as in the drives tree.
        If e.X > e.Node.Bounds.Left - 18 Then
            If e.X < e.Node.Bounds.Right Then
                If e.Y > e.Node.Bounds.Top Then
                    If e.Y < e.Node.Bounds.Bottom Then
                        FavoritesClick = True
                        FavoriteNode = e.Node
                    End If
                End If
            End If
        End If
    End Sub
    Private Delegate Sub ExpandFormDelegate()
    Private Delegate Sub ExpandRootDelegate()
End Class
