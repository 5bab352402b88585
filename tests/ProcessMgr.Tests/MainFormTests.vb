Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' Mono's Windows Forms is not made for forms on several threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives frmMain as the program creates it: the row of a child process is selected and a menu item of
''' the list's right-click menu is clicked.
''' </summary>
Public Class MainFormTests

    ''' <summary>
    ''' A shared constructor runs once, before the first test of this class touches it, so the
    ''' pointer is moved before any form is shown.
    ''' </summary>
    Shared Sub New()
        ' Xvfb starts the pointer at the screen's centre, over the list; Mono's ListView throws on a
        ' mouse hover while the list loads, so the pointer is moved to the corner, off the window.
        Cursor.Position = Drawing.Point.Empty
    End Sub

    <Fact>
    Public Sub Start_TheProgramKeepsItsMainWindowOpen()
        ' The program runs as its own mono process from the tests' output folder, so its real
        ' start-up path is exercised rather than a form made here.
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ProcessMgr.exe")
        Using program As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Try
                ' WaitForExit returns True if the program ended within eight seconds, which fails
                ' the test; still running then counts as success.
                Assert.False(program.WaitForExit(8000), "the program ended at start")
            Finally
                ' The program is killed here even when the assertion failed, so it doesn't outlive
                ' the test.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Load_ListsTheProcessWithItsDetails()
        ' The child starts before the form opens, so the snapshot taken on load must already
        ' contain it.
        Using child As Process = StartSleep(), form As frmMain = OpenMain()
            ' Columns as checked here: 0 name, 1 process id (matched by Row), 2 machine and user,
            ' 3 a positive number, 4 start time, 5 priority text, 6 executable path.
            Dim cells As ListViewItem.ListViewSubItemCollection = Row(form, child).SubItems
            Assert.Equal("sleep", cells(0).Text)
            Assert.Equal(Environment.MachineName & " / " & Environment.UserName, cells(2).Text)
            Assert.True(Double.Parse(cells(3).Text) > 0)
            Assert.Equal(child.StartTime.ToString, cells(4).Text)
            Assert.Equal("正常", cells(5).Text)
            Assert.Equal("/usr/bin/sleep", cells(6).Text)
            ' The status text must end with the row count; " +" lets one or more spaces precede
            ' the count.
            Assert.Matches("快照 +" & List(form).Items.Count & "个进程$", StatusText(form))
            ' Disposing a Process doesn't end it, so the sleep is killed explicitly.
            child.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub Load_LeavesTheFileCellEmptyWhereThePathCannotBeRead()
        ' The first sleep ends unreaped, a zombie, so /proc holds no executable link for it.
        Using parent As Process = Process.Start(New ProcessStartInfo("sh", "-c 'sleep 0 & echo $!; exec sleep 60'") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' The first output line is the zombie's id, compared as text with column 1.
            Dim zombie As String = parent.StandardOutput.ReadLine()
            ' Half a second gives "sleep 0" time to end before the snapshot is taken.
            Threading.Thread.Sleep(500)
            Using form As frmMain = OpenMain()
                Dim cells As ListViewItem.ListViewSubItemCollection = List(form).Items.Cast(Of ListViewItem).Single(Function(r) r.SubItems(1).Text = zombie).SubItems
                ' The zombie's row still has all eight cells, so an unreadable path gives an empty
                ' cell, not a shorter row.
                Assert.Equal(8, cells.Count)
                Assert.Equal("", cells(6).Text)
            End Using
            parent.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub Refresh_ShowsNewProcessesAndDropsEndedOnes()
        ' Here the form opens first, so the child is missing from the first snapshot and only the
        ' refresh can add it.
        Using form As frmMain = OpenMain(), child As Process = StartSleep()
            Menu(form, "tsmiRefresh").PerformClick()
            Assert.NotNull(Row(form, child))
            child.Kill()
            ' The refresh must run after the process has fully ended, or its row could still be
            ' listed.
            child.WaitForExit()
            Menu(form, "tsmiRefresh").PerformClick()
            Assert.Null(Row(form, child))
        End Using
    End Sub

    <Fact>
    Public Sub Terminate_EndsTheSelectedProcessAndDropsItsRow()
        Using child As Process = StartSleep(), form As frmMain = OpenMain()
            ' The count before is compared with the status afterwards: terminating drops exactly
            ' one row and updates the count.
            Dim before As Integer = List(form).Items.Count
            ' Menu actions apply to the selected row.
            Row(form, child).Selected = True
            Menu(form, "tsmiTerminate").PerformClick()
            Assert.True(child.WaitForExit(5000))
            Assert.Null(Row(form, child))
            Assert.EndsWith(" " & (before - 1) & "个进程", StatusText(form))
        End Using
    End Sub

    <Fact>
    Public Sub Terminate_DropsTheRowOfAProcessThatHasAlreadyEnded()
        Using child As Process = StartSleep(), form As frmMain = OpenMain()
            ' The process ends after the list was loaded, so its row is stale when terminate runs
            ' on it.
            child.Kill()
            child.WaitForExit()
            Row(form, child).Selected = True
            Menu(form, "tsmiTerminate").PerformClick()
            Assert.Null(Row(form, child))
        End Using
    End Sub

    <Fact>
    Public Sub Priority_EachEntrySetsThePriorityAndShowsTheValueReadBack()
        ' Keys are the Name values of the priority submenu's items, looked up by
        ' DropDownItems(name).
        Dim entries As New Dictionary(Of String, ProcessPriorityClass) From {
            {"tsdmIdle", ProcessPriorityClass.Idle}, {"tsdmBelowNormal", ProcessPriorityClass.BelowNormal},
            {"tsdmNormal", ProcessPriorityClass.Normal}, {"tsdmAboveNormal", ProcessPriorityClass.AboveNormal},
            {"tsdmHight", ProcessPriorityClass.High}, {"tsdmRealtime", ProcessPriorityClass.RealTime}}
        Using child As Process = StartSleep(), form As frmMain = OpenMain()
            Dim priorityMenu As ToolStripMenuItem = CType(Menu(form, "tsmiPriority"), ToolStripMenuItem)
            Row(form, child).Selected = True
            For Each entry As KeyValuePair(Of String, ProcessPriorityClass) In entries
                priorityMenu.DropDownItems(entry.Key).PerformClick()
                ' Refresh drops the cached process details so PriorityClass is read anew from the
                ' system.
                child.Refresh()
                Assert.Equal(entry.Value, child.PriorityClass)
                ' Column 5 must show the entry's own text, read back from the process after the
                ' change.
                Assert.Equal(priorityMenu.DropDownItems(entry.Key).Text, Row(form, child).SubItems(5).Text)
            Next
            child.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub LocateFile_MakesExplorerSelectTheExecutable()
        Dim log As String = Path.GetTempFileName()
        ' Child processes inherit this variable; the assertion expects the launched explorer to
        ' write one line to this file.
        Environment.SetEnvironmentVariable("EXPLORER_LOG", log)
        Using child As Process = StartSleep(), form As frmMain = OpenMain()
            Row(form, child).Selected = True
            Menu(form, "tsmiLocateFile").PerformClick()
            ' The explorer runs as a separate process, so the file is polled until something is
            ' written.
            WaitFor(Function() File.ReadAllText(log).Length > 0)
            Assert.Equal("explorer: open /usr/bin and select /usr/bin/sleep", File.ReadAllText(log).TrimEnd())
            child.Kill()
        End Using
        File.Delete(log)
    End Sub

    <Fact>
    Public Sub About_ShowsProductNameAndVersionAndClosesOnOk()
        Dim seen As String = Nothing
        ' A Windows Forms Timer ticks through this thread's message loop, which keeps running
        ' inside the modal dialog's loop.
        Using form As frmMain = OpenMain(), timer As New Timer With {.Interval = 100}
            ' The dialog is modal: a timer on this thread reads it and clicks 确定.
            AddHandler timer.Tick,
                Sub()
                    Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = "AboutBox")
                    ' Ticks may come before the dialog exists or is shown; polling simply
                    ' continues.
                    If box Is Nothing OrElse Not box.Visible Then Return
                    ' Stopped first so a later tick can't read or click the dialog again.
                    timer.Stop()
                    ' Title, then each direct child label in control order; the expected value
                    ' holds exactly two labels, product name then version.
                    seen = box.Text & "|" & String.Join("|", box.Controls.OfType(Of Label).Select(Function(l) l.Text))
                    box.Controls.OfType(Of Button).Single(Function(b) b.Text = "确定").PerformClick()
                End Sub
            timer.Start()
            ' PerformClick returns only once the modal dialog has closed, so seen is set by then.
            Menu(form, "tsmiAbout").PerformClick()
            Assert.Equal("关于 ProcessMgr-达人进程管理器|ProcessMgr-达人进程管理器|" & GetType(frmMain).Assembly.GetName().Version.ToString, seen)
            Assert.False(Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = "AboutBox" AndAlso f.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub Quit_ClosesTheWindow()
        ' Close on a form shown without ShowDialog disposes it, so IsDisposed proves the window
        ' closed.
        Dim form As frmMain = OpenMain()
        Menu(form, "tsmiQuit").PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    Private Shared Function StartSleep() As Process
        ' Three hundred seconds outlasts any test; each test kills the process itself.
        Return Process.Start(New ProcessStartInfo("sleep", "300") With {.UseShellExecute = False})
    End Function

    ''' <summary>Shows the main window and waits until its Shown handler has loaded the list.</summary>
    Private Shared Function OpenMain() As frmMain
        Dim form As New frmMain()
        form.Show()
        ' The status ending in "个进程" marks that the snapshot has been loaded.
        WaitFor(Function() StatusText(form).EndsWith("个进程"))
        Return form
    End Function

    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        ' Thirty seconds from now, after which the assertion fails the test.
        Dim deadline As DateTime = DateTime.Now.AddSeconds(30)
        Do Until condition()
            Assert.True(DateTime.Now < deadline, "timed out")
            ' DoEvents pumps this thread's messages so the form's handlers run while the test
            ' waits; the short sleep keeps the loop from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Shared Function List(ByVal form As Form) As ListView
        ' Single requires exactly one ListView among the form's direct controls.
        Return form.Controls.OfType(Of ListView).Single()
    End Function

    Private Shared Function StatusText(ByVal form As Form) As String
        Return form.Controls.OfType(Of StatusStrip).Single().Items(0).Text
    End Function

    Private Shared Function Menu(ByVal form As Form, ByVal name As String) As ToolStripItem
        ' Menu items are looked up by Name in the list's right-click menu.
        Return List(form).ContextMenuStrip.Items(name)
    End Function

    Private Shared Function Row(ByVal form As Form, ByVal child As Process) As ListViewItem
        ' Rows are matched by process id in column 1; no match gives Nothing, which the
        ' Assert.Null checks rely on.
        Return List(form).Items.Cast(Of ListViewItem).SingleOrDefault(Function(r) r.SubItems(1).Text = child.Id.ToString)
    End Function

End Class
