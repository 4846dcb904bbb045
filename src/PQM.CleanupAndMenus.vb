' Partial form logic for the printer queue window: a timer that prints or deletes listed jobs
' automatically, handlers that save cleanup options to the user settings, and menu commands that
' act on the selected jobs, the queue, or app-level dialogs and pages. Every path reads job data
' straight from the rows of grdPrinterQueue, using column 2 for status text, column 5 for a date,
' column 8 for a size and column 12 for a comment. The timer relies on the settings controls that
' the handlers below persist, and it only acts while chkAutoQueue is enabled.
Imports System.Data.OleDb
Imports System.Threading
Imports Microsoft.Win32
Imports System.Printing
Imports PrinterQueueWatch
Imports System.Drawing.Printing
Imports System.ComponentModel

Partial Public Class PQM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each tick. cmbCleanup picks Timed (act only in one chosen minute) or Automatic (act
    ''' every tick), and cmbCleanupMode picks Print or Delete. The same large/old filter is then
    ''' applied to each row. Any conversion or call failure aborts the rest of the pass and shows a
    ''' message box, so a bad row can raise a box on every tick.
    ''' </summary>
    Private Sub CleanupTimer_Tick(sender As System.Object, e As System.EventArgs) Handles CleanupTimer.Tick
        Try
            ' With auto-queue disabled the tick does nothing and leaves the timer running.
            If chkAutoQueue.Enabled = False Then Exit Sub
            ' Disabling the cleanup combo stops future ticks, but this tick still runs to
            ' completion.
            If cmbCleanup.Enabled = False Then CleanupTimer.Enabled = False
            ToolStripStatusCleanUp.Text = "Cleanup: " & cmbCleanup.Text
            Select Case cmbCleanup.Text
                Case "Timed"
                    ' Both sides are reduced to hour and minute before comparing. With a cleanup
                    ' time of 14:30, a tick at 14:30:15 matches and one at 14:31:00 does not, so
                    ' every tick inside the matching minute runs a pass.
                    If TimeValue(FormatDateTime(CleanupTime.Value, DateFormat.ShortTime)) = TimeValue(FormatDateTime(Now, DateFormat.ShortTime)) Then
                        Select Case cmbCleanupMode.Text
                            Case "Print"
                                For Each MyItem In grdPrinterQueue.Items
                                    With MyItem
                                        ' The Print mode skips rows already Queued, Printed or in
                                        ' Error, so finished or failed jobs are not sent again.
                                        If .SubItems(2).Text <> "Queued" And .SubItems(2).Text <> "Printed" And .SubItems(2).Text <> "Error" Then
                                            ' VB's And evaluates both operands, so with both
                                            ' filters on, CDbl and CDate run on every row. A
                                            ' non-numeric size or non-date text throws to the
                                            ' Catch below.
                                            If chkCleanupLarge.Checked And chkCleanupOld.Checked Then
                                                ' Old means submitted at or before now minus
                                                ' numCleanupOldTime minutes. With 30 at 10:00 the
                                                ' cutoff is 09:30, so a 09:20 job qualifies and a
                                                ' 09:45 job does not.
                                                If CDbl(.SubItems(8).Text) >= numCleanupLargeSize.Value And CDate(.SubItems(5).Text) <= DateAdd(DateInterval.Minute, -CDbl(numCleanupOldTime.Value), Now) Then
                                                    PrintJobs(MyItem)
                                                End If
                                            ElseIf chkCleanupLarge.Checked Then
                                                If CDbl(.SubItems(8).Text) >= numCleanupLargeSize.Value Then
                                                    PrintJobs(MyItem)
                                                End If
                                            ElseIf chkCleanupOld.Checked Then
                                                If CDate(.SubItems(5).Text) <= DateAdd(DateInterval.Minute, -CDbl(numCleanupOldTime.Value), Now) Then
                                                    PrintJobs(MyItem)
                                                End If
                                            Else
                                                PrintJobs(MyItem)
                                            End If
                                        End If
                                    End With
                                Next
                            Case "Delete"
                                For Each MyItem In grdPrinterQueue.Items
                                    With MyItem
                                        ' Delete mode skips only Queued rows, so Printed and Error
                                        ' rows are deleted too.
                                        If .SubItems(2).Text <> "Queued" Then
                                            If chkCleanupLarge.Checked And chkCleanupOld.Checked Then
                                                If CDbl(.SubItems(8).Text) >= numCleanupLargeSize.Value And CDate(.SubItems(5).Text) <= DateAdd(DateInterval.Minute, -CDbl(numCleanupOldTime.Value), Now) Then
                                                    DeleteJobs(MyItem)
                                                End If
                                            ElseIf chkCleanupLarge.Checked Then
                                                If CDbl(.SubItems(8).Text) >= numCleanupLargeSize.Value Then
                                                    DeleteJobs(MyItem)
                                                End If
                                            ElseIf chkCleanupOld.Checked Then
                                                If CDate(.SubItems(5).Text) <= DateAdd(DateInterval.Minute, -CDbl(numCleanupOldTime.Value), Now) Then
                                                    DeleteJobs(MyItem)
                                                End If
                                            Else
                                                DeleteJobs(MyItem)
                                            End If
                                        End If
                                    End With

                                Next
                        End Select
                    End If

                ' Automatic repeats the Timed logic without the clock check, acting on every tick.
                Case "Automatic"
                    Select Case cmbCleanupMode.Text
                        Case "Print"
                            For Each MyItem In grdPrinterQueue.Items
                                With MyItem
                                    If .SubItems(2).Text <> "Queued" And .SubItems(2).Text <> "Printed" And .SubItems(2).Text <> "Error" Then
                                        If chkCleanupLarge.Checked And chkCleanupOld.Checked Then
                                            If CDbl(.SubItems(8).Text) >= numCleanupLargeSize.Value And CDate(.SubItems(5).Text) <= DateAdd(DateInterval.Minute, -CDbl(numCleanupOldTime.Value), Now) Then
                                                PrintJobs(MyItem)
                                            End If
                                        ElseIf chkCleanupLarge.Checked Then
                                            If CDbl(.SubItems(8).Text) >= numCleanupLargeSize.Value Then
                                                PrintJobs(MyItem)
                                            End If
                                        ElseIf chkCleanupOld.Checked Then
                                            If CDate(.SubItems(5).Text) <= DateAdd(DateInterval.Minute, -CDbl(numCleanupOldTime.Value), Now) Then
                                                PrintJobs(MyItem)
                                            End If
                                        Else
                                            PrintJobs(MyItem)
                                        End If
                                    End If
                                End With
                            Next
                        Case "Delete"
                            For Each MyItem In grdPrinterQueue.Items
                                With MyItem
                                    ' As in Timed mode, only Queued rows are protected from
                                    ' deletion.
                                    If .SubItems(2).Text <> "Queued" Then
                                        If chkCleanupLarge.Checked And chkCleanupOld.Checked Then
                                            If CDbl(.SubItems(8).Text) >= numCleanupLargeSize.Value And CDate(.SubItems(5).Text) <= DateAdd(DateInterval.Minute, -CDbl(numCleanupOldTime.Value), Now) Then
                                                DeleteJobs(MyItem)
                                            End If
                                        ElseIf chkCleanupLarge.Checked Then
                                            If CDbl(.SubItems(8).Text) >= numCleanupLargeSize.Value Then
                                                DeleteJobs(MyItem)
                                            End If
                                        ElseIf chkCleanupOld.Checked Then
                                            If CDate(.SubItems(5).Text) <= DateAdd(DateInterval.Minute, -CDbl(numCleanupOldTime.Value), Now) Then
                                                DeleteJobs(MyItem)
                                            End If
                                        Else
                                            DeleteJobs(MyItem)
                                        End If
                                    End If
                                End With
                            Next
                    End Select
            End Select
        Catch ex As Exception
            ' The message uses the form caption as title and blocks the UI thread until dismissed.
            MsgBox("Cleanup: " & ex.Message, MsgBoxStyle.Critical, Text)
        End Try
    End Sub

    ''' <summary>
    ''' Each cleanup option is written to My.Settings as soon as it changes, so the timer and later
    ''' runs see the same values.
    ''' </summary>
    Private Sub chkCleanupOld_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCleanupOld.CheckedChanged
        My.Settings.CleanupOld = chkCleanupOld.Checked
    End Sub

    Private Sub chkCleanupLarge_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCleanupLarge.CheckedChanged
        My.Settings.CleanupLarge = chkCleanupLarge.Checked
    End Sub

    Private Sub numCleanupOldTime_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numCleanupOldTime.ValueChanged
        ' CInt rounds any fractional minutes from the numeric control to a whole number.
        My.Settings.CleanupOldTime = CInt(numCleanupOldTime.Value)
    End Sub

    Private Sub numCleanupLargeSize_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numCleanupLargeSize.ValueChanged
        ' The size threshold is saved as an integer, though the timer compares it against column 8
        ' as a Double.
        My.Settings.CleanupLargeSize = CInt(numCleanupLargeSize.Value)
    End Sub

    Private Sub ResumePrinterToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ResumePrinterToolStripMenuItem.Click
        ' Printer-level commands need a queue chosen in cmbQueues; with none selected the click is
        ' ignored.
        If cmbQueues.Text <> "" Then
            ResumePrinter()
        End If
    End Sub

    Private Sub PausePrinterToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PausePrinterToolStripMenuItem.Click
        If cmbQueues.Text <> "" Then
            PausePrinter()
        End If
    End Sub

    Private Sub ResumeJobToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ResumeJobToolStripMenuItem.Click
        ' Acts on every selected row, passing the row's first-column text as the job identifier
        ' and logging each action against the current server and queue.
        For Each MyItem In grdPrinterQueue.SelectedItems
            ResumeJob(MyItem.Text)
            UpdateJobLog(MyItem, "Resumed", cmbServer.Text, cmbQueues.Text)
        Next
    End Sub

    Private Sub PauseJobToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PauseJobToolStripMenuItem.Click
        For Each MyItem In grdPrinterQueue.SelectedItems
            PauseJob(MyItem.Text)
            UpdateJobLog(MyItem, "Cancel", cmbServer.Text, cmbQueues.Text)
        Next
    End Sub

    Private Sub PrintJobToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintJobToolStripMenuItem.Click
        ' When payments are on and auto-queue is checked, printing goes through the Payment dialog
        ' instead of releasing the selected rows here. NewPayment is called first so the dialog
        ' opens prepared for a new payment.
        If cmbPayments.Text <> "Off" And cmbPayments.Text <> "" And chkAutoQueue.Checked Then
            Payment.NewPayment()
            Payment.ShowDialog()
        Else
            ' Without payment handling, each selected row is printed directly.
            For Each MyItem In grdPrinterQueue.SelectedItems
                PrintJobs(MyItem)
            Next
        End If
    End Sub

    Private Sub DeleteJobToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteJobToolStripMenuItem.Click
        ' Deletes each selected row with no confirmation or status check, unlike the timer's
        ' Delete mode, which protects Queued rows.
        For Each MyItem In grdPrinterQueue.SelectedItems
            DeleteJobs(MyItem)
        Next
    End Sub

    Private Sub AddCommentToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AddCommentToolStripMenuItem.Click
        ' One comment is prompted once and applied to every selected row.
        Dim cmt As String = InputBox("Print Job Comment:", Text)
        For Each Item In grdPrinterQueue.SelectedItems
            Try
                With Item
                    ' A row with exactly 12 subitems has no comment column yet, so one is appended
                    ' to become index 12. Otherwise index 12 is overwritten. A row with fewer than
                    ' 12 subitems throws, and that is caught for that row alone.
                    If Item.subitems.Count = 12 Then
                        Item.subitems.add(12).text = cmt
                    Else
                        Item.SubItems(12).Text = cmt
                    End If

                End With
                ' The log call runs only after the comment is stored, so a failed row is not
                ' logged.
                UpdateJobLog(Item, "Comments", cmbServer.Text, cmbQueues.Text)
            Catch ex As Exception
                MsgBox("Add Comment: " & ex.Message, MsgBoxStyle.Critical, Text)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Removes rows from the user's own list (grdMyQueue), never touching the row equal to MyJob.
    ''' Each removal is logged as Cancel against the printer-queue row with the exact same
    ''' first-column text.
    ''' </summary>
    Private Sub RemoveJobToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RemoveJobToolStripMenuItem.Click
        Try
            For Each MyItem In grdMyQueue.SelectedItems
                If MyItem.text <> MyJob.Text Then
                    ' Exact, case-insensitive match on the item text only (no prefix, no
                    ' subitems), searching from the first row.
                    Dim PrinterQueueItem As ListViewItem = grdPrinterQueue.FindItemWithText(MyItem.text, False, 0, False)
                    UpdateJobLog(PrinterQueueItem, "Cancel", cmbServer.Text, cmbQueues.Text)
                    MyItem.Remove()
                End If
            Next
        Catch ex As Exception
            MsgBox("My Queue Remove Job: " & ex.Message, MsgBoxStyle.Critical, Text)
        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closes every form and ends the message loop.
        Application.Exit()
    End Sub

    Private Sub LicenceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LicenceToolStripMenuItem.Click
        ' Shown modally, so the main form waits until the dialog closes.
        Licence.ShowDialog()
    End Sub

    Private Sub DatabaseToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DatabaseToolStripMenuItem.Click
        DBsettings.ShowDialog()
    End Sub

    Private Sub SupportToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles SupportToolStripMenuItem1.Click
        ' Opens the address in the system's default browser.
        System.Diagnostics.Process.Start("http://www.vendor.example/jm/support")
    End Sub

    Private Sub DocumentationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DocumentationToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/jm/component/content/article/61-user-guides/331-pqm-user-guide")
    End Sub

    Private Sub WwwtordavexnameToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles WwwtordavexnameToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/")
    End Sub

    Private Sub BackupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BackupToolStripMenuItem.Click
        ' Backup and restore are delegated entirely to BackupSettings and RestoreSettings.
        BackupSettings()
    End Sub

    Private Sub RestoreToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RestoreToolStripMenuItem.Click
        RestoreSettings()
    End Sub

End Class
