' Runs job actions against the print queue chosen in cmbServer and cmbQueues, and stages job
' actions in a local list. ResumeJob, PauseJob and DeleteJob each open that queue with administer
' rights and act at once on the job whose identifier matches. PrintJobs and DeleteJobs copy a row
' from grdPrinterQueue into grdMyQueue with an action of Print or Delete and mark the source row
' Queued. When chkAutoQueue is unchecked, DeleteJobs cancels directly and then logs through
' Database.UpdateJobLog. ShowPrinterProperties passes a DEVMODE through the native printer
' properties dialog and writes the result back into the PrinterSettings.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.DirectoryServices
Imports System.Printing

Partial Public Class PQM
    Inherits System.Windows.Forms.Form

    'http://msdn.microsoft.com/en-us/library/ms644950(v=vs.85).aspx
    'https://learn.microsoft.com/en-us/dotnet/api/system.printing.printstatus
    'https://learn.microsoft.com/en-us/dotnet/api/system.printing.printsystemobjectattributes
    'https://msdn.microsoft.com/en-us/library/windows/desktop/cc244992.aspx?f=255&MSPPError=-2147217396

    'Required by the Windows Form Designer

    Public Function ResumeJob(jobID As String)
        Try
            ' With the "\\" UNC prefix, cmbServer.Text should hold a bare server name.
            Dim pServer As New PrintServer("\\" & cmbServer.Text)
            ' Opening the queue with AdministratePrinter access is what allows Resume, Pause and
            ' Cancel on another user's jobs. The 1 is the API version argument of this PrintQueue
            ' constructor.
            Dim pQueueOpen As PrintQueue = _
        New PrintQueue(pServer, cmbQueues.Text, 1, _
            PrintSystemDesiredAccess.AdministratePrinter)

            For Each p As PrintSystemJobInfo In pQueueOpen.GetPrintJobInfoCollection
                ' JobIdentifier is an Integer, so VB converts jobID to a number for this
                ' comparison. A non-numeric ID raises an error, which the Catch reports.
                If jobID = p.JobIdentifier Then
                    p.Resume()
                End If
            Next
            pQueueOpen.Dispose() : pServer.Dispose()
        Catch ex As Exception
            MsgBox("Resume Job: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

        ' The result is True even after the error box has been shown. Callers therefore cannot
        ' tell from it whether the resume succeeded.
        Return True
    End Function
    Public Function PauseJob(jobID As String)
        Try
            Dim pServer As New PrintServer("\\" & cmbServer.Text)
            Dim pQueueOpen As PrintQueue = _
        New PrintQueue(pServer, cmbQueues.Text, 1, _
            PrintSystemDesiredAccess.AdministratePrinter)

            For Each p As PrintSystemJobInfo In pQueueOpen.GetPrintJobInfoCollection
                If jobID = p.JobIdentifier Then
                    p.Pause()
                End If
            Next
            pQueueOpen.Dispose() : pServer.Dispose()
        Catch ex As Exception
            MsgBox("Pause Job: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
        Return True
    End Function
    Public Function DeleteJob(jobID As String)
        Try
            Dim pServer As New PrintServer("\\" & cmbServer.Text)
            Dim pQueueOpen As PrintQueue = _
        New PrintQueue(pServer, cmbQueues.Text, 1, _
            PrintSystemDesiredAccess.AdministratePrinter)

            For Each p As PrintSystemJobInfo In pQueueOpen.GetPrintJobInfoCollection
                If jobID = p.JobIdentifier Then
                    p.Cancel()
                End If
            Next
            pQueueOpen.Dispose() : pServer.Dispose()
        Catch ex As Exception
            MsgBox("Delete Job: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
            ' Of the three direct actions, only DeleteJob reports failure through its result.
            ' DeleteJobs relies on that to skip the log entry.
            Return False
        End Try
        Return True
    End Function
    Public Function PrintJobs(jobitem As ListViewItem)
        ' The first column of each row holds the job identifier. Every lookup below matches on it.
        Dim JobID As String = jobitem.Text
        grdPrinterQueue.Refresh()
        grdMyQueue.Refresh()

        Try
            Dim thisItem As New ListViewItem()
            Dim newitem As ListViewItem
            ' Arguments False, 0, False mean an exact match on the first column only, searching
            ' from the top. If no row matches, newitem is Nothing, and the next line throws into
            ' the Catch.
            newitem = grdPrinterQueue.FindItemWithText(JobID, False, 0, False)
            thisItem.Text = newitem.Text
            ' Add(String) creates the subitem with that text, and .Text then overwrites it, so the
            ' string argument never shows. Inserting the action at index 1 shifts each copied
            ' column up by one. For example, source SubItems(1), the name, lands at index 2.
            thisItem.SubItems.Add("MyAction").Text = "Print"
            thisItem.SubItems.Add("MyName").Text = newitem.SubItems.Item(1).Text
            thisItem.SubItems.Add("MyStatus").Text = newitem.SubItems.Item(2).Text
            thisItem.SubItems.Add("MyUser").Text = newitem.SubItems.Item(3).Text
            thisItem.SubItems.Add("MyComputer").Text = newitem.SubItems.Item(4).Text
            thisItem.SubItems.Add("MySubmitted").Text = newitem.SubItems.Item(5).Text
            thisItem.SubItems.Add("MyPages").Text = newitem.SubItems.Item(6).Text
            thisItem.SubItems.Add("MyCopies").Text = newitem.SubItems.Item(7).Text
            thisItem.SubItems.Add("MySize").Text = newitem.SubItems.Item(8).Text
            thisItem.SubItems.Add("MyPriority").Text = newitem.SubItems.Item(9).Text
            thisItem.SubItems.Add("MyDuplex").Text = newitem.SubItems.Item(10).Text
            thisItem.SubItems.Add("MyColor").Text = newitem.SubItems.Item(11).Text
            ' There are three cases. An empty list or a job not yet listed gets the new row. A job
            ' already listed keeps its row and only has its action set to Print.
            If grdMyQueue.Items.Count = 0 Then
                grdMyQueue.Items.Add(thisItem)
                ' Index 2 of the printer-queue row is its status column.
                jobitem.SubItems(2).Text = "Queued"
            Else
                If IsNothing(grdMyQueue.FindItemWithText(JobID, False, 0, False)) Then
                    grdMyQueue.Items.Add(thisItem)
                    jobitem.SubItems(2).Text = "Queued"
                Else
                    ' MyJob holds the job treated as current. Its staged row is left alone, and
                    ' the source row is then not marked Queued.
                    If MyJob.Text <> jobitem.Text And grdMyQueue.Items.Count > 0 Then
                        grdMyQueue.FindItemWithText(JobID, False, 0, False).SubItems.Item(1).Text = "Print"
                        jobitem.SubItems(2).Text = "Queued"
                    End If
                End If
            End If
            newitem = Nothing
        Catch ex As Exception
            MsgBox("Queue Print Job: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
        grdMyQueue.Refresh()
        Return True
    End Function
    Public Function DeleteJobs(jobitem As ListViewItem)
        Dim JobID As String = jobitem.Text
        grdPrinterQueue.Refresh()
        grdMyQueue.Refresh()

        If chkAutoQueue.Checked = False Then
            ' This branch has no Try. A missing row or a failed log write therefore raises to the
            ' caller, although DeleteJob handles its own errors; a job it failed to cancel is not
            ' logged as deleted.
            If DeleteJob(grdPrinterQueue.FindItemWithText(JobID, False, 0, False).Text) Then
                ' The row itself, not the ID string, is handed to the log together with the server
                ' and queue names in use.
                Database.UpdateJobLog(jobitem, "Deleted", cmbServer.Text, cmbQueues.Text)
            End If
        Else
            Try
                Dim thisItem As New ListViewItem()
                Dim newitem As ListViewItem
                newitem = grdPrinterQueue.FindItemWithText(JobID, False, 0, False)
                thisItem.Text = newitem.Text
                thisItem.SubItems.Add("MyAction").Text = "Delete"
                thisItem.SubItems.Add("MyName").Text = newitem.SubItems.Item(1).Text
                thisItem.SubItems.Add("MyStatus").Text = newitem.SubItems.Item(2).Text
                thisItem.SubItems.Add("MyUser").Text = newitem.SubItems.Item(3).Text
                thisItem.SubItems.Add("MyComputer").Text = newitem.SubItems.Item(4).Text
                thisItem.SubItems.Add("MySubmitted").Text = newitem.SubItems.Item(5).Text
                thisItem.SubItems.Add("MyPages").Text = newitem.SubItems.Item(6).Text
                thisItem.SubItems.Add("MyCopies").Text = newitem.SubItems.Item(7).Text
                thisItem.SubItems.Add("MySize").Text = newitem.SubItems.Item(8).Text
                thisItem.SubItems.Add("MyPriority").Text = newitem.SubItems.Item(9).Text
                thisItem.SubItems.Add("MyDuplex").Text = newitem.SubItems.Item(10).Text
                thisItem.SubItems.Add("MyColor").Text = newitem.SubItems.Item(11).Text

                ' The same three cases apply as in PrintJobs, but with the action Delete.
                If grdMyQueue.Items.Count = 0 Then
                    grdMyQueue.Items.Add(thisItem)
                Else
                    If IsNothing(grdMyQueue.FindItemWithText(JobID, False, 0, False)) Then
                        grdMyQueue.Items.Add(thisItem)
                    Else
                        If MyJob.Text <> JobID Then
                            grdMyQueue.FindItemWithText(JobID, False, 0, False).SubItems.Item(1).Text = "Delete"
                        End If
                    End If
                End If
                ' Unlike PrintJobs, this marks the row Queued in every case, including when the
                ' existing entry matched MyJob and was left unchanged.
                jobitem.SubItems(2).Text = "Queued"
                newitem = Nothing
            Catch ex As Exception
                MsgBox("Queue Delete Job: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
            End Try
        End If
        Return True
    End Function
    '<summary>
    'Shows the Windows Form dialog for the print server share
    '</summary>
    '<param name="Settings">PrinterSettings class for selected printer</param>
    Public Sub ShowPrinterProperties(Settings As PrinterSettings)
        ' GetHdevmode returns a new global memory handle to a copy of the DEVMODE, which the
        ' caller must free. GlobalLock turns that handle into a usable pointer.
        Dim devMode As IntPtr = Settings.GetHdevmode(Settings.DefaultPageSettings)
        Dim modeSettings As IntPtr = GlobalLock(devMode)
        ' The same buffer is passed as input and output. With DM_IN_PROMPT the dialog is shown,
        ' and the user's choices are written back into that buffer.
        DocumentProperties(Me.Handle, IntPtr.Zero, Settings.PrinterName, modeSettings, modeSettings, DM_IN_BUFFER Or DM_OUT_BUFFER Or DM_IN_PROMPT)

        ' The buffer is unlocked before it is handed back to the managed settings.
        GlobalUnlock(devMode)

        ' SetHdevmode copies the DEVMODE into both the printer settings and the default page
        ' settings. Both are needed so that page-level values such as orientation also take
        ' effect.
        Settings.SetHdevmode(devMode)
        Settings.DefaultPageSettings.SetHdevmode(devMode)

        ' Both SetHdevmode calls have taken their copies, so the handle from GetHdevmode can be
        ' freed without affecting the settings.
        GlobalFree(devMode)
    End Sub

    Private Sub btnPrintProperty_Click(sender As Object, e As EventArgs) Handles btnPrintProperty.Click
        Dim pInfo As New PrintDocument()
        ' The share text becomes the printer name, so the dialog opens for whatever printer that
        ' text resolves to.
        pInfo.PrinterSettings.PrinterName = txtShare.Text
        ShowPrinterProperties(pInfo.PrinterSettings)
    End Sub

    Private Sub cmbPayments_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPayments.SelectedIndexChanged
        '<summary>
        'This routine will adjust the screen based on the selected payment method
        '</summary>
        If cmbPayments.Text <> "" And cmbPayments.Text <> "Off" Then
            ' Any selection other than blank or "Off" shows the cost fields and the two payment
            ' options.
            txtPaymentsBW.Visible = True
            txtPaymentsColor.Visible = True
            lblCostBW.Visible = True
            lblCostColor.Visible = True
            chkPaymentRequireCustomer.Visible = True
            chkPaymentRoundCash.Visible = True
        Else
            txtPaymentsBW.Visible = False
            txtPaymentsColor.Visible = False
            lblCostBW.Visible = False
            lblCostColor.Visible = False
            chkPaymentRequireCustomer.Visible = False
            chkPaymentRoundCash.Visible = False
        End If
        ' The status bar always reflects the selection, for example "Payments: Off" or "Payments:
        ' " when nothing is chosen.
        ToolStripStatusPayment.Text = "Payments: " & cmbPayments.Text
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The designer container exists only when the form holds components that need
            ' disposal.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in the Finally block means the base form is disposed even if disposing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
