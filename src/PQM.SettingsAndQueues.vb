' Restores, saves, backs up and restores the user's settings, lists the print queues and jobs on a
' print server, and wires the form's buttons and list events. PRO runs at load and after a
' restore: it sets defaults, then, when ValidateLicence passes, enables extra menus and tabs and
' copies saved settings into the controls, grid layouts and window size; otherwise it disables
' those parts and only loads queues. SaveSettings writes the settings back in stages and saves
' after each, so a named stage stops early. Queue and job loading open a PrintServer on "\\" plus
' the server combo text; LoadQueues fills cmbQueues, and LoadJobs fills grdPrinterQueue and calls
' LoadShare, which calls UpdatePrinter. Backup and restore copy the per-user config file, and a
' restore reloads the settings and runs PRO again.
#Region " IMPORTS "

Option Explicit On
Imports PrinterQueueWatch
Imports System.Threading
Imports System.Data.SqlClient
Imports SortOrder = System.Windows.Forms.SortOrder
Imports System.Printing
Imports System.IO
Imports System.Drawing.Printing
Imports System.Configuration

Imports System
Imports System.DirectoryServices
Imports System.Security.Principal
Imports System.Windows.Forms


#End Region

Partial Public Class PQM
    Inherits System.Windows.Forms.Form

