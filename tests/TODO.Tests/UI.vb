Imports System.Reflection

''' <summary>
''' Drives the program's forms as a user would: pumps the message loop, raises a control's mouse
''' events and answers modal boxes. Every test starts from empty program files.
''' </summary>
Module UI
    ''' <summary>Where the program keeps the drives' fallback list, and above it TODOList.txt.</summary>
    Public ReadOnly AppData As String = Application.UserAppDataPath
    Public ReadOnly TodoList As String = Path.Combine(Path.GetDirectoryName(AppData), "TODOList.txt")
    ''' <summary>The list at the root drive, which the drive list tests write and remove.</summary>
    Public Const RootList As String = "/USBdrive"

    Public Sub Pump(ByVal ms As Integer)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop While Now < until
    End Sub

    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 6000) As Boolean
        Dim until As Date = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Now < until
        Return False
    End Function

    ''' <summary>Removes the program's files, then opens Form1 as the application framework does.</summary>
    Public Function Open(Optional ByVal clean As Boolean = True) As TODO.Form1
        If clean Then
            Directory.CreateDirectory(AppData)
            For Each f As String In {Path.Combine(AppData, "USBdrive"), RootList, TodoList}
                File.Delete(f)
            Next
        End If
        Dim form As New TODO.Form1
        form.Show()
        Pump(100)
        Return form
    End Function

    Public Sub Shut(ByVal form As Form)
        form.Close()
        form.Dispose()
        File.Delete(RootList)
        Pump(50)
    End Sub

    ''' <summary>Raises a protected On... event method of a control, e.g. OnMouseDown.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
        Application.DoEvents()
    End Sub

    Public Function Mouse(ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer, Optional ByVal clicks As Integer = 1) As MouseEventArgs
        Return New MouseEventArgs(button, clicks, x, y, 0)
    End Function

    ''' <summary>A right click on a tree node, as NodeMouseClick and MouseUp report it.</summary>
    Public Sub RightClick(ByVal tree As TreeView, ByVal node As TreeNode)
        Dim b As Rectangle = node.Bounds
        Raise(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Right, 1, b.Left + 2, b.Top + 2))
        Raise(tree, "OnMouseUp", Mouse(MouseButtons.Right, b.Left + 2, b.Top + 2))
    End Sub

    ''' <summary>
    ''' Starts a timer that answers the next modal box once it is open, as a user would: answerBox
    ''' gets the box and fills it in or closes it. The returned list holds each answered box. The
    ''' timer gives up after ms milliseconds.
    ''' </summary>
    Public Function Answer(ByVal answerBox As Action(Of Form), Optional ByVal ms As Integer = 8000) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim t As New Timer With {.Interval = 200}
        Dim until As Date = Now.AddMilliseconds(ms)
        AddHandler t.Tick, Sub()
                               If Now > until Then
                                   t.Stop()
                                   Return
                               End If
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible Then
                                       t.Stop()
                                       seen.Add(f)
                                       answerBox(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return seen
    End Function

    ''' <summary>The text of a message box, which Mono draws instead of showing in a label.</summary>
    Public Function Message(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
    End Function

    ''' <summary>Types a path into an open-file dialog's file name box and presses Open.</summary>
    Public Sub PickFile(ByVal box As Form, ByVal file As String)
        For Each c As Control In All(box)
            If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = file
        Next
        Press(box, "Open")
    End Sub

    ''' <summary>Opens a folder dialog's tree down to a folder, selects it and presses OK.</summary>
    Public Sub PickFolder(ByVal box As Form, ByVal folder As String)
        Dim tree As TreeView = All(box).OfType(Of TreeView)().First()
        Dim node As TreeNode = Find(tree.Nodes, folder, 0)
        tree.SelectedNode = node
        Press(box, "OK")
    End Sub

    ''' <summary>Expands the nodes on the way to a folder, as a user opens them.</summary>
    Private Function Find(ByVal nodes As TreeNodeCollection, ByVal folder As String, ByVal depth As Integer) As TreeNode
        For Each n As TreeNode In nodes
            Dim real As String = CStr(n.GetType().GetProperty("RealPath").GetValue(n, Nothing))
            If real = folder Then Return n
            If depth = 0 OrElse real.EndsWith("://") OrElse folder.StartsWith(real.TrimEnd("/"c) & "/") Then
                n.Expand()
                Dim found As TreeNode = Find(n.Nodes, folder, depth + 1)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>The texts of a tree node's children.</summary>
    Public Function Labels(ByVal node As TreeNode) As String()
        Return node.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    ''' <summary>Every control on a form, nested ones included.</summary>
    Public Function All(ByVal parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each c As Control In parent.Controls
            found.Add(c)
            found.AddRange(All(c))
        Next
        Return found
    End Function

    ''' <summary>Presses the button with this text on a box.</summary>
    Public Sub Press(ByVal box As Form, ByVal text As String)
        For Each c As Control In All(box)
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then
                CType(c, Button).PerformClick()
                Return
            End If
        Next
        Throw New InvalidOperationException("No button " & text & " on " & box.Text)
    End Sub

    ''' <summary>
    ''' Puts an opener named xdg-open first on the PATH, where the program finds it off Windows;
    ''' it writes each path it is handed as a line of the returned file.
    ''' </summary>
    Public Function FakeOpener() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Dim opened As String = Path.Combine(dir, "opened")
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(dir, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return opened
    End Function

    ''' <summary>Lines the fake opener has written so far.</summary>
    Public Function Opened(ByVal file As String) As String()
        Return If(IO.File.Exists(file), IO.File.ReadAllLines(file), New String() {})
    End Function

    ''' <summary>A new folder under /tmp with these empty files, for the drive lists.</summary>
    Public Function Folder(ByVal ParamArray files As String()) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        For Each f As String In files
            File.WriteAllText(Path.Combine(dir, f), "")
        Next
        Return dir
    End Function
End Module
