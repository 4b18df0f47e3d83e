''' <summary>The TODO notes and the alarm.</summary>
Public Class NotesTests
    ''' <summary>
    ''' Pressing New or Edit, typing, then Save is how a note is written.
    ''' </summary>
    Private Shared Sub Write(ByVal form As TODO.Form1, ByVal button As Button, ByVal text As String)
        button.PerformClick()
        form.txtTODO.Text = text
        form.btnSave.PerformClick()
    End Sub

    <Fact>
    Public Sub NotesAreAddedEditedSteppedAndKeptAcrossARestart()
        Dim form As TODO.Form1 = Open()
        form.TabControl1.SelectedIndex = 2
        Assert.Equal("Add a TODO", form.txtTODO.Text)
        Dim note As String = "buy #2 pens" & Environment.NewLine & "and paper"
        Write(form, form.btnNew, note)
        Assert.Equal(Now.ToShortDateString & " at " & Now.ToShortTimeString, form.lblDate.Text)
        ' Next after the only note gives the placeholder, and Last goes back to the note.
        form.btnNext.PerformClick()
        Assert.Equal("Add a TODO", form.txtTODO.Text)
        form.btnLast.PerformClick()
        Assert.Equal(note, form.txtTODO.Text)
        Write(form, form.btnEdit, "call #3")
        Shut(form)

        form = Open(False)
        form.TabControl1.SelectedIndex = 2
        Assert.Equal("call #3", form.txtTODO.Text)
        form.btnNext.PerformClick()
        Assert.Equal("Add a TODO", form.txtTODO.Text)
        Write(form, form.btnNew, note)
        form.btnLast.PerformClick()
        Shut(form)

        form = Open(False)
        form.TabControl1.SelectedIndex = 2
        form.btnNext.PerformClick()
        Assert.Equal(note, form.txtTODO.Text)
        Shut(form)
    End Sub

    <Fact>
    Public Sub SavingEmptyDeletesANoteAndTheLastOneStaysInRange()
        Dim form As TODO.Form1 = Open()
        form.TabControl1.SelectedIndex = 2
        Write(form, form.btnNew, "first")
        form.btnNext.PerformClick()
        ' The placeholder, last in the list, saved empty.
        Write(form, form.btnEdit, "")
        form.btnNext.PerformClick()
        Shut(form)
        Dim lines As String() = File.ReadAllLines(TodoList)
        Assert.Single(lines)
        ' The saved line ends with "#" followed by the note's text.
        Assert.EndsWith("#first", lines(0))

        ' The only note saved empty, then a new one.
        form = Open(False)
        form.TabControl1.SelectedIndex = 2
        ' The only note is saved empty, then a new one is added. The file is expected to hold two
        ' lines, the first ending "#second".
        Write(form, form.btnEdit, "")
        Write(form, form.btnNew, "second")
        Shut(form)
        lines = File.ReadAllLines(TodoList)
        Assert.EndsWith("#second", lines(0))
        Assert.Equal(2, lines.Length)
    End Sub

    <Fact>
    Public Sub AlarmRingsAtNowPlusTheSpinnersAndCancelDisarms()
        Dim form As TODO.Form1 = Open()
        form.TabControl1.SelectedIndex = 3
        form.nudHour.Value = 1
        ' The alarm label is expected to show now plus the spinners, here one hour, once a tick
        ' has run within 2.5 s.
        Assert.True(WaitFor(Function() form.lblAlarmTime.Text = Now.AddHours(1).ToLongTimeString, 2500))
        form.nudHour.Value = 0

        form.nudSecond.Value = 2
        form.btnSet.PerformClick()
        form.btnCancel.PerformClick()
        ' After Set then Cancel, no box may open within 3.5 s, and the spinner keeps its value of
        ' 2.
        Dim boxes As List(Of Form) = Answer(Sub(box) Press(box, "OK"), 3500)
        Pump(3500)
        Assert.Empty(boxes)
        Assert.Equal(2, form.nudSecond.Value)

        Dim text As String = ""
        Dim ring As Date = Now.AddSeconds(2)
        form.btnSet.PerformClick()
        ' A busy UI thread lets the timer skip the alarm's second.
        Threading.Thread.Sleep(3200)
        Answer(Sub(box)
                   text = Message(box)
                   Press(box, "OK")
               End Sub)
        Assert.True(WaitFor(Function() text <> ""))
        Assert.Contains(text, {"Alarm for " & ring.ToLongTimeString, "Alarm for " & ring.AddSeconds(1).ToLongTimeString})
        ' After ringing, the seconds spinner is back at 0 and the form is at its expanded size of
        ' 279x320.
        Assert.Equal(0, form.nudSecond.Value)
        Assert.Equal(New Size(279, 320), form.Size)
        Shut(form)
    End Sub
End Class