#Region " Startup "

    Public Function PRO()
        ' Under On Error Resume Next, any failing statement, such as a conversion of a stored
        ' setting or an index past the end of a split array, is skipped and the next one runs. The
        ' function has no declared type, so it returns a boxed Boolean. It is False only when
        ' CheckForDBDriver fails in the licensed branch.
        On Error Resume Next
        ' Defaults are set first, so any setting that is left blank keeps these texts.
        cmbCleanup.Text = "Off"
        cmbCleanupMode.Text = "Delete"
        cmbPayments.Text = "Off"

        If ValidateLicence(My.Settings.Licence, My.Settings.OldLicence) Then
            DatabaseToolStripMenuItem.Enabled = True
            FavoritesToolStripMenuItem.Enabled = True
            ReportsToolStripMenuItem.Enabled = True

            ' Status strip item 7 and tab pages 3 and 4 are picked by position, so reordering them
            ' in the designer changes which parts the licence switches on.
            StatusStrip.Items(7).Visible = True

            AddCommentToolStripMenuItem.Enabled = True

            QueueTabs.TabPages(3).Enabled = True
            QueueTabs.TabPages(4).Enabled = True

            cmbServer.Text = My.Computer.Name
            If My.Settings.Server <> "" Then cmbServer.Text = My.Settings.Server
            ' A blank database path falls back to a PrintQueueManager folder under the roaming
            ' AppData folder, and CreateDatabase is called with it on every licensed start.
            If My.Settings.Database = "" Then My.Settings.Database = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) _
                    & "\PrintQueueManager"
            CreateDatabase(My.Settings.Database)
            If My.Settings.Cleanup <> "" Then cmbCleanup.Text = My.Settings.Cleanup
            If My.Settings.CleanupMode <> "" Then cmbCleanupMode.Text = My.Settings.CleanupMode
            If My.Settings.CleanupTime <> CDate("") Then CleanupTime.Value = My.Settings.CleanupTime
            If My.Settings.CleanupLarge <> CBool("") Then chkCleanupLarge.Checked = CBool(My.Settings.CleanupLarge)
            If My.Settings.CleanupLargeSize <> CDbl("") Then numCleanupLargeSize.Value = CDec(My.Settings.CleanupLargeSize)
            If My.Settings.CleanupOld <> CBool("") Then chkCleanupOld.Checked = CBool(My.Settings.CleanupOld)
            If My.Settings.CleanupOldTime <> CDbl("") Then numCleanupOldTime.Value = CDec(My.Settings.CleanupOldTime)

            If My.Settings.Payments <> "" Then cmbPayments.Text = My.Settings.Payments
            If My.Settings.PaymentsCostColor <> CDbl("") Then txtPaymentsColor.Text = My.Settings.PaymentsCostColor.ToString
            If My.Settings.PaymentsCostBW <> CDbl("") Then txtPaymentsBW.Text = My.Settings.PaymentsCostBW.ToString
            If My.Settings.PaymentsRequireCust <> CBool("") Then chkPaymentRequireCustomer.Checked = CBool(My.Settings.PaymentsRequireCust)
            If My.Settings.PaymentsRoundCash <> CBool("") Then chkPaymentRoundCash.Checked = CBool(My.Settings.PaymentsRoundCash)

            ' SaveSettings writes each entry followed by a "|", so "2|0|1|" splits into four parts
            ' with an empty last part. The loop runs only over the grid's own columns, so that
            ' trailing part is never read.
            If My.Settings.PrintQueueColumns <> "" And My.Settings.PrintQueueColumnWidth <> "" Then
                Dim columns As String() = Split(My.Settings.PrintQueueColumns, "|", -1, CompareMethod.Text)
                Dim widths As String() = Split(My.Settings.PrintQueueColumnWidth, "|", -1, CompareMethod.Text)
                For i As Integer = 0 To grdPrinterQueue.Columns.Count - 1
                    ' Display indexes are applied in column order, and each one places column i at
                    ' the stored position.
                    grdPrinterQueue.Columns(i).DisplayIndex = CInt(columns(i))
                    grdPrinterQueue.Columns(i).Width = CInt(widths(i))
                Next
                grdPrinterQueue.Refresh()
            End If

            ' Only positive stored sizes are applied, so a zero keeps the designer size.
            If My.Settings.DisplayWidth > 0 Then Me.Width = My.Settings.DisplayWidth
            If My.Settings.DisplayHeight > 0 Then Me.Height = My.Settings.DisplayHeight

            If My.Settings.MyQueueColumns <> "" And My.Settings.MyQueueColumnWidth <> "" Then
                Dim columns As String() = Split(My.Settings.MyQueueColumns, "|", -1, CompareMethod.Text)
                Dim widths As String() = Split(My.Settings.MyQueueColumnWidth, "|", -1, CompareMethod.Text)
                For i As Integer = 0 To grdMyQueue.Columns.Count - 1
                    grdMyQueue.Columns(i).DisplayIndex = CInt(columns(i))
                    grdMyQueue.Columns(i).Width = CInt(widths(i))
                Next
                grdMyQueue.Refresh()
            End If

            ' When CheckValidation fails, the stored licence fields are cleared and saved at once,
            ' while the rest of this run goes on.
            If CheckValidation() = False Then
                MsgBox("This licence was validated on a different machine." & vbCrLf &
                       "Please re-enter and validate your licence.", MsgBoxStyle.Exclamation, Me.Text)
                My.Settings.Licence = ""
                My.Settings.OldLicence = CBool("")
                My.Settings.LicenceValidation = ""
                My.Settings.Save()
            End If

            ' Without the database driver the method returns False here, before any queue is
            ' loaded.
            If Not CheckForDBDriver() Then Return False

            ' LoadQueues blanks cmbQueues.Text, so the saved queue name has to be set after it
            ' runs.
            LoadQueues()
            cmbQueues.Text = My.Settings.Queue

            ' These lines can only tick the boxes and never clear them, so an unset value keeps
            ' the designer state.
            If My.Settings.Monitor = True Then chkMonitor.Checked = True
            If My.Settings.AutoQueue = True Then chkAutoQueue.Checked = True

            If DatabaseToolStripMenuItem.Enabled = True Then
                LoadServers(cmbServer)
            End If

        Else
            FavoritesToolStripMenuItem.Enabled = False
            ReportsToolStripMenuItem.Enabled = False
            BackupToolStripMenuItem.Enabled = False
            DatabaseToolStripMenuItem.Enabled = False
            AddCommentToolStripMenuItem.Enabled = False

            StatusStrip.Items(7).Visible = False

            QueueTabs.TabPages(3).Enabled = False
            QueueTabs.TabPages(4).Enabled = False

            ' Without a licence, the saved server is ignored and the local machine is always used.
            cmbServer.Text = My.Computer.Name
            LoadQueues()
        End If

        Return True
    End Function


#End Region

