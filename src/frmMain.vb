' Builds a snapshot of running processes in ListView1 and lets the context menu act on a chosen
' row. frmMain_Shown merges each System.Diagnostics.Process with its WMI Win32_Process row,
' through getuserfile, into cells 0 to 7: name, PID, domain / user, working set in KB, start time,
' priority text, executable path and window title. Each menu action on a row reads the PID back
' from cell 1 and looks the process up again. When that lookup fails, the row is removed and
' updatestatus recounts. Refresh reruns the whole load through the Shown event.
Imports System.Management

Public Class frmMain
    ''' <summary>
    ''' 获取并更新文件和所属用户
    ''' </summary>
    Private Function getuserfile(ByVal wmips As ManagementObjectCollection, ByVal ID As Integer) As String()
        ' Both entries stay empty when no WMI row matches the ID, for example a process started
        ' after the Win32_Process query ran. Empty, not Nothing: SubItems.AddRange skips Nothing.
        Dim userfile() As String = {"", ""}
        Dim obj As ManagementObject
        ' Walks the whole collection on each call, so loading n processes walks it n times; the
        ' first row whose ProcessId matches is used.
        For Each obj In wmips
            If Convert.ToInt32(obj.GetPropertyValue("ProcessId")) = ID Then
                '参数数组第一个元素返回用户名，第二个元素返回所属域
                Dim ownerargs(1) As Object
                ' GetOwner fills ownerargs in place, so the cell reads domain / user. It returns 0 on
                ' success; where it fails, as for the System process, ownerargs stays empty and so does the cell.
                If Convert.ToInt32(obj.InvokeMethod("GetOwner", ownerargs)) = 0 Then
                    userfile(0) = ownerargs(1).ToString & " / " & ownerargs(0).ToString
                End If
                ' A null ExecutablePath keeps the empty entry, which tsmiLocateFile reads as a row
                ' with no related file.
                If IsNothing(obj.GetPropertyValue("ExecutablePath")) = False Then
                    userfile(1) = obj.GetPropertyValue("ExecutablePath").ToString

                End If
                Exit For
            End If
        Next
        Return userfile
    End Function
    ''' <summary>
    ''' 获取进程优先级
    ''' </summary>
    Private Function getpri(ByVal pri As System.Diagnostics.ProcessPriorityClass) As String
        Dim prity As String = ""
        ' The six texts are the same strings tsdm_Click matches against menu item captions, so a
        ' priority cell and its menu item read alike.
        Select Case pri
            Case Diagnostics.ProcessPriorityClass.Idle
                prity = "闲置"
            Case Diagnostics.ProcessPriorityClass.BelowNormal
                prity = "低于正常"
            Case Diagnostics.ProcessPriorityClass.Normal
                prity = "正常"
            Case Diagnostics.ProcessPriorityClass.AboveNormal
                prity = "高于正常"
            Case Diagnostics.ProcessPriorityClass.High
                prity = "高优先级"
            Case Diagnostics.ProcessPriorityClass.RealTime
                prity = "实时"
        End Select
        Return prity
    End Function
    ''' <summary>
    ''' 更新状态栏
    ''' </summary>
    Private Sub updatestatus()
        ' With 87 rows the label reads the current time, two spaces, 快照, twenty spaces, then
        ' 87个进程.
        ToolStripStatusLabel1.Text = DateTime.Now.ToString & Space(2) & "快照" & Space(20) & ListView1.Items.Count.ToString & "个进程"
    End Sub

#Region "右键菜单事件"
    Private Sub tsmiQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiQuit.Click
        Me.Close()
    End Sub

    Private Sub tsmiRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiRefresh.Click
        ' Raises Shown again, so frmMain_Shown clears the list and rebuilds it from fresh queries.
        Me.OnShown(e)
    End Sub

    Private Sub tsmiTerminate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTerminate.Click
        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Try
            ' GetProcessById throws when no process with this PID runs any more, which lands in
            ' the outer Catch and drops the row; a failure of Kill itself lands in the inner Catch
            ' and keeps the row.
            Dim process1 As Process = Process.GetProcessById(Convert.ToInt32(ListView1.SelectedItems.Item(0).SubItems(1).Text))
            Try
                '尝试终止进程
                process1.Kill()
                '删除列表
                ListView1.SelectedItems.Item(0).Remove()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "操作失败", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        Catch ex As Exception
            '已终止直接删除列表
            ListView1.SelectedItems.Item(0).Remove()
        Finally
            '更新状态栏
            updatestatus()
        End Try


    End Sub

    ''' <summary>
    ''' 设置进程优先级
    ''' </summary>
    Private Sub tsdm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsdmIdle.Click, tsdmBelowNormal.Click, tsdmNormal.Click, tsdmAboveNormal.Click, tsdmHight.Click, tsdmRealtime.Click
        ' Set only by the Select below; the Handles list ties six menu items to this one handler,
        ' and they are told apart by caption.
        Dim priority As ProcessPriorityClass
        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Try
            '尝试获取进程
            Dim process1 As Process = Process.GetProcessById(Convert.ToInt32(ListView1.SelectedItems.Item(0).SubItems(1).Text))
            Try
                '尝试设置优先级
                Select Case CType(sender, ToolStripMenuItem).Text
                    Case "闲置"
                        priority = ProcessPriorityClass.Idle
                    Case "低于正常"
                        priority = ProcessPriorityClass.BelowNormal
                    Case "正常"
                        priority = ProcessPriorityClass.Normal
                    Case "高于正常"
                        priority = ProcessPriorityClass.AboveNormal
                    Case "高优先级"
                        priority = ProcessPriorityClass.High
                    Case "实时"
                        priority = ProcessPriorityClass.RealTime
                End Select
                process1.PriorityClass = priority
                ' Goes through getpri so cell 5 keeps the same text format the load writes.
                ListView1.SelectedItems.Item(0).SubItems.Item(5).Text = getpri(process1.PriorityClass)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "操作失败", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        Catch ex As Exception
            ' Reached when the PID lookup fails; a failed priority set is handled by the inner
            ' Catch instead.
            MessageBox.Show("该进程已经终止", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ListView1.SelectedItems.Item(0).Remove()
            updatestatus()

        End Try

    End Sub

    Private Sub tsmiAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAbout.Click
        AboutBox.ShowDialog()
    End Sub

    Private Sub tsmiLocateFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLocateFile.Click
        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ' The PID 0 row is built with four cells only, so this check must come before any read of
        ' cell 6.
        If ListView1.SelectedItems.Item(0).SubItems.Item(1).Text = "0" Then
            MessageBox.Show("无相关文件", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Dim process1 As Process = Process.GetProcessById(Convert.ToInt32(ListView1.SelectedItems.Item(0).SubItems(1).Text))
            ' An empty path cell is what getuserfile leaves when WMI gave no path or no matching
            ' row.
            If ListView1.SelectedItems.Item(0).SubItems(6).Text.Length = 0 Then
                MessageBox.Show("无相关文件", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' explorer /select opens the folder with the file highlighted; the quotes keep a path
            ' with spaces as one argument.
            Try
                '尝试定位文件
                Process.Start("explorer", "/select,""" & ListView1.SelectedItems.Item(0).SubItems(6).Text & """")

            Catch ex As Exception
                MessageBox.Show(ex.Message, "操作失败", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        Catch ex As Exception
            ' The path cell still holds what the snapshot read, so the file can be shown after its
            ' process ended; the row is removed whichever answer is given.
            If MessageBox.Show("该进程已经终止，是否仍然定位其相关文件？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Try
                    '尝试定位文件
                    Process.Start("explorer", "/select,""" & ListView1.SelectedItems.Item(0).SubItems(6).Text & """")
                Catch exx As Exception
                    MessageBox.Show(exx.Message, "操作失败", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Finally
                    ListView1.SelectedItems.Item(0).Remove()
                    updatestatus()
                End Try
            Else
                ListView1.SelectedItems.Item(0).Remove()
                updatestatus()

            End If
        End Try



    End Sub
#End Region

    ''' <summary>
    ''' 加载进程
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The label and progress bar are painted by the DoEvents below before the process
        ' enumeration and WMI query, which block the UI thread.
        ToolStripProgressBar1.Visible = True
        ToolStripStatusLabel1.Text = "进程加载"
        ' The menu stays off while the list loads: DoEvents below would otherwise run its items
        ' inside the load, and a refresh there would clear the list mid-load.
        ContextMenuStrip1.Enabled = False
        Application.DoEvents()

        Dim myplist As Process() = Process.GetProcesses
        Dim wmips As ManagementObjectCollection
        ' One WMI query per load supplies owners and paths for all rows; a process missing from
        ' its result gets empty user and path cells.
        wmips = (New ManagementObjectSearcher("select * from Win32_Process")).Get()
        ListView1.BeginUpdate()
        Me.Cursor = Cursors.WaitCursor
        ListView1.Items.Clear()


        For Each p As Process In myplist
            ' PID 0 gets only PID, an empty user cell and memory; its start time and priority are
            ' not read.
            If p.Id = 0 Then
                With ListView1.Items.Add(p.ProcessName).SubItems
                    ' Memory is WorkingSet64 divided by 1024 as a Double, so 4,194,304 bytes shows
                    ' as 4096.
                    .AddRange({p.Id.ToString, "", (p.WorkingSet64 / 1024R).ToString})
                End With
            Else
                Dim userfile() As String = getuserfile(wmips, p.Id)
                Dim row As ListViewItem = Nothing
                Try
                    row = ListView1.Items.Add(p.ProcessName)
                    With row.SubItems
                        ' The array is built in full before AddRange runs, so if StartTime or
                        ' PriorityClass throws, the row holds only its name cell and the
                        ' Win32Exception handler adds the whole set without duplicates.
                        .AddRange({p.Id.ToString, userfile(0), (p.WorkingSet64 / 1024R).ToString, p.StartTime.ToString, getpri(p.PriorityClass), userfile(1), p.MainWindowTitle})
                    End With
                Catch ex As InvalidOperationException
                    ' The process ended while the list loaded: it is left out, with the row begun for it.
                    If row IsNot Nothing Then row.Remove()
                Catch ex As System.ComponentModel.Win32Exception
                    ' Access to the process is denied, as to a protected one when not elevated: it stays
                    ' listed, with its start time and priority cells empty.
                    row.SubItems.AddRange({p.Id.ToString, userfile(0), (p.WorkingSet64 / 1024R).ToString, "", "", userfile(1), p.MainWindowTitle})
                End Try
            End If


            ' Lets the form repaint and take input between rows while the menu stays disabled.
            Application.DoEvents()
        Next


        ' Column widths are fitted to the headers once all rows are in.
        ListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        ListView1.EndUpdate()
        Me.Cursor = Cursors.Default
        ToolStripProgressBar1.Visible = False
        ' Re-enabled only after the list is complete; updatestatus then replaces the loading text
        ' with the time and row count.
        ContextMenuStrip1.Enabled = True
        updatestatus()
    End Sub

End Class
