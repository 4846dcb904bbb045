' Keeps the form's view of one print queue in step with a printer monitor and with the Windows
' print system. Monitor events are marshalled onto the UI thread and, for the queue selected in
' cmbQueues, feed AddJob, UpdateJob or DeletedJob. These maintain rows in grdPrinterQueue, mirror
' them into grdMyQueue, and record each change through Database.UpdateJobLog. When chkAutoQueue is
' checked, every other job that is not already paused gets paused, leaving only the job in
' MyJob.Text running. Each method opens its own PrintServer and PrintQueue from the text of
' cmbServer and cmbQueues, so both combo boxes must name a reachable server and queue.
Imports System.Printing
Imports PrinterQueueWatch

Partial Public Class PQM
    Inherits System.Windows.Forms.Form

#Region "Menu Events"

    Private Sub ReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportsToolStripMenuItem.Click
        Reports.Show()
    End Sub

    Private Sub FavoritesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FavoritesToolStripMenuItem.Click
        Favorites.Show()
    End Sub

#End Region

#Region "Monitor events"

    ' The monitor raises its events on its own thread; each is handled again on the UI thread.
    Private Sub PrinterMonitorComponent1_JobAdded(sender As Object, e As PrinterQueueWatch.PrintJobEventArgs) Handles PrinterMonitorComponent1.JobAdded
        ' Invoke blocks the monitor thread until the handler has run on the UI thread. The Return
        ' stops the original call from running the body a second time off that thread.
        If InvokeRequired Then Invoke(New MethodInvoker(Sub() PrinterMonitorComponent1_JobAdded(sender, e))) : Return
        Trace.TraceInformation("Job added " & e.PrintJob.JobId & " called " & e.PrintJob.Document & " on " & e.PrintJob.PrinterName)
        Control.CheckForIllegalCrossThreadCalls = False
        ' Events for other printers are dropped here, so the grid only ever holds jobs of the
        ' selected queue.
        If e.PrintJob.PrinterName = cmbQueues.Text Then
            ' AddJob turns this into an update if a row with this id already exists.
            AddJob(CStr(e.PrintJob.JobId), e.PrintJob.Copies, e.PrintJob.Duplex, e.PrintJob.Color, e.PrintJob.MachineName)
        End If
    End Sub

    Private Sub PrinterMonitorComponent1_JobDeleted(sender As Object, e As PrinterQueueWatch.PrintJobEventArgs) Handles PrinterMonitorComponent1.JobDeleted
        If InvokeRequired Then Invoke(New MethodInvoker(Sub() PrinterMonitorComponent1_JobDeleted(sender, e))) : Return
        Trace.TraceInformation("Job deleted " & e.PrintJob.JobId & " called " & e.PrintJob.Document & " on " & e.PrintJob.PrinterName)
        Control.CheckForIllegalCrossThreadCalls = False

        If e.PrintJob.PrinterName = cmbQueues.Text Then
            ' Logging, row removal and the optional queue pause all happen in DeletedJob.
            DeletedJob(e.PrintJob.JobId)
        End If
    End Sub

    Private Sub PrinterMonitorComponent1_JobSet(sender As Object, e As PrinterQueueWatch.PrintJobEventArgs) Handles PrinterMonitorComponent1.JobSet
        If InvokeRequired Then Invoke(New MethodInvoker(Sub() PrinterMonitorComponent1_JobSet(sender, e))) : Return
        Trace.TraceInformation("Job Set " & e.PrintJob.JobId & " called " & e.PrintJob.Document & " on " & e.PrintJob.PrinterName)
        Control.CheckForIllegalCrossThreadCalls = False

        If e.PrintJob.PrinterName = cmbQueues.Text Then
            ' A job whose size is still 0 is skipped; a later JobSet with a non-zero size, or
            ' JobWritten, adds or refreshes the row.
            If e.PrintJob.JobSize <> 0 Then
                AddJob(CStr(e.PrintJob.JobId), e.PrintJob.Copies, e.PrintJob.Duplex, e.PrintJob.Color, e.PrintJob.MachineName)
            End If
        End If
    End Sub

    Private Sub PrinterMonitorComponent1_JobWritten(sender As Object, e As PrinterQueueWatch.PrintJobEventArgs) Handles PrinterMonitorComponent1.JobWritten
        If InvokeRequired Then Invoke(New MethodInvoker(Sub() PrinterMonitorComponent1_JobWritten(sender, e))) : Return
        Trace.TraceInformation("Job Written " & e.PrintJob.JobId & " called " & e.PrintJob.Document & " on " & e.PrintJob.PrinterName)
        Control.CheckForIllegalCrossThreadCalls = False

        If e.PrintJob.PrinterName = cmbQueues.Text Then
            AddJob(CStr(e.PrintJob.JobId), e.PrintJob.Copies, e.PrintJob.Duplex, e.PrintJob.Color, e.PrintJob.MachineName)
        End If
    End Sub

    Private Sub PrinterMonitorComponent1_PrinterInformationChanged(sender As Object, e As PrinterQueueWatch.PrinterEventArgs) Handles PrinterMonitorComponent1.PrinterInformationChanged
        If InvokeRequired Then Invoke(New MethodInvoker(Sub() PrinterMonitorComponent1_PrinterInformationChanged(sender, e))) : Return
        Trace.TraceInformation("Printer information changed " & e.PrinterInformation.PrinterName & " - " & e.PrinterChangeFlags.ToString())
        Control.CheckForIllegalCrossThreadCalls = False
        ' Unlike the job events, this runs for a change on any printer. UpdatePrinter then reads
        ' the server and queue from the combo boxes.
        UpdatePrinter(e.PrinterInformation.PrinterName)
    End Sub

