' Runs the form's AutoQueue and printer monitoring. Checking the monitor box registers the chosen
' printer with the monitor component, loads its jobs and opens the database. Checking AutoQueue
' pauses the printer and its waiting jobs. AutoQueueTimer then releases the My Queue rows one at a
' time, keeping the released job's id in MyJob and counting ticks between queue scans in
' AutoQueueCheck. Unchecking the monitor also stops AutoQueue, and the two handlers check each
' other again when the user keeps pending actions. The cleanup and payment handlers validate or
' show their settings.
Imports System.Threading
Imports PrinterQueueWatch.PrinterMonitor
Imports System.DirectoryServices

Partial Public Class PQM
    Inherits System.Windows.Forms.Form

    'DECLARATIONS

    Private Sub txtPaymentsColor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaymentsColor.LostFocus
        ' Only a failed parse does anything: after the message the box is reset to 0.00. The
        ' parsed value is not kept, so other code must read the text again.
        Dim colorCost As Double = 0
        If (Double.TryParse(txtPaymentsColor.Text, colorCost)) Then
        Else
            MsgBox("Invalid Color Cost", MsgBoxStyle.Critical, Me.Text)
            txtPaymentsColor.Text = "0.00"
        End If
    End Sub

    Private Sub txtPaymentsBW_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaymentsBW.LostFocus
        ' Same rule as the color cost: an entry that does not parse becomes 0.00.
        Dim bwCost As Double = 0
        If (Double.TryParse(txtPaymentsBW.Text, bwCost)) Then
        Else
            MsgBox("Invalid BW Cost", MsgBoxStyle.Critical, Me.Text)
            txtPaymentsBW.Text = "0.00"
        End If
    End Sub

    Private Sub chkAutoQueue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoQueue.CheckedChanged
        'Private FIFO Queue

        Try
            If chkAutoQueue.Checked = True Then 'STARTING AUTOQUEUE
                ToolStripStatusCleanUp.Visible = True
                ToolStripStatusCleanUp.Text = "Cleanup: " & cmbCleanup.Text
                ToolStripStatusPayment.Visible = True
                ToolStripStatusPayment.Text = "Payments: " & cmbPayments.Text

                ResumePrinterToolStripMenuItem.Visible = False
                PausePrinterToolStripMenuItem.Visible = False
                ToolStripMenuPrinterLine.Visible = False
                ResumeJobToolStripMenuItem.Visible = False
                PauseJobToolStripMenuItem.Visible = False
                PrintJobToolStripMenuItem.Visible = True

                grpCleanup.Enabled = True
                grpPayments.Enabled = True
                btnPausePrinter.Enabled = False
                btnResumePrinter.Enabled = False
                ' The server name gets two leading backslashes to form a UNC name, and the queue
                ' is opened with administrate rights. Pausing it first keeps anything from
                ' printing until the timer releases a job.
                Dim myServer As New System.Printing.PrintServer("\\" & cmbServer.Text)
                Dim myQueue As New System.Printing.PrintQueue(myServer, cmbQueues.Text, 1, System.Printing.PrintSystemDesiredAccess.AdministratePrinter)
                If myQueue.IsPaused = False Then
                    myQueue.Pause()
                End If

                'FIX for manually paused jobs in the queue.  XP and 7 handle this differently.
                For Each Job As System.Printing.PrintSystemJobInfo In myQueue.GetPrintJobInfoCollection
                    ' VB compares left to right, so each test reads (status = X) = False. A job is
                    ' paused unless its status is exactly Paused, Printed or Paused plus Printed;
                    ' a combined flag such as Paused with Spooling equals none of them, so Pause
                    ' is called on it too.
                    If Job.JobStatus = System.Printing.PrintJobStatus.Paused = False And Job.JobStatus = System.Printing.PrintJobStatus.Printed = False And Job.JobStatus = System.Printing.PrintJobStatus.Paused + System.Printing.PrintJobStatus.Printed = False Then
                        Job.Pause()
                    End If
                Next
                ' Both handles are released here, and the timer opens its own each time it scans.
                myQueue.Dispose() : myServer.Dispose()

                AutoQueueTimer.Enabled = True
                ' The row "0" has no action column. If it sits at index 0 when the timer takes it,
                ' MyJob becomes "0" and reading SubItems(1) throws, so the timer's inner catch
                ' removes the row.
                grdMyQueue.Items.Add("0")
                QueueTabs.SelectedTab = TabMyQueue
                QueueTabs.SelectedTab = TabPrintQueue
            Else 'STOPPING AUTOQUEUE
                ' Stopping makes no print queue call, so the printer and the jobs paused at start
                ' stay paused.
                If grdMyQueue.Items.Count > 0 Then
                    ' Nothing has changed yet, so Checked is set back to True without running the
                    ' start branch again, which would pause the printer and the released job.
                    If MsgBox("Your My Queue contains pending actions." & vbCrLf & "Are you sure you want to clear these?", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                        RemoveHandler chkAutoQueue.CheckedChanged, AddressOf chkAutoQueue_CheckedChanged
                        chkAutoQueue.Checked = True
                        AddHandler chkAutoQueue.CheckedChanged, AddressOf chkAutoQueue_CheckedChanged
                        ' When this handler was reached through the monitor's uncheck branch,
                        ' checking the monitor box again restarts monitoring.
                        chkMonitor.Checked = True
                        Exit Sub
                    Else
                        'Clear grdMyQueue
                        grdMyQueue.Items.Clear()
                    End If
                End If
                ToolStripStatusCleanUp.Visible = False
                ToolStripStatusPayment.Visible = False

                ResumePrinterToolStripMenuItem.Visible = True
                PausePrinterToolStripMenuItem.Visible = True
                ToolStripMenuPrinterLine.Visible = True
                ResumeJobToolStripMenuItem.Visible = True
                PauseJobToolStripMenuItem.Visible = True
                PrintJobToolStripMenuItem.Visible = False

                grpCleanup.Enabled = False
                grpPayments.Enabled = False
                btnPausePrinter.Enabled = True
                btnResumePrinter.Enabled = True
                AutoQueueTimer.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("AutoQueue: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

        ' Runs after both branches and after a caught error, but not after the No answer, which
        ' exits first.
        SaveSettings("All")
    End Sub

    'TIMERS
    Private Sub AutoQueueTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoQueueTimer.Tick
        Try
            grdMyQueue.Refresh()
            Dim myQueueCount As Integer
            ' Row 0 is the action in progress, so Queued counts the rest: four rows show Queued:
            ' 3, and one row or none show 0.
            If grdMyQueue.Items.Count > 1 Then
                myQueueCount = grdMyQueue.Items.Count - 1
            End If

            QueuedJobs.Text = "Queued: " & myQueueCount

            ' A new action starts only when no job is current. Its id goes into MyJob before the
            ' action is read, so a failure further down still leaves MyJob set.
            If MyJob.Text = "" And grdMyQueue.Items.Count > 0 Then
                Try
                    MyJob.Text = grdMyQueue.Items(0).Text
                    If grdMyQueue.Items(0).SubItems(1).Text = "Print" Then
                        UpdateJobLog(grdPrinterQueue.FindItemWithText(grdMyQueue.Items(0).Text, False, 0, False), "Resumed", cmbServer.Text, cmbQueues.Text)
                        ResumeJob(grdMyQueue.Items(0).Text)
                    ElseIf grdMyQueue.Items(0).SubItems(1).Text = "Delete" Then
                        UpdateJobLog(grdPrinterQueue.FindItemWithText(grdMyQueue.Items(0).Text, False, 0, False), "Deleted", cmbServer.Text, cmbQueues.Text)
                        DeleteJob(grdMyQueue.Items(0).Text)
                    End If
                    ' Runs for any action text, so a row that is neither Print nor Delete still
                    ' resumes the printer.
                    ResumePrinter()
                Catch
                    ' Any failure while starting drops row 0, so a bad row is skipped instead of
                    ' being retried on every tick.
                    If grdMyQueue.Items.Count = 1 Then
                        grdMyQueue.Items.Clear()
                    Else
                        grdMyQueue.Items.RemoveAt(0)
                    End If
                End Try
            ElseIf MyJob.Text <> "" And AutoQueueCheck > 3 Then
                ' While it is 3 or less, AutoQueueCheck goes up by one on each tick, so with a job
                ' current the queue is scanned on every fifth tick. The counts 0, 1, 2 and 3 reach
                ' 4 over four ticks, and the fifth tick resets the count and scans.
                AutoQueueCheck = 0
                Dim myServer As New System.Printing.PrintServer("\\" & cmbServer.Text)
                Dim myQueue As New System.Printing.PrintQueue(myServer, cmbQueues.Text, 1, System.Printing.PrintSystemDesiredAccess.AdministratePrinter)
                Dim CurrentJob As Boolean = False
                ' The status must equal Printed, Printed plus Paused or Error exactly. A job still
                ' spooling or printing leaves CurrentEnded False, and the timer waits for a later
                ' scan.
                Dim CurrentEnded As Boolean = False
                For Each Job As System.Printing.PrintSystemJobInfo In myQueue.GetPrintJobInfoCollection
                    If Job.JobIdentifier = MyJob.Text Then CurrentJob = True
                    ' Only the released job's own printed or error state ends it.
                    If Job.JobIdentifier = MyJob.Text And (Job.JobStatus = System.Printing.PrintJobStatus.Printed Or Job.JobStatus = System.Printing.PrintJobStatus.Printed + System.Printing.PrintJobStatus.Paused Or Job.JobStatus = System.Printing.PrintJobStatus.Error) Then CurrentEnded = True
                Next
                myQueue.Dispose() : myServer.Dispose()
                ' A job that is no longer listed is handed to DeletedJob, and its My Queue row is
                ' not removed here. Both outcomes pause the printer again before the next row is
                ' started.
                If CurrentJob = False Then
                    DeletedJob(MyJob.Text)
                    PausePrinter()
                    MyJob.Text = ""
                ElseIf CurrentJob = True And CurrentEnded = True Then
                    ' Removes the finished job's row by its id, with a whole-text match starting
                    ' from index 0.
                    grdMyQueue.FindItemWithText(MyJob.Text, False, 0, False).Remove()
                    PausePrinter()
                    MyJob.Text = ""
                End If
            ElseIf MyJob.Text <> "" Then
                AutoQueueCheck += 1
            Else
                ' With no job and no rows, the printer is paused on every tick, which holds it
                ' between actions.
                PausePrinter()
                MyJob.Text = ""
            End If
        Catch ex As Exception
            ' Errors are swallowed so the timer keeps running, and the next tick works from
            ' whatever state was reached.
            grdMyQueue.Refresh()
        End Try
    End Sub

    'CHECKBOXES
    Private Sub chkMonitor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMonitor.CheckedChanged
        Try
            ' txtShare is tested only after LoadShare has run.
            LoadShare()
            If cmbQueues.Text = "" Then
                If chkMonitor.Checked = True Then
                    MsgBox("No printer selected.", MsgBoxStyle.Exclamation, Me.Text)
                End If
                ' When the box was checked, setting it to False runs this handler once more. That
                ' second run shows no message and exits the same way, so ClearPrinter runs twice
                ' and neither run reaches SaveSettings.
                chkMonitor.Checked = False
                ClearPrinter()
                Exit Sub
            End If

            If txtShare.Text = "" Then
                If chkMonitor.Checked = True Then
                    MsgBox("This printer is not a network printer.", MsgBoxStyle.Exclamation, Me.Text)
                End If
                chkMonitor.Checked = False
                ClearPrinter()
                Exit Sub
            End If

            Dim PrinterShare As String
            ' On the server itself the queue name is used. From another machine the share name is
            ' given to AddPrinter and RemovePrinter.
            If My.Computer.Name = cmbServer.Text Then
                PrinterShare = cmbQueues.Text
            Else
                PrinterShare = txtShare.Text
            End If

            If chkMonitor.Checked = True Then
                ' DoEvents and Refresh repaint the form before the slower printer and job loading
                ' calls.
                System.Windows.Forms.Application.DoEvents()
                Refresh()
                PrinterMonitorComponent1.AddPrinter(PrinterShare)
                cmbQueues.Enabled = False
                cmbServer.Enabled = False
                btnLoadServers.Enabled = False
                btnLoadJobs.Enabled = False
                btnLoadQueues.Enabled = False
                grpPrinterInfo.Enabled = True
                chkAutoQueue.Enabled = True
                ToolStripMenuJobLine.Visible = True
                AddCommentToolStripMenuItem.Visible = True
                System.Windows.Forms.Application.DoEvents()
                Refresh()
                LoadJobs()
                OpenDB()
            Else
                System.Windows.Forms.Application.DoEvents()
                Refresh()
                ' RemovePrinter and Disconnect run before AutoQueue is stopped. If the user keeps
                ' pending actions, monitoring comes back only because the AutoQueue handler checks
                ' this box again.
                PrinterMonitorComponent1.RemovePrinter(PrinterShare)
                PrinterMonitorComponent1.Disconnect()
                cmbQueues.Enabled = True
                cmbServer.Enabled = True
                grpPrinterInfo.Enabled = False
                btnLoadServers.Enabled = True
                btnLoadJobs.Enabled = True
                btnLoadQueues.Enabled = True
                ' Unchecking runs the AutoQueue stop branch. That may prompt and check both boxes
                ' again, and then monitoring goes on as it was.
                chkAutoQueue.Checked = False
                If chkAutoQueue.Checked = True Then Exit Sub
                chkAutoQueue.Enabled = False
                ToolStripMenuJobLine.Visible = False
                AddCommentToolStripMenuItem.Visible = False
                grdPrinterQueue.Items.Clear()
                ClearPrinter()
                CloseDB()
            End If
            ' Jobs settings are saved only when no error occurs. The Monitor save below also runs
            ' after a caught error, but not after an Exit Sub.
            SaveSettings("Jobs")
        Catch ex As Exception
            MsgBox("Enable Monitor: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
        SaveSettings("Monitor")
    End Sub

    Private Sub cmbCleanup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCleanup.SelectedIndexChanged
        ' Timed and Automatic both run CleanupTimer and show the age and size options, and only
        ' Timed shows the time picker. Any other text stops the timer and hides all of these.
        If cmbCleanup.Text = "Timed" Then
            CleanupTime.Visible = True
            CleanupTimer.Enabled = True
            chkCleanupOld.Visible = True
            numCleanupOldTime.Visible = True
            chkCleanupLarge.Visible = True
            numCleanupLargeSize.Visible = True
        ElseIf cmbCleanup.Text = "Automatic" Then
            CleanupTime.Visible = False
            CleanupTimer.Enabled = True
            chkCleanupOld.Visible = True
            numCleanupOldTime.Visible = True
            chkCleanupLarge.Visible = True
            numCleanupLargeSize.Visible = True
        Else
            CleanupTime.Visible = False
            CleanupTimer.Enabled = False
            chkCleanupOld.Visible = False
            numCleanupOldTime.Visible = False
            chkCleanupLarge.Visible = False
            numCleanupLargeSize.Visible = False
        End If
        ' The status text is set whatever the choice, even while the label is hidden because
        ' AutoQueue is off.
        ToolStripStatusCleanUp.Text = "Cleanup: " & cmbCleanup.Text
    End Sub

    Private Sub CleanupTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CleanupTime.LostFocus
        ' The value goes into My.Settings only when the picker loses focus.
        My.Settings.CleanupTime = CleanupTime.Value
    End Sub
End Class