#Region " Backup & Restore "

    ''' <summary>
    ''' Current control values are written into the settings first, so the copied file matches the
    ''' form. The function returns True on success, on cancel and on error alike, and reports errors
    ''' only by message box.
    ''' </summary>
    Public Function BackupSettings()
        Try
            SaveSettings()

            ' The PerUserRoamingAndLocal level points at the user.config file that My.Settings
            ' reads and writes.
            Dim Config_Path As String = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal).FilePath
            Dim BackupPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PrintQueueManager\user.config"

            With SaveFileDialog1
                .Title = "Please Select a Config File"
                .FileName = "user.config"
                .Filter = "Config Files|*.config"
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PrintQueueManager"
                ' Cancel backs up nothing.
                If .ShowDialog() <> DialogResult.OK Then Return True
            End With
            If SaveFileDialog1.FileName <> "" Then BackupPath = SaveFileDialog1.FileName

            ' File.Copy without the overwrite flag throws when the target exists, so any old
            ' backup is deleted first.
            If File.Exists(BackupPath) Then File.Delete(BackupPath)
            File.Copy(Config_Path, BackupPath)
            MsgBox("Backed up to: " & BackupPath, MsgBoxStyle.Information, Me.Text)
            Return True

        Catch ex As Exception
            MsgBox("Could not backup settings. Error: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Unlike BackupSettings, this writes only the in-memory settings and not the control values.
    ''' Like backup, it returns True in every case.
    ''' </summary>
    Public Function RestoreSettings()
        Try
            My.Settings.Save()

            Dim Config_Path As String = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal).FilePath
            Dim BackupPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PrintQueueManager\user.config"

            With OpenFileDialog1
                .Title = "Please Select a Config File"
                .FileName = "user.config"
                .Filter = "Config Files|*.config"
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PrintQueueManager"
                ' Cancel restores nothing.
                If .ShowDialog() <> DialogResult.OK Then Return True
            End With
            If OpenFileDialog1.FileName <> "" Then BackupPath = OpenFileDialog1.FileName

            ' A missing source file stops the restore before the live config is deleted, so the
            ' current settings survive.
            If Not File.Exists(BackupPath) Then
                MsgBox("No file specified for restore!", MsgBoxStyle.Critical, Me.Text)
                Return True
            End If
            ' The live config is deleted before the copy because File.Copy would throw on an
            ' existing target.
            If File.Exists(Config_Path) Then File.Delete(Config_Path)

            File.Copy(BackupPath, Config_Path)
            ' Reload reads the copied file into My.Settings, and PRO then pushes those values into
            ' the controls and reloads the queues.
            My.Settings.Reload()
            MsgBox("Restored from " & BackupPath, MsgBoxStyle.Information, Me.Text)

            PRO()
            Return True

        Catch ex As Exception
            MsgBox("Could not restore settings. Error: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Return True
        End Try
    End Function

#End Region

#Region " Save Settings "

    ''' <summary>
    ''' Stage "Jobs" saves the window size, server and queue; "Monitor" adds the monitor flag;
    ''' "Columns" adds both grid layouts; any other value, including "All", saves everything. Save
    ''' runs after each stage, so earlier stages stay written if a later line fails and is skipped
    ''' under On Error Resume Next. For example, non-numeric cost text makes Convert.ToDecimal
    ''' raise, and only that one setting is skipped.
    ''' </summary>
    Public Function SaveSettings(Optional Stage As String = "All")
        On Error Resume Next

        ' The size is stored only when the window is in its normal state and is not exactly 775 by
        ' 384.
        If Not (Me.Width = 775 And Me.Height = 384) And Me.WindowState = FormWindowState.Normal Then
            My.Settings.DisplayWidth = Me.Width
            My.Settings.DisplayHeight = Me.Height
        End If

        My.Settings.Server = cmbServer.Text
        My.Settings.Queue = cmbQueues.Text

        My.Settings.Save()
        If Stage = "Jobs" Then Return True

        My.Settings.Monitor = chkMonitor.Checked

        My.Settings.Save()
        If Stage = "Monitor" Then Return True

        Dim MyColumns, MyWidths, Columns, Widths As String
        MyColumns = ""
        MyWidths = ""
        Columns = ""
        Widths = ""

        ' Each column adds its display index and width, then a "|". For example, columns shown in
        ' the order 2, 0, 1 with widths 80, 120 and 60 give "2|0|1|" and "80|120|60|", which PRO
        ' reads back.
        For i As Integer = 0 To grdPrinterQueue.Columns.Count - 1
            Columns = Columns & grdPrinterQueue.Columns.Item(i).DisplayIndex & "|"
            Widths = Widths & grdPrinterQueue.Columns.Item(i).Width & "|"
        Next
        My.Settings.PrintQueueColumns = Columns
        My.Settings.PrintQueueColumnWidth = Widths

        For i As Integer = 0 To grdMyQueue.Columns.Count - 1
            MyColumns = MyColumns & grdMyQueue.Columns.Item(i).DisplayIndex & "|"
            MyWidths = MyWidths & grdMyQueue.Columns.Item(i).Width & "|"
        Next
        My.Settings.MyQueueColumns = MyColumns
        My.Settings.MyQueueColumnWidth = MyWidths

        My.Settings.Save()
        If Stage = "Columns" Then Return True

        My.Settings.AutoQueue = chkAutoQueue.Checked
        My.Settings.Cleanup = cmbCleanup.Text
        My.Settings.CleanupMode = cmbCleanupMode.Text
        My.Settings.Payments = cmbPayments.Text
        My.Settings.PaymentsCostColor = Convert.ToDecimal(txtPaymentsColor.Text)
        My.Settings.PaymentsCostBW = Convert.ToDecimal(txtPaymentsBW.Text)
        My.Settings.PaymentsRequireCust = chkPaymentRequireCustomer.Checked
        My.Settings.PaymentsRoundCash = chkPaymentRoundCash.Checked

        My.Settings.Save()
        If Stage = "All" Then Return True

        Return True
    End Function