#End Region

    ''' <summary>
    ''' Blanks the queue, status and job count labels that UpdatePrinter writes, and the printer
    ''' details.
    ''' </summary>
    Function ClearPrinter()
        ActiveQueue.Text = ""
        ActiveJobs.Text = "Jobs: 0"

        ActiveStatus.Text = ""
        ' LightGray with blank text matches UpdatePrinter's Case Else, so a cleared panel looks
        ' like an unrecognised status.
        ActiveStatus.BackColor = Color.LightGray

        txtPages.Text = ""
        txtLocation.Text = ""
        txtComment.Text = ""
        txtDriver.Text = ""
        txtPort.Text = ""
        txtShare.Text = ""


        Return True
    End Function

    Function UpdatePrinter(ByVal PrinterName As String)
        Try

            '================================================
            ' Let's get printer details to get information on
            ' the queue.  Update the Root, Printer Name all
            ' that other stuff.
            '------------------------------------------------
            Dim myPrintServer As New PrintServer("\\" & cmbServer.Text)
            ' The server is reached by UNC name, e.g. cmbServer "PRN01" becomes "\\PRN01".
            Dim myPrintQueue As New PrintQueue(myPrintServer, cmbQueues.Text)

            ActiveQueue.Text = cmbQueues.Text & " on " & cmbServer.Text
            ActiveJobs.Text = "Jobs: " & myPrintQueue.NumberOfJobs

            ' QueueStatus is a flags value, so the first of these flags that is set names a combined
            ' state such as Printing with Processing.
            Select Case True
                ' None is tested by equality first, because HasFlag(None) is true for every value.
                ' For Paused with Error set, the result is "Paused", since Paused is tested before
                ' Error.
                Case myPrintQueue.QueueStatus = PrintQueueStatus.None
                    ActiveStatus.Text = "Ready"
                    ActiveStatus.BackColor = Color.LightGreen
                Case myPrintQueue.QueueStatus.HasFlag(PrintQueueStatus.Printing)
                    ActiveStatus.Text = "Printing"
                    ActiveStatus.BackColor = Color.Red
                Case myPrintQueue.QueueStatus.HasFlag(PrintQueueStatus.Paused)
                    ActiveStatus.Text = "Paused"
                    ActiveStatus.BackColor = Color.Orange
                Case myPrintQueue.QueueStatus.HasFlag(PrintQueueStatus.Busy)
                    ActiveStatus.Text = "Busy"
                    ActiveStatus.BackColor = Color.Red
                Case myPrintQueue.QueueStatus.HasFlag(PrintQueueStatus.WarmingUp)
                    ActiveStatus.Text = "Warming Up"
                    ActiveStatus.BackColor = Color.Orange
                Case myPrintQueue.QueueStatus.HasFlag(PrintQueueStatus.Error)
                    ActiveStatus.Text = "Error"
                    ActiveStatus.BackColor = Color.Red
                Case myPrintQueue.QueueStatus.HasFlag(PrintQueueStatus.PaperOut)
                    ActiveStatus.Text = "Paper Out"
                    ActiveStatus.BackColor = Color.Red
                Case myPrintQueue.QueueStatus.HasFlag(PrintQueueStatus.UserIntervention)
                    ActiveStatus.Text = "User Required"
                    ActiveStatus.BackColor = Color.Yellow
                Case Else
                    ActiveStatus.Text = ""
                    ActiveStatus.BackColor = Color.LightGray
            End Select

            txtPages.Text = myPrintQueue.AveragePagesPerMinute.ToString()
            ' An exception from any of these reads lands in the Catch after the earlier labels
            ' were written, leaving the panel partly updated.
            txtLocation.Text = myPrintQueue.Location.ToString
            txtComment.Text = myPrintQueue.Comment.ToString
            txtDriver.Text = myPrintQueue.QueueDriver.Name.ToString
            txtPort.Text = myPrintQueue.QueuePort.Name.ToString

            Dim myPrintJob As PrintSystemJobInfo
            ' Runs only when the queue reports more jobs than the grid has rows. For example, with
            ' 5 jobs and 3 rows, all 5 are walked and the 2 unlisted ones are added.
            If myPrintQueue.NumberOfJobs > grdPrinterQueue.Items.Count And chkAutoQueue.Checked = True Then
                ' Every job not yet listed goes through AddJob with one copy, no duplex, no colour
                ' and a blank computer. Rows already listed keep their values.
                For Each myPrintJob In myPrintQueue.GetPrintJobInfoCollection()
                    ' Each AddJob call opens its own queue connection and may also pause other
                    ' jobs. The id is passed as an Integer and converted to the String parameter.
                    If Not JobExists(CStr(myPrintJob.JobIdentifier)) Then AddJob(myPrintJob.JobIdentifier, 1)
                Next
            End If
            myPrintQueue.Dispose() : myPrintServer.Dispose()

        Catch ex As Exception
            MsgBox("Update Printer: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

        Return True
    End Function

    Function PausePrinter()
        Try

            Dim myPrintServer As New PrintServer("\\" & cmbServer.Text)
            ' Opening with AdministratePrinter fails without manage rights, which shows the
            ' message box instead.
            Dim myPrintQueue As New PrintQueue(myPrintServer, cmbQueues.Text, 1, PrintSystemDesiredAccess.AdministratePrinter)

            '================================================
            ' Let us pause and unpause the 
            ' printer here
            '------------------------------------------------

            If myPrintQueue.IsPaused = False Then
                ' Pausing only when not already paused makes repeated clicks harmless.
                myPrintQueue.Pause()

            End If
            myPrintQueue.Dispose() : myPrintServer.Dispose()
        Catch ex As Exception
            MsgBox("Pause Printer: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

        Return True
    End Function

    Function ResumePrinter()
        Try

            Dim myPrintServer As New PrintServer("\\" & cmbServer.Text)
            Dim myPrintQueue As New PrintQueue(myPrintServer, cmbQueues.Text, 1, PrintSystemDesiredAccess.AdministratePrinter)

            '================================================
            ' Let us pause and unpause the 
            ' printer here
            '------------------------------------------------

            If myPrintQueue.IsPaused = True Then
                ' Only a paused queue is resumed, so calling this on a running queue does nothing.
                myPrintQueue.Resume()
            End If
            myPrintQueue.Dispose() : myPrintServer.Dispose()
        Catch ex As Exception
            MsgBox("Resume Printer: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

        Return True
    End Function

    Function PrintTestPage()
        Try
            Dim RundllParams As String
            Dim printerPath As String

            ' A queue on this computer is named alone. A remote one uses the share text if set,
            ' else \\server\queue, e.g. "\\PRN01\Lab".
            If cmbServer.Text = My.Computer.Name Then
                printerPath = cmbQueues.Text
            Else
                If txtShare.Text <> "" Then
                    printerPath = txtShare.Text
                Else
                    printerPath = "\\" & cmbServer.Text & "\" & cmbQueues.Text
                End If
            End If

            ' The path is wrapped in quotes so a name with spaces stays a single argument.
            RundllParams = String.Format("printui.DLL, PrintUIEntry /k /n {0}{1}{0}", ControlChars.Quote, printerPath)
            ' Process.Start returns without waiting, so only a failure to launch rundll32 reaches
            ' the Catch, not errors from printui itself.
            Process.Start("c:\Windows\System32\rundll32.EXE", RundllParams)
        Catch ex As Exception
            MsgBox("Print Test Page: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

        Return True
    End Function

    Function AddJob(ByVal jobID As String, Optional ByVal jobCopies As Integer = 1, Optional ByVal jobDuplex As Boolean = False, Optional ByVal jobColor As Boolean = False, Optional ByVal MachineName As String = "")
        Try
            ' We need to add some code here to 
            ' get around multiplying JobID's on 
            ' some servers!
            If FirstJob Then
                ' While FirstJob is set, the call only clears it and returns, so that job gets no
                ' row from this call.
                FirstJob = False
                Return True
            End If

            If JobExists(jobID) Then

                Try
                    ' An existing row is refreshed instead of duplicated. Any error from the
                    ' update is ignored and the call still returns True.
                    UpdateJob(jobID, jobCopies, jobDuplex, jobColor, MachineName)
                Catch
                End Try
                Return True

            End If

            Dim myPrintServer As New PrintServer("\\" & cmbServer.Text)
            Dim myPrintQueue As New PrintQueue(myPrintServer, cmbQueues.Text, 1, PrintSystemDesiredAccess.AdministratePrinter)
            Dim myPrintJob As PrintSystemJobInfo
            ' Every job in the queue is walked, not only jobID, so the pausing below applies to
            ' the whole queue.
            For Each myPrintJob In myPrintQueue.GetPrintJobInfoCollection()
                ' Lets check if the first one is 
                ' paused and if not, lets pause it.
                If chkAutoQueue.Checked = True And _
                    myPrintJob.JobStatus <> PrintJobStatus.Paused And _
                    MyJob.Text <> CStr(myPrintJob.JobIdentifier) Then
                    ' Status is compared by equality, so a job that is Paused with another flag
                    ' also set is not equal to Paused and gets Pause called again.
                    myPrintJob.Pause()
                End If


                If myPrintJob.JobIdentifier = jobID Then
                    ' Lets create the ListViewitem
                    ' for the people queue
                    Dim itmX As New ListViewItem
                    ' The sub-item order fixes the indexes UpdateJob writes to: 1 name, 2 status,
                    ' 3 submitter, 4 computer, 5 submitted, 6 pages, 7 copies, 8 size, 9 priority,
                    ' 10 duplex, 11 colour, 12 comment. Reordering these breaks UpdateJob and the
                    ' grdMyQueue mirror.
                    itmX.Text = myPrintJob.JobIdentifier
                    itmX.SubItems.Add("JobName").Text = myPrintJob.Name
                    itmX.SubItems.Add("JobStatus").Text = GetJobStatus(myPrintJob.JobStatus)
                    itmX.SubItems.Add("JobSubmitter").Text = myPrintJob.Submitter
                    itmX.SubItems.Add("JobComputer").Text = MachineName
                    itmX.SubItems.Add("JobSubmitted").Text = Convert.ToDateTime(myPrintJob.TimeJobSubmitted).ToLocalTime
                    itmX.SubItems.Add("JobPages").Text = myPrintJob.NumberOfPages
                    itmX.SubItems.Add("JobCopies").Text = jobCopies
                    ' The size is divided and rounded to two places, e.g. 2048000 gives 2 and
                    ' 1536000 gives 1.5.
                    itmX.SubItems.Add("JobSize").Text = Math.Round(myPrintJob.JobSize / 1024000, 2)
                    itmX.SubItems.Add("JobPriority").Text = myPrintJob.Priority
                    itmX.SubItems.Add("JobDuplex").Text = jobDuplex
                    itmX.SubItems.Add("JobColor").Text = jobColor
                    itmX.SubItems.Add("JobComment").Text = " "

                    ' Rechecked at insertion, so a second match for the same id within this loop
                    ' cannot add a second row.
                    If Not (JobExists(myPrintJob.JobIdentifier)) Then
                        grdPrinterQueue.Items.Add(itmX)
                        Try
                            ' A logging failure is ignored; the row stays in the grid.
                            Database.UpdateJobLog(itmX, "Add", cmbServer.Text, cmbQueues.Text)
                        Catch
                        End Try
                    End If

                End If
            Next
            myPrintQueue.Dispose() : myPrintServer.Dispose()
        Catch ex As Exception
            ' Any failure, including missing manage rights, ends the loop and leaves the queue
            ' objects undisposed on this path.
            MsgBox("Add Job To Queue: " & ex.Message & ControlChars.Cr & "You may require permission to manage this printer.", MsgBoxStyle.Critical, Me.Text)
        End Try
        Return True
    End Function

    Function UpdateJob(ByVal jobID As String, Optional ByVal jobCopies As Integer = 1, Optional ByVal jobDuplex As Boolean = False, Optional ByVal jobColor As Boolean = False, Optional ByVal MachineName As String = "")
        Try
            Dim myPrintServer As New PrintServer("\\" & cmbServer.Text)
            Dim myPrintQueue As New PrintQueue(myPrintServer, cmbQueues.Text, 1, PrintSystemDesiredAccess.AdministratePrinter)
            Dim myPrintJob As PrintSystemJobInfo
            For Each myPrintJob In myPrintQueue.GetPrintJobInfoCollection()
                ' Lets check if the first one is 
                ' paused and if not, lets pause it.
                If chkAutoQueue.Checked = True And
                    (myPrintJob.JobStatus <> PrintJobStatus.Paused And
                    myPrintJob.JobStatus <> PrintJobStatus.Printed And
                    myPrintJob.JobStatus <> (PrintJobStatus.Paused Or PrintJobStatus.Printed)) And
                    MyJob.Text <> CStr(myPrintJob.JobIdentifier) Then
                    ' Jobs already Paused, Printed, or exactly Paused with Printed are left alone,
                    ' as is the job in MyJob.Text.
                    myPrintJob.Pause()
                End If

                If (myPrintJob.JobIdentifier = jobID) And JobExists(jobID) Then
                    Dim itmX As ListViewItem
                    ' The search matches the first column exactly, not as a prefix, so id "12"
                    ' does not find row "123".
                    itmX = grdPrinterQueue.FindItemWithText(jobID, False, 0, False)
                    itmX.SubItems(1).Text = myPrintJob.Name
                    Dim stringStatus As String = GetJobStatus(myPrintJob.JobStatus)
                    itmX.SubItems(2).Text = stringStatus
                    itmX.SubItems(3).Text = myPrintJob.Submitter
                    itmX.SubItems(4).Text = MachineName
                    itmX.SubItems(5).Text = Convert.ToDateTime(myPrintJob.TimeJobSubmitted).ToLocalTime()
                    If (myPrintJob.NumberOfPages > 0) Then
                        ' Pages are written only when positive, so a known count is not replaced
                        ' by 0.
                        itmX.SubItems(6).Text = myPrintJob.NumberOfPages
                    End If
                    itmX.SubItems(7).Text = jobCopies
                    itmX.SubItems(8).Text = Math.Round(myPrintJob.JobSize / 1024000, 2)
                    itmX.SubItems(9).Text = myPrintJob.Priority
                    itmX.SubItems(10).Text = jobDuplex
                    itmX.SubItems(11).Text = jobColor
                    ' we should also add the visual stuff here as well
                    ' the grdMyQueue updates
                    If chkAutoQueue.Checked = True And grdMyQueue.Items.Count > 0 Then
                        ' grdMyQueue rows sit one column to the right of grdPrinterQueue, e.g. its
                        ' status at index 3 copies index 2.
                        If Not IsNothing(grdMyQueue.FindItemWithText(jobID, False, 0, False)) Then
                            Dim itmY As ListViewItem = grdMyQueue.FindItemWithText(jobID, False, 0, False)
                            If itmY.SubItems(3).Text = stringStatus And MyJob.Text = jobID Then
                                myPrintQueue.Dispose() : myPrintServer.Dispose()
                                ' If the mirrored status is unchanged and this is the job in
                                ' MyJob.Text, the method returns False before the log call.
                                Return False
                            End If

                            itmX = grdPrinterQueue.FindItemWithText(jobID, False, 0, False)
                            itmY.SubItems(2).Text = itmX.SubItems(1).Text
                            itmY.SubItems(3).Text = itmX.SubItems(2).Text
                            itmY.SubItems(4).Text = itmX.SubItems(3).Text
                            itmY.SubItems(5).Text = itmX.SubItems(4).Text
                            itmY.SubItems(6).Text = itmX.SubItems(5).Text
                            itmY.SubItems(7).Text = itmX.SubItems(6).Text
                            itmY.SubItems(8).Text = itmX.SubItems(7).Text
                            itmY.SubItems(9).Text = itmX.SubItems(8).Text
                            itmY.SubItems(10).Text = itmX.SubItems(9).Text
                            itmY.SubItems(11).Text = itmX.SubItems(10).Text
                            itmY.SubItems(12).Text = itmX.SubItems(11).Text
                        End If
                    End If
                    itmX = Nothing
                    ' Only the job updated is logged, once.
                    Try
                        ' The row is looked up again because itmX was just cleared.
                        Database.UpdateJobLog(grdPrinterQueue.FindItemWithText(jobID, False, 0, False), "Update", cmbServer.Text, cmbQueues.Text)
                    Catch
                    End Try
                End If
            Next
            ' Errors anywhere in this method are swallowed and it still returns True.
            myPrintQueue.Dispose() : myPrintServer.Dispose()
        Catch ex As Exception
        End Try

        Return True
    End Function

    Function DeletedJob(ByVal jobID As String)
        Try
            ' Logging comes before removal because the log receives the row found by id, which no
            ' longer exists afterwards.
            Database.UpdateJobLog(grdPrinterQueue.FindItemWithText(jobID, False, 0, False), "Removed", cmbServer.Text, cmbQueues.Text)
        Catch ex As Exception
        End Try

        Try
            ' remove from printer queue
            If grdPrinterQueue.Items.Count > 0 Then
                If Not IsNothing(grdPrinterQueue.FindItemWithText(jobID, False, 0, False)) Then
                    ' The lookup runs twice: once to test for a match and once to remove it.
                    grdPrinterQueue.FindItemWithText(jobID, False, 0, False).Remove()
                End If
            End If

            ' Remove from my queue
            grdMyQueue.Refresh()
            If grdMyQueue.Items.Count > 0 Then
                If Not IsNothing(grdMyQueue.FindItemWithText(jobID, False, 0, False)) Then
                    ' A job may be listed in grdMyQueue as well and must be removed there too.
                    grdMyQueue.FindItemWithText(jobID, False, 0, False).Remove()
                End If
            End If

            ' If we are deleting my job
            ' pause the queue.
            If chkAutoQueue.Checked = True And MyJob.Text = jobID Then
                ' When the deleted job was the one in MyJob.Text, MyJob is cleared and the whole
                ' queue is paused, so no other job starts until one is chosen again.
                MyJob.Text = ""
                Dim myPrintServer As New PrintServer("\\" & cmbServer.Text)
                Dim myPrintQueue As New PrintQueue(myPrintServer, cmbQueues.Text, 1, PrintSystemDesiredAccess.AdministratePrinter)
                If myPrintQueue.IsPaused = False Then
                    myPrintQueue.Pause()
                End If
                myPrintQueue.Dispose() : myPrintServer.Dispose()
            End If
        Catch ex As Exception
            ' MyJob is cleared on any failure as well, so a failed pause still leaves no current
            ' job.
            MyJob.Text = ""
            Trace.TraceInformation("Deleted Job: " & ex.Message)
        End Try

        Return True
    End Function


End Class
