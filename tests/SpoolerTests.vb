Imports System.Printing
Imports System.Reflection

''' <summary>Find printers, monitoring, pausing and resuming the printer, job actions, AutoQueue and
''' cleanup, on a spool each test makes; then the rules behind them.</summary>
Public Class SpoolerTests
    Implements IDisposable

    ''' <summary>
    ''' Used in spool commands and as the \\PRINTSRV path for PrintServer.
    ''' </summary>
    Private Const Server As String = "PRINTSRV"

    Public Sub New()
        ' Clears the form before the spool is renewed, so each test starts with empty grids and a
        ' fresh spool.
        Reset()
        UiHost.NewSpool()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls this after each test, so monitoring is stopped before the next one.
        Reset()
    End Sub

    ''' <summary>Stops monitoring and clears what this or another test left.</summary>
    Private Shared Sub Reset()
        UiHost.OnUi(Sub()
                        ' Shows the form so its controls exist before they are set.
                        Main.Show()
                        Main.grdMyQueue.Items.Clear()
                        Main.chkMonitor.Checked = False
                        ' Cleanup and payments are off, so their timers cannot act on the new
                        ' test's jobs.
                        Main.cmbCleanup.Text = "Off"
                        Main.cmbPayments.Text = "Off"
                        Main.MyJob.Text = ""
                        Main.QueueTabs.SelectedTab = Main.TabPrintQueue
                        ' Without a sorter, rows stay in insertion order, which Ids depends on.
                        Main.grdPrinterQueue.ListViewItemSorter = Nothing
                        Main.grdPrinterQueue.Sorting = SortOrder.None
                        Main.grdPrinterQueue.Items.Clear()
                        Main.cmbServer.Text = Server
                    End Sub)
    End Sub

    ''' <summary>A shared queue on the server, its printer paused so that jobs stay.</summary>
    Private Shared Sub HeldQueue()
        ' Pausing the printer stops jobs from being printed and leaving the queue.
        UiHost.Spool("add-queue", Server, "Laser", "share=Laser")
        UiHost.OnUi(Sub()
                        Main.cmbQueues.Text = "Laser"
                        Main.PausePrinter()
                    End Sub)
    End Sub

    ''' <summary>Ticks Monitor for the queue, then waits as a user would for the first changes to show.</summary>
    Private Shared Sub Monitor()
        UiHost.OnUi(Sub()
                        Main.cmbQueues.Text = "Laser"
                        ' Ticking Monitor starts the watch. The pump below lets its timers run for
                        ' the first refresh.
                        Main.chkMonitor.Checked = True
                    End Sub)
        UiHost.Pump(1500)
    End Sub

    ''' <summary>Waits up to 20 s, letting timers run, for the test on the UI thread to hold.</summary>
    Private Shared Sub WaitFor(ByVal test As Func(Of Boolean))
        ' 200 tries at 100 ms each give the 20 s limit. The test is evaluated on the UI thread
        ' because it reads controls.
        Dim ok = False
        For i = 1 To 200
            UiHost.OnUi(Sub() ok = test())
            If ok Then Return
            UiHost.Pump(100)
        Next
        ' The assert is reached only if the test never held, so it fails with the last result.
        Assert.True(ok)
    End Sub

    Private Shared Function Row(ByVal grid As ListView, ByVal id As String) As ListViewItem
        ' Returns Nothing when the ID is absent, which is why some callers use "?.".
        Return grid.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.Text = id)
    End Function

    Private Shared Function Ids(ByVal grid As ListView) As String
        ' IDs in list order, joined with spaces, for comparing whole lists.
        Return String.Join(" ", grid.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
    End Function

    Private Shared Sub Choose(ByVal ParamArray ids As String())
        For Each item As ListViewItem In Main.grdPrinterQueue.Items
            ' Every row's selection is set, so any row not named is deselected.
            item.Selected = ids.Contains(item.Text)
        Next
    End Sub

    Private Shared Sub Tick(ByVal handler As String)
        ' Calls a private timer handler by reflection, with Main as the sender, instead of waiting
        ' for the timer.
        Main.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {Main, EventArgs.Empty})
    End Sub

    Private Shared Function Paused() As Boolean
        ' Reads the pause state through the spool itself, not through the form.
        Return New PrintQueue(New PrintServer("\\" & Server), "Laser").IsPaused
    End Function

    <Fact>
    Public Sub FindPrintersListsTheServersQueuesAndNamesAnUnknownServer()
        UiHost.Spool("add-queue", Server, "Laser")
        UiHost.Spool("add-queue", Server, "Colour")
        UiHost.OnUi(Sub()
                        Main.btnLoadQueues.PerformClick()
                        ' Queues are expected in sorted order.
                        Assert.Equal({"Colour", "Laser"}, Main.cmbQueues.Items.Cast(Of String))
                        Main.cmbServer.Text = "NOSUCHSERVER"
                        Main.btnLoadQueues.PerformClick()
                        ' An unknown server gives a "Load Queues:" message and an empty list.
                        Assert.StartsWith("Load Queues:", UiHost.Seen.Last())
                        Assert.Empty(Main.cmbQueues.Items)
                    End Sub)
    End Sub

    <Fact>
    Public Sub MonitorFillsPrinterInfoAndFollowsJobsLiveAndUntickingClears()
        UiHost.Spool("add-queue", Server, "Laser", "share=LaserShare", "location=Room 1", "comment=Front", "driver=PS", "port=LPT1:")
        Monitor()
        UiHost.OnUi(Sub()
                        Assert.Equal("\\PRINTSRV\LaserShare", Main.txtShare.Text)
                        ' Each info box must show the queue's values.
                        Assert.Equal({"Room 1", "Front", "PS", "LPT1:", "20"}, {Main.txtLocation.Text, Main.txtComment.Text, Main.txtDriver.Text, Main.txtPort.Text, Main.txtPages.Text})
                        Assert.Equal("Ready", Main.ActiveStatus.Text)
                    End Sub)
        ' Spool "submit" returns the new job's ID.
        Dim id = UiHost.Spool("submit", Server, "Laser", "report.pdf", "user=ann")
        ' The job is seen being added, then printing, then gone. The queue is not paused here, so
        ' the job prints.
        WaitFor(Function() Row(Main.grdPrinterQueue, id)?.SubItems(1).Text = "report.pdf")
        WaitFor(Function() Row(Main.grdPrinterQueue, id)?.SubItems(2).Text = "Printing")
        WaitFor(Function() Main.grdPrinterQueue.Items.Count = 0)
        UiHost.OnUi(Sub()
                        ' Unticking clears the info and unlocks the queue box. Ticking with no
                        ' queue selected is refused.
                        Main.chkMonitor.Checked = False
                        Assert.Equal("", Main.txtShare.Text)
                        Assert.True(Main.cmbQueues.Enabled)
                        Main.cmbQueues.Text = ""
                        Main.chkMonitor.Checked = True
                        Assert.Equal("No printer selected.", UiHost.Seen.Last())
                    End Sub)
        ' Re-adding the queue without a share makes it non-network.
        UiHost.Spool("add-queue", Server, "Laser")
        Monitor()
        UiHost.OnUi(Sub()
                        Assert.Equal("This printer is not a network printer.", UiHost.Seen.Last())
                        ' The refused Monitor is unticked again.
                        Assert.False(Main.chkMonitor.Checked)
                    End Sub)
    End Sub

    <Fact>
    Public Sub PrinterInfoButtonsPauseAndResumeTheQueue()
        UiHost.Spool("add-queue", Server, "Laser", "share=Laser")
        Monitor()
        UiHost.OnUi(Sub()
                        Main.QueueTabs.SelectedTab = Main.TabPrinter
                        Main.btnPausePrinter.PerformClick()
                    End Sub)
        ' The spool is paused at once after the click, while the status label only catches up on a
        ' later refresh.
        Assert.True(Paused())
        WaitFor(Function() Main.ActiveStatus.Text = "Paused")
        UiHost.OnUi(Sub() Main.ResumePrinterToolStripMenuItem.PerformClick())
        Assert.False(Paused())
        WaitFor(Function() Main.ActiveStatus.Text = "Ready")
    End Sub

    <Fact>
    Public Sub JobsArePausedResumedDeletedAndCommented()
        UiHost.Licensed()
        ' The held queue keeps the submitted jobs listed for the actions below.
        HeldQueue()
        Dim one = UiHost.Spool("submit", Server, "Laser", "one.doc")
        Dim two = UiHost.Spool("submit", Server, "Laser", "two.doc")
        Monitor()
        UiHost.OnUi(Sub()
                        Choose(one)
                        Main.PauseJobToolStripMenuItem.PerformClick()
                    End Sub)
        ' The grid changes only on a refresh, so each action is awaited.
        WaitFor(Function() Row(Main.grdPrinterQueue, one).SubItems(2).Text = "Paused")
        UiHost.OnUi(Sub() Main.ResumeJobToolStripMenuItem.PerformClick())
        WaitFor(Function() Row(Main.grdPrinterQueue, one).SubItems(2).Text = "Ready")
        UiHost.OnUi(Sub()
                        Choose(two)
                        Main.DeleteJobToolStripMenuItem.PerformClick()
                    End Sub)
        ' After the delete, only job one is left.
        WaitFor(Function() Ids(Main.grdPrinterQueue) = one)
        ' The comment is answered before the menu asks for it.
        UiHost.Answer("toner low")
        UiHost.OnUi(Sub()
                        Choose(one)
                        Main.AddCommentToolStripMenuItem.PerformClick()
                        ' The comment column, index 12, is set at once.
                        Assert.Equal("toner low", Row(Main.grdPrinterQueue, one).SubItems(12).Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub AutoQueueHoldsJobsAndReleasesMyQueueOneAtATime()
        UiHost.Spool("add-queue", Server, "Laser", "share=Laser")
        Monitor()
        UiHost.OnUi(Sub() Main.chkAutoQueue.Checked = True)
        ' Ticking AutoQueue must pause the printer.
        Assert.True(Paused())
        Dim jobs = Enumerable.Range(1, 5).Select(Function(n) UiHost.Spool("submit", Server, "Laser", "doc" & n)).ToArray()
        ' All five jobs are listed and held, with none queued yet.
        WaitFor(Function() Main.grdPrinterQueue.Items.Count = 5 AndAlso Main.grdMyQueue.Items.Count = 0)
        UiHost.OnUi(Sub()
                        Assert.All(Main.grdPrinterQueue.Items.Cast(Of ListViewItem), Sub(i) Assert.Equal("Paused", i.SubItems(2).Text))
                        Choose(jobs(0), jobs(2), jobs(3), jobs(4))
                        Main.PrintJobToolStripMenuItem.PerformClick()
                        Choose(jobs(1))
                        Main.DeleteJobToolStripMenuItem.PerformClick()
                        ' A job given an action shows "Queued" in the printer grid, and My Queue
                        ' lists the actions in the order they were given.
                        Assert.Equal("Queued", Row(Main.grdPrinterQueue, jobs(1)).SubItems(2).Text)
                        Assert.Equal({"Print", "Print", "Print", "Print", "Delete"}, Main.grdMyQueue.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                        ' My Queue: job 4 moves down below job 5 and back up, then job 5 is removed.
                        Main.grdMyQueue.Items(2).Selected = True
                        Main.GetType().GetMethod("grdMyQueue_PreviewKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {Main.grdMyQueue, New PreviewKeyDownEventArgs(Keys.Down)})
                        Assert.Equal(String.Join(" ", jobs(0), jobs(2), jobs(4), jobs(3), jobs(1)), Ids(Main.grdMyQueue))
                        ' The moved row's columns are laid out, and so drawn, on its own line.
                        Assert.Equal(Main.grdMyQueue.SelectedItems(0).Bounds.Y, Main.grdMyQueue.SelectedItems(0).SubItems(1).Bounds.Y)
                        ' Up is handled after the list has moved the selection to the row above.
                        Main.grdMyQueue.SelectedItems.Clear()
                        Main.grdMyQueue.Items(2).Selected = True
                        Main.GetType().GetMethod("grdMyQueue_KeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {Main.grdMyQueue, New KeyEventArgs(Keys.Up)})
                        Assert.Equal(String.Join(" ", jobs(0), jobs(2), jobs(3), jobs(4), jobs(1)), Ids(Main.grdMyQueue))
                        Assert.Equal(jobs(3), Main.grdMyQueue.SelectedItems(0).Text)
                        Assert.Equal(Main.grdMyQueue.SelectedItems(0).Bounds.Y, Main.grdMyQueue.SelectedItems(0).SubItems(1).Bounds.Y)
                        Main.grdMyQueue.SelectedItems.Clear()
                        ' Index 3 is jobs(4), which is removed from My Queue and so stays held.
                        Main.grdMyQueue.Items(3).Selected = True
                        Main.RemoveJobToolStripMenuItem.PerformClick()
                    End Sub)
        ' The first entry is released, leaving three queued.
        WaitFor(Function() Main.QueuedJobs.Text = "Queued: 3")
        ' Only jobs(0) has left the printer grid so far, which shows that entries are released one
        ' at a time.
        WaitFor(Function() Ids(Main.grdMyQueue) = String.Join(" ", jobs(2), jobs(3), jobs(1)) AndAlso Row(Main.grdPrinterQueue, jobs(0)) Is Nothing)
        WaitFor(Function() Main.grdMyQueue.Items.Count = 0)
        UiHost.OnUi(Sub()
                        ' Only jobs(4) is left, as it was taken out of My Queue.
                        Assert.Equal(jobs(4), Ids(Main.grdPrinterQueue))
                        Choose(jobs(4))
                        Main.PrintJobToolStripMenuItem.PerformClick()
                    End Sub)
        ' With the job released, unticking AutoQueue or Monitor and answering No leaves all as it
        ' was, and the job still prints.
        WaitFor(Function() Main.MyJob.Text = jobs(4))
        ' Answering No to each untick keeps both boxes ticked and the job listed.
        UiHost.OnUi(Sub()
                        UiHost.Answer(DialogResult.No)
                        Main.chkAutoQueue.Checked = False
                        Assert.StartsWith("Your My Queue contains pending actions.", UiHost.Seen.Last())
                        Assert.True(Main.chkAutoQueue.Checked)
                        UiHost.Answer(DialogResult.No)
                        Main.chkMonitor.Checked = False
                        Assert.True(Main.chkMonitor.Checked)
                        Assert.True(Main.chkAutoQueue.Enabled)
                        Assert.Equal(jobs(4), Ids(Main.grdPrinterQueue))
                    End Sub)
        ' The released job then prints and leaves.
        WaitFor(Function() Main.grdPrinterQueue.Items.Count = 0)
    End Sub

    <Fact>
    Public Sub CleanupQueuesTheLargeJobsForDeletion()
        UiHost.Licensed()
        UiHost.Spool("add-queue", Server, "Laser", "share=Laser")
        Monitor()
        UiHost.OnUi(Sub() Main.chkAutoQueue.Checked = True)
        ' Only the large job is expected to exceed the size limit of 1 set below.
        Dim large = UiHost.Spool("submit", Server, "Laser", "poster.pdf", "bytes=5120000")
        Dim small = UiHost.Spool("submit", Server, "Laser", "memo.txt", "bytes=1000")
        WaitFor(Function() Main.grdPrinterQueue.Items.Count = 2)
        UiHost.OnUi(Sub()
                        Main.cmbCleanup.Text = "Automatic"
                        Main.cmbCleanupMode.Text = "Delete"
                        Main.chkCleanupOld.Checked = False
                        Main.chkCleanupLarge.Checked = True
                        Main.numCleanupLargeSize.Value = 1
                        Assert.True(My.Settings.CleanupLarge)
                        ' The cleanup tick runs now instead of waiting for its timer.
                        Tick("CleanupTimer_Tick")
                        ' The large job is queued in My Queue for deletion.
                        Assert.Equal("Delete", Row(Main.grdMyQueue, large).SubItems(1).Text)
                    End Sub)
        ' The large job is deleted, and the small one stays.
        WaitFor(Function() Ids(Main.grdPrinterQueue) = small AndAlso Main.grdMyQueue.Items.Count = 0)
    End Sub

    <Fact>
    Public Sub AJobArrivingWhileMyQueuesJobPrintsLeavesThatJobPrinting()
        UiHost.Spool("add-queue", Server, "Laser", "share=Laser")
        Monitor()
        UiHost.OnUi(Sub() Main.chkAutoQueue.Checked = True)
        Dim first = UiHost.Spool("submit", Server, "Laser", "first.doc")
        WaitFor(Function() Main.grdPrinterQueue.Items.Count = 1 AndAlso Main.MyJob.Text = "")
        UiHost.OnUi(Sub()
                        Choose(first)
                        Main.PrintJobToolStripMenuItem.PerformClick()
                    End Sub)
        ' The released first job must reach Printing before the printer is paused.
        WaitFor(Function() Row(Main.grdPrinterQueue, first).SubItems(2).Text = "Printing")
        ' The printer stops mid-print, and the job that arrives is then kept as printed: the
        ' released job is still the one in hand.
        UiHost.OnUi(Sub() Main.PausePrinter())
        Dim second = UiHost.Spool("submit", Server, "Laser", "second.doc")
        ' The new job is held while the first is still in hand.
        WaitFor(Function() Row(Main.grdPrinterQueue, second)?.SubItems(2).Text = "Paused")
        UiHost.OnUi(Sub()
                        Dim job = Path.Combine(Environment.GetEnvironmentVariable("PQM_SPOOL"), Server, "Laser", second & ".job")
                        ' JobStatus parses a comma-separated list of names as combined flags, so
                        ' this line marks the job Paused and Printed.
                        File.WriteAllText(job, File.ReadAllText(job).Replace("status=Paused", "status=Paused, Printed"))
                        ' Sets this value before the tick runs directly.
                        Main.AutoQueueCheck = 4
                        Tick("AutoQueueTimer_Tick")
                        ' The job marked printed must not replace the released job.
                        Assert.Equal(first, Main.MyJob.Text)
                        ' Resuming lets the first job finish and leave, while the second stays
                        ' listed.
                        Main.ResumePrinter()
                    End Sub)
        WaitFor(Function() Ids(Main.grdPrinterQueue) = second)
    End Sub

    <Fact>
    Public Sub GetJobStatusNamesExactStatusesAndCallsAnyOtherMixPrinting()
        UiHost.OnUi(Sub()
                        ' Exact statuses get their own names. A mix that includes Printed shows
                        ' "Printed", and any other mix, such as Paused with Spooling, shows
                        ' "Printing".
                        Assert.Equal("Ready", Main.GetJobStatus(PrintJobStatus.None))
                        Assert.Equal("Paused", Main.GetJobStatus(PrintJobStatus.Paused))
                        Assert.Equal("User Required", Main.GetJobStatus(PrintJobStatus.UserIntervention))
                        Assert.Equal("Printed", Main.GetJobStatus(PrintJobStatus.Paused Or PrintJobStatus.Printed))
                        Assert.Equal("Printing", Main.GetJobStatus(PrintJobStatus.Paused Or PrintJobStatus.Spooling))
                    End Sub)
    End Sub

    <Fact>
    Public Sub JobExistsMatchesTheWholeIdOnly()
        UiHost.OnUi(Sub()
                        Assert.False(Main.JobExists("12"))
                        Main.grdPrinterQueue.Items.Add("123")
                        ' "12" must not match "123".
                        Assert.False(Main.JobExists("12"))
                        Assert.True(Main.JobExists("123"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub AddJobSkipsItsFirstCallAndThenUpdatesInsteadOfAddingASecondRow()
        HeldQueue()
        Dim id = UiHost.Spool("submit", Server, "Laser", "a.doc")
        UiHost.OnUi(Sub()
                        ' With FirstJob set, the first AddJob adds nothing.
                        Main.FirstJob = True
                        Main.AddJob(id, 2)
                        Assert.Empty(Main.grdPrinterQueue.Items)
                        Main.AddJob(id, 2)
                        ' The second call adds the job. The third call updates column 7 to the new
                        ' value instead of adding a second row.
                        Main.AddJob(id, 3)
                        Assert.Equal(id, Ids(Main.grdPrinterQueue))
                        Assert.Equal("3", Main.grdPrinterQueue.Items(0).SubItems(7).Text)
                    End Sub)
    End Sub

    ''' <summary>Rows 1-4: large and old, large, old, neither; 5-7 large and old but Queued, Printed,
    ''' Error. Print mode queues the rows that pass the ticked filters and skips 5-7.</summary>
    <Theory>
    <InlineData(True, True, "1")>
    <InlineData(True, False, "1 2")>
    <InlineData(False, True, "1 3")>
    <InlineData(False, False, "1 2 3 4")>
    Public Sub CleanupPrintsTheJobsThatPassTheTickedFilters(ByVal large As Boolean, ByVal old As Boolean, ByVal queued As String)
        UiHost.OnUi(Sub()
                        ' Each row is status, size and minutes since it was submitted. Only rows 1
                        ' and 2 exceed the size limit of 1, and only rows 1 and 3 are older than
                        ' 60 minutes.
                        Dim rows = {({"Spooling", "5", "120"}), ({"Paused", "5", "0"}), ({"Ready", "0.1", "120"}), ({"Ready", "0.1", "0"}),
                                    ({"Queued", "5", "120"}), ({"Printed", "5", "120"}), ({"Error", "5", "120"})}
                        For Each r In rows
                            ' IDs run from 1 to 7 in order, and each submitted time is now minus
                            ' the row's minutes.
                            Main.grdPrinterQueue.Items.Add(New ListViewItem({CStr(Main.grdPrinterQueue.Items.Count + 1), "doc", r(0), "ann", "pc", CStr(Now.AddMinutes(-CInt(r(2)))), "1", "1", r(1), "1", "False", "False", " "}))
                        Next
                        Main.chkAutoQueue.Enabled = True
                        Main.cmbCleanup.Text = "Automatic"
                        Main.cmbCleanupMode.Text = "Print"
                        Main.numCleanupLargeSize.Value = 1
                        ' 120 minutes is over the 60-minute limit, and 0 is not.
                        Main.numCleanupOldTime.Value = 60
                        Main.chkCleanupLarge.Checked = large
                        Main.chkCleanupOld.Checked = old
                        Tick("CleanupTimer_Tick")
                        ' With both filters ticked only row 1 passes. With neither ticked rows 1
                        ' to 4 pass. Rows 5 to 7 never do.
                        Assert.Equal(queued, Ids(Main.grdMyQueue))
                        ' Restored so that the next run starts as before.
                        Main.chkAutoQueue.Enabled = False
                    End Sub)
    End Sub
End Class