#End Region

#Region " Get Printers "

    ''' <summary>
    ''' Any exception leaves the combo empty, shows a message and returns False. Each queue is
    ''' disposed as soon as its name has been read.
    ''' </summary>
    Public Function LoadQueues()
        Try
            cmbQueues.Items.Clear()
            cmbQueues.Text = ""

            Dim ps As System.Printing.PrintServer
            ps = New PrintServer("\\" & cmbServer.Text)
            Dim qs As System.Printing.PrintQueueCollection = ps.GetPrintQueues()

            For Each ThisQueue As System.Printing.PrintQueue In qs
                cmbQueues.Items.Add(ThisQueue.Name)
                ThisQueue.Dispose()
            Next
            ps.Dispose()

            ' The server list is refreshed only while the database menu is enabled.
            If DatabaseToolStripMenuItem.Enabled = True Then
                LoadServers(cmbServer)
            End If

            Return True
        Catch ex As Exception
            MsgBox("Load Queues: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' With no queue selected, this returns False and leaves txtShare unchanged. An unshared queue
    ''' has an empty ShareName, so the box is blanked rather than showing "\\server\".
    ''' </summary>
    Public Function LoadShare()
        Try
            If cmbQueues.Text = "" Then Return False

            Dim ps As New PrintServer("\\" & cmbServer.Text)
            Dim myqueue As New PrintQueue(ps, cmbQueues.Text)

            txtShare.Text = "\\" & cmbServer.Text & "\" & myqueue.ShareName
            If myqueue.ShareName = "" Then txtShare.Text = ""
            myqueue.Dispose() : ps.Dispose()
            UpdatePrinter(cmbQueues.Text)
            Return True

        Catch ex As Exception
            MsgBox("Load Share: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

#End Region

#Region " Load Jobs "

    ''' <summary>
    ''' The search covers only the first column from row 0, with prefix matching turned off. An
    ''' empty list returns False without searching.
    ''' </summary>
    Public Function JobExists(ByVal myjob As String)
        If grdPrinterQueue.Items.Count > 0 Then
            If IsNothing(grdPrinterQueue.FindItemWithText(myjob, False, 0, False)) Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The grid is cleared before the jobs are read, so JobExists only catches a job ID that turns
    ''' up twice within this one pass. Some columns get fixed values: computer and comment are
    ''' empty, copies is "1", duplex is "False" and colour is "True".
    ''' </summary>
    Public Function LoadJobs()
        Try
            If cmbQueues.Text = "" Then Return False
            grdPrinterQueue.Items.Clear()

            Dim ps As PrintServer
            ps = New PrintServer("\\" & cmbServer.Text)
            Dim pq As PrintQueue
            pq = New PrintQueue(ps, cmbQueues.Text)

            LoadShare()

            Dim job As System.Printing.PrintSystemJobInfo
            For Each job In pq.GetPrintJobInfoCollection()
                If Not JobExists(CStr(job.JobIdentifier)) Then
                    Dim i As New ListViewItem
                    i.Text = CStr(job.JobIdentifier)
                    i.SubItems.Add("JobName").Text = job.Name
                    i.SubItems.Add("JobStatus").Text = GetJobStatus(job.JobStatus)
                    i.SubItems.Add("JobSubmitter").Text = job.Submitter
                    i.SubItems.Add("JobComputer").Text = ""
                    ' The submit time is converted to local time, and the resulting DateTime is
                    ' turned into text when it is assigned.
                    i.SubItems.Add("JobSubmitted").Text = Convert.ToDateTime(job.TimeJobSubmitted).ToLocalTime
                    i.SubItems.Add("JobPages").Text = CStr(job.NumberOfPages)
                    i.SubItems.Add("JobCopies").Text = "1"
                    ' The size divides bytes by 1,024,000 and rounds to two places, so 2,048,000
                    ' bytes shows as "2".
                    i.SubItems.Add("JobSize").Text = CStr(Math.Round(job.JobSize / 1024000, 2))
                    i.SubItems.Add("JobPriority").Text = CStr(job.Priority)
                    i.SubItems.Add("JobDuplex").Text = "False"
                    i.SubItems.Add("JobColor").Text = "True"
                    i.SubItems.Add("JobComment").Text = ""

                    grdPrinterQueue.Items.Add(i)

                    ' The pause of one second happens only after the first row is added, when the
                    ' count is 1, and it blocks the form's thread.
                    If grdPrinterQueue.Items.Count < 2 Then Thread.Sleep(1000)

                    ' When monitoring is on, a job that is exactly Paused is resumed and paused
                    ' again, a job that is exactly Paused plus Printed is left alone, and every
                    ' other status is paused and then resumed. Each new job is then logged as
                    ' "Add". The status is compared as a whole value, so any other mix of flags
                    ' goes to the last branch.
                    If chkMonitor.Checked = True Then
                        If job.JobStatus = PrintJobStatus.Paused Then
                            job.Resume()
                            job.Pause()
                        ElseIf job.JobStatus = PrintJobStatus.Paused + PrintJobStatus.Printed Then
                        Else
                            job.Pause()
                            job.Resume()
                        End If
                        UpdateJobLog(i, "Add", cmbServer.Text, cmbQueues.Text)
                    End If
                ElseIf MyJob.Text <> CStr(job.JobIdentifier) Then
                    ' A job listed already, as AutoQueue lists them, is held again; the job that
                    ' AutoQueue released goes on.
                    job.Resume()
                    job.Pause()
                End If

            Next
            ' The queue and server are disposed only when the loop finishes without an exception.
            pq.Dispose() : ps.Dispose()

            Return True

        Catch ex As Exception
            MsgBox("Load Jobs: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each case matches the whole flags value. Any combination not listed, such as Spooling
    ''' together with Printing, falls to Case Else and shows as "Printing".
    ''' </summary>
    Public Function GetJobStatus(ByVal StatusIn As PrintJobStatus) As String
        Dim StatusOut As String

        Select Case StatusIn
            Case PrintJobStatus.None
                StatusOut = "Ready"
            Case PrintJobStatus.Printing
                StatusOut = "Printing"
            Case PrintJobStatus.Paused
                StatusOut = "Paused"
            Case PrintJobStatus.Spooling
                StatusOut = "Spooling"
            Case PrintJobStatus.Deleting
                StatusOut = "Deleting"
            Case PrintJobStatus.Error
                StatusOut = "Error"
            Case PrintJobStatus.PaperOut
                StatusOut = "Paper Out"
            Case PrintJobStatus.UserIntervention
                StatusOut = "User Required"
            Case PrintJobStatus.Printed
                StatusOut = "Printed"
            Case PrintJobStatus.Paused + PrintJobStatus.Printed
                StatusOut = "Printed"
            Case Else
                StatusOut = "Printing"
        End Select

        Return StatusOut
    End Function

#End Region

#Region " Control "

    ''' <summary>
    ''' FormClosing runs first and saves every stage. Application.Exit then ends the message loop,
    ''' which closes any other open forms as well.
    ''' </summary>
    Private Sub PQM_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub

    Private Sub PQM_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseDB()
        SaveSettings()
    End Sub

    Private Sub PQM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The product version is added to the disclaimer text on each load.
            Disclaimer.Text = Disclaimer.Text & "v" & Application.ProductVersion

            For Each argument As String In My.Application.CommandLineArgs
                ' The switches are matched by a lower-case prefix, so "/Licence" also sets
                ' MakeNewLicence.
                If argument.ToLower.StartsWith("/lic") Then
                    MakeNewLicence = True
                End If
                If argument.ToLower.StartsWith("/reportadmin") Then
                    ReportAdmin = True
                End If
            Next

            PRO()
        Catch myerror As Exception
            MsgBox("PQM Load: " & myerror.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub btnLoadServers_Click(sender As Object, e As EventArgs) Handles btnLoadServers.Click
        FindServers.ShowDialog()
    End Sub

    Private Sub btnLoadQueues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadQueues.Click
        LoadQueues()
    End Sub

    Private Sub btnLoadJobs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadJobs.Click
        LoadJobs()
        ' After the jobs are loaded, only the "Jobs" stage is saved, which covers the window size,
        ' server and queue.
        SaveSettings("Jobs")
    End Sub

    Private Sub btnTestPage_Click(sender As Object, e As EventArgs) Handles btnTestPage.Click
        PrintTestPage()
    End Sub

    Private Sub btnPausePrinter_Click(sender As Object, e As EventArgs) Handles btnPausePrinter.Click
        PausePrinter()
    End Sub

    Private Sub btnResumePrinter_Click(sender As Object, e As EventArgs) Handles btnResumePrinter.Click
        ResumePrinter()
    End Sub

    Private Sub grdPrinterQueue_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles grdPrinterQueue.ColumnClick
        ' Clicking a new column sorts it ascending, and clicking the same column again flips the
        ' order.
        If e.Column <> sortColumn Then
            ' Set the sort column to the new column.
            sortColumn = e.Column
            ' Set the sort order to ascending by default.
            grdPrinterQueue.Sorting = SortOrder.Ascending
        Else
            ' Determine what the last sort order was and change it.
            If grdPrinterQueue.Sorting = SortOrder.Ascending Then
                grdPrinterQueue.Sorting = SortOrder.Descending
            Else
                grdPrinterQueue.Sorting = SortOrder.Ascending
            End If
        End If
        grdPrinterQueue.Sort()
        ' Sort() runs with the previous comparer. Assigning ListViewItemSorter sorts the list
        ' again, so the rows end in the order of the new comparer.
        grdPrinterQueue.ListViewItemSorter = New ListViewItemComparer(e.Column, grdPrinterQueue.Sorting)
    End Sub

    Private Sub grdPrinterQueue_DoubleClick(sender As Object, e As EventArgs) Handles grdPrinterQueue.DoubleClick
        ' A double-click acts like the print-job menu item, but only when exactly one row is
        ' selected.
        If grdPrinterQueue.SelectedItems.Count = 1 Then
            PrintJobToolStripMenuItem_Click(sender, e)
        End If
    End Sub

    Private Sub grdMyQueue_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles grdMyQueue.PreviewKeyDown
        ' The row is moved only when its index is at least 2 and it is not the last row. For
        ' example, with 5 rows, index 3 moves to index 4, while rows 0 and 1 never move down this
        ' way.
        If e.KeyCode = Keys.Down And grdMyQueue.SelectedItems.Count > 0 Then
            If (grdMyQueue.SelectedItems(0).Index > 1 And grdMyQueue.SelectedItems(0).Index < grdMyQueue.Items.Count - 1) Then
                ' The row is taken out and put back one place lower, still selected.
                Dim lvi As ListViewItem = grdMyQueue.SelectedItems(0)
                Dim index As Integer = lvi.Index
                lvi.Remove()
                grdMyQueue.Items.Insert(index + 1, lvi)
                lvi.Selected = True
            End If
        End If
    End Sub

    Private Sub grdMyQueue_KeyUp(sender As Object, e As KeyEventArgs) Handles grdMyQueue.KeyUp
        ' By key-up, the list has already handled Up and moved the selection one row higher, so
        ' the row that was pressed sits at the selected index plus one. For example, with D
        ' selected at index 3, Up selects C at 2; D is then taken out and put back at 2, and C
        ' moves to 3.
        If e.KeyCode = Keys.Up And grdMyQueue.SelectedItems.Count > 0 Then
            If (grdMyQueue.SelectedItems(0).Index > 1) Then
                Dim lvi As ListViewItem = grdMyQueue.Items(grdMyQueue.SelectedItems(0).Index + 1)
                lvi.Remove()
                grdMyQueue.Items.Insert(grdMyQueue.SelectedIndices(0), lvi)
                ' The selection is cleared so that only the moved row is selected and focused
                ' afterwards.
                grdMyQueue.SelectedItems.Clear()
                lvi.Selected = True
                lvi.Focused = True
            End If
        End If
    End Sub

#End Region

End Class
