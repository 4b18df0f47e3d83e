Imports System.Reflection

''' <summary>
''' Drives the program's forms as a user would: pumps the message loop, raises a control's mouse
''' events and answers modal boxes. Every test starts from empty program files.
''' </summary>
Module UI
    ''' <summary>Where the program keeps the drives' fallback list, and above it TODOList.txt.</summary>
    Public ReadOnly AppData As String = Application.UserAppDataPath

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
            For Each f As String In {Path.Combine(AppData, "USBdrive"), Path.Combine(Path.GetDirectoryName(AppData), "TODOList.txt")}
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
        Pump(50)
    End Sub

    ''' <summary>Raises a protected On... event method of a control, e.g. OnMouseDown.</summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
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
    ''' Starts a timer that answers the next modal box once it is open: answer gets the box and
    ''' closes it. The returned list holds each box's title and texts.
    ''' </summary>
    Public Function Answer(ByVal answerBox As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible Then
                                       t.Stop()
                                       seen.Add(f.Text)
                                       For Each c As Control In All(f)
                                           seen.Add(c.Text)
                                       Next
                                       answerBox(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return seen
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
End Module
