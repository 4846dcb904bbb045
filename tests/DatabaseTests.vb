Imports System.Reflection

''' <summary>Start-up's database, servers from the log, payments, the job log, reports, favourites,
''' and the database rules; all behind the licence check.</summary>
Public Class DatabaseTests

    ''' <summary>A row of the job grid: id, name, status, user, computer, submitted, pages, copies,
    ''' size, priority, duplex, colour, comment.</summary>
    Private Shared Function Job(ByVal id As Integer, ByVal pages As Integer, ByVal copies As Integer, ByVal duplex As Boolean, ByVal color As Boolean) As ListViewItem
        ' Builds the 13 columns, indexes 0 to 12, in the order the summary lists them, with a
        ' fixed size of "0.5", priority "1" and an empty comment. The submitted time is a fixed
        ' date made into text by CStr, so its format follows the thread's current culture.
        Return New ListViewItem({CStr(id), "doc" & id, "Paused", "ann", "PC1", CStr(#3/7/2024 9:05:02 PM#), CStr(pages), CStr(copies), "0.5", "1", CStr(duplex), CStr(color), ""})
    End Function

    ''' <summary>The rows of a query through the program's RunReport, each as "a|b|c".</summary>
    Private Shared Function Rows(ByVal sql As String) As String()
        ' RunReport fills a throwaway ListView.
        Dim grid As New ListView
        Database.RunReport(sql, grid)
        ' Joins every subitem, the first included, with "|". Selecting JobID and Pages for job 21
        ' with 6 pages gives "21|6".
        Return grid.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
    End Function

    ''' <summary>Runs SQL on the program's connection through its OleDb command (named by
    ''' reflection, as System.Data holds a type of that name too).</summary>
    Private Shared Sub Execute(ByVal sql As String)
        ' Opens the connection first so that Database.DBcon is ready for the command.
        Database.OpenDB()
        ' The command type is looked up in the program's own assembly and built with the SQL and
        ' the connection as constructor arguments.
        Dim command As Object = Activator.CreateInstance(GetType(PQM).Assembly.GetType("System.Data.OleDb.OleDbCommand"), sql, Database.DBcon)
        ' Late-bound call through Object, resolved when the test runs.
        command.ExecuteNonQuery()
    End Sub

    <Fact>
    Public Sub StartMakesTheDatabaseFromTheTemplate()
        Dim folder = UiHost.Licensed()
        UiHost.OnUi(Sub()
                        ' Licensed start-up must already have created the database file in the
                        ' folder it returned.
                        Assert.True(File.Exists(Path.Combine(folder, "PQM.accdb")))
                        Assert.True(Database.Update_DB_Structure())
                        ' A new database holds exactly one settings row: the system setting
                        ' DBVersion with value 4.
                        Assert.Equal({"True|DBVersion|4"}, Rows("SELECT Sys, Setting, SettingValue FROM PQM_Settings"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub JobLogAddsOneRowAndFollowsTheJob()
        UiHost.Licensed()
        UiHost.OnUi(Sub()
                        Dim j = Job(21, 5, 1, True, False)
                        ' The first Add inserts the row. The second Add below, with pages raised
                        ' to 6, must update that same row, because only one row is expected.
                        Database.UpdateJobLog(j, "Add", "SRV", "Q")
                        j.SubItems(6).Text = "6"
                        ' Found again by the Access date literal of its submitted time: an Update.
                        Database.UpdateJobLog(j, "Add", "SRV", "Q")
                        ' TotalPaper 3 is 6 duplex pages on 3 sheets, times 1 copy. Deleted is
                        ' still empty.
                        Assert.Equal({"21|6|3|"}, Rows("SELECT JobID, Pages, TotalPaper, Deleted FROM PQM_Log"))
                        ' Each action stamps its own column. The assert below shows that Resumed,
                        ' Deleted and Updated are all set once the comment is written.
                        For Each action In {"Removed", "Resumed", "Deleted"}
                            Database.UpdateJobLog(j, action, "SRV", "Q")
                        Next
                        j.SubItems(12).Text = "urgent"
                        Database.UpdateJobLog(j, "Comments", "SRV", "Q")
                        Assert.Equal({"urgent|1|1|1"}, Rows("SELECT Comments, Resumed IS NOT NULL, Deleted IS NOT NULL, Updated IS NOT NULL FROM PQM_Log"))
                        ' Cancel must clear Resumed and Deleted back to NULL.
                        Database.UpdateJobLog(j, "Cancel", "SRV", "Q")
                        Assert.Equal({"1|1"}, Rows("SELECT Resumed IS NULL, Deleted IS NULL FROM PQM_Log"))
                        ' Under a culture with other separators (07.03.2024 21:05:02, 0,5 MB) the job is
                        ' still found and updated.
                        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                        ' The job below is built after the switch, so its submitted text and size
                        ' text take the de-DE separators.
                        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                        Dim k = Job(22, 2, 1, False, False)
                        ' Under de-DE, CStr(0.5) gives a comma as the decimal separator.
                        k.SubItems(8).Text = CStr(0.5)
                        Database.UpdateJobLog(k, "Add", "SRV", "Q")
                        k.SubItems(6).Text = "4"
                        Database.UpdateJobLog(k, "Update", "SRV", "Q")
                        ' The culture is restored before the read-back, so the expected "0.5" does
                        ' not depend on de-DE.
                        Threading.Thread.CurrentThread.CurrentCulture = culture
                        ' A single row with 4 pages shows that the Update found the row the Add
                        ' had made.
                        Assert.Equal({"4|0.5"}, Rows("SELECT Pages, JobSize FROM PQM_Log WHERE JobID = 22"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub ServerListOffersTheServersOfTheLog()
        ' A fresh spool with one shared queue on this machine, so LoadQueues has a queue to list.
        UiHost.NewSpool()
        UiHost.Spool("add-queue", Environment.MachineName, "Laser1", "share=Laser1")
        UiHost.Licensed()
        UiHost.OnUi(Sub()
                        ' The log row names a server other than the current one.
                        Database.UpdateJobLog(Job(1, 1, 1, False, False), "Add", "PRINTSRV2", "Q")
                        Main.cmbServer.Text = Environment.MachineName
                        Main.LoadQueues()
                        ' The server list must include servers named in the job log as well as the
                        ' current one.
                        Assert.Contains("PRINTSRV2", Main.cmbServer.Items.Cast(Of String))
                        Assert.Contains("Laser1", Main.cmbQueues.Items.Cast(Of String))
                    End Sub)
    End Sub

    <Fact>
    Public Sub PaymentCountsCostsRecordsAndQueuesTheJobs()
        ' The form is shown first so that its controls exist before the licence check runs.
        UiHost.OnUi(Sub() Main.Show())
        UiHost.Licensed()
        UiHost.OnUi(Sub()
                        Main.txtPaymentsColor.Text = "abc"
                        ' OnLostFocus is protected, so it is invoked by reflection to fire the
                        ' text box's validation without a real focus change.
                        Main.txtPaymentsColor.GetType().GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main.txtPaymentsColor, {EventArgs.Empty})
                        ' An invalid cost is reset to "0.00" and reported.
                        Assert.Equal("0.00", Main.txtPaymentsColor.Text)
                        Assert.Contains("Invalid Color Cost", UiHost.Seen)
                        Main.cmbServer.Text = "SRV"
                        Main.cmbQueues.Text = "Q"
                        ' "Paper Used" charges per sheet, so duplex pages and copies both count.
                        Main.cmbPayments.Text = "Paper Used"
                        Main.txtPaymentsColor.Text = "0.11"
                        Main.txtPaymentsBW.Text = "0.05"
                        Main.chkPaymentRoundCash.Checked = True
                        Main.chkPaymentRequireCustomer.Checked = False
                        Main.grdPrinterQueue.Items.Clear()
                        Main.grdMyQueue.Items.Clear()
                        ' Job 110, listed first and not paid for, begins with the ID of job 11.
                        Main.grdPrinterQueue.Items.Add(Job(110, 1, 1, False, False))
                        For Each j In {Job(11, 4, 3, True, True), Job(12, 3, 1, False, False)}
                            ' Add returns the new row, so it can be selected at once. Selected
                            ' rows are what the payment picks up.
                            Main.grdPrinterQueue.Items.Add(j).Selected = True
                            Database.UpdateJobLog(j, "Add", "SRV", "Q")
                        Next
                        Dim pay = My.MyProject.Forms.Payment
                        ' NewPayment is called before Show to start a new payment from the current
                        ' selection.
                        pay.NewPayment()
                        pay.Show()
                        ' Paper: 4 duplex pages are 2 sheets, times 3 copies.
                        Assert.Equal({"11|6", "12|3"}, pay.lstPaidJobs.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(9).Text).OrderBy(Function(t) t))
                        ' Job 11 is colour, 6 times 0.11 = 0.66. Job 12 is black and white, 3
                        ' times 0.05 = 0.15. Together that is 0.81.
                        Assert.Equal(0.81D.ToString("c"), pay.txtTotal.Text)
                        ' Cash rounds up to the next 0.05.
                        Assert.Equal(0.85D.ToString("c"), pay.txtAmountPaid.Text)
                        pay.lstPaidJobs.FindItemWithText("12").Selected = True
                        UiHost.Answer("0.17")
                        ' The queued answer sets job 12's cost to 0.17, so the total becomes 0.66
                        ' + 0.17 = 0.83.
                        pay.MenuEditCost.PerformClick()
                        Assert.Equal(0.83D.ToString("c"), pay.txtTotal.Text)
                        pay.OK_Button.PerformClick()
                        ' The payment is stored as Cash with the amount paid, 0.85, not the edited
                        ' total of 0.83.
                        Assert.Equal({"Cash|" & 0.85D.ToString("c")}, Rows("SELECT PaymentType, Cost FROM PQM_Payments"))
                        ' Each log row is linked to the payment and keeps its own cost.
                        Assert.Equal({"11|" & 0.66D.ToString("c"), "12|" & 0.17D.ToString("c")}, Rows("SELECT L.JobID, L.Cost FROM PQM_Log L, PQM_Payments P WHERE L.Payment = P.PaymentID ORDER BY L.JobID"))
                        ' Both paid jobs must be put in My Queue with the action Print.
                        Assert.Equal({"11|Print", "12|Print"}, Main.grdMyQueue.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text).OrderBy(Function(t) t))
                        Main.grdMyQueue.Items.Clear()

                        ' Job 11 leaves the queue before PAID: it is named, and job 12 is still queued.
                        pay = My.MyProject.Forms.Payment
                        ' The same selection is paid for again, but job 11's row is removed before
                        ' OK.
                        pay.NewPayment()
                        pay.Show()
                        Main.grdPrinterQueue.FindItemWithText("11", False, 0, False).Remove()
                        pay.OK_Button.PerformClick()
                        ' The missing job is named in a message instead of being queued.
                        Assert.Contains("Job 11 is no longer listed and was not queued for printing.", UiHost.Seen)
                        Assert.Equal({"12"}, Main.grdMyQueue.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                        Main.grdMyQueue.Items.Clear()

                        ' A payment whose job log cannot be written keeps nothing and says so.
                        Execute("ALTER TABLE PQM_Log RENAME TO PQM_Log_Away")
                        pay = My.MyProject.Forms.Payment
                        pay.NewPayment()
                        ' Pay must report failure. The table gets its name back before the next
                        ' checks so that later queries work.
                        Assert.False(pay.Pay())
                        Execute("ALTER TABLE PQM_Log_Away RENAME TO PQM_Log")
                        Assert.StartsWith("Payment:", UiHost.Seen.Last())
                        ' Two payment rows, both from the earlier payments, show that the failed
                        ' payment left none behind.
                        Assert.Equal(2, Rows("SELECT ID FROM PQM_Payments").Length)
                        Main.grdPrinterQueue.Items.Clear()
                    End Sub)
    End Sub

    <Fact>
    Public Sub ReportsListRunAddUpdateDeleteAndExport()
        UiHost.Licensed()
        Dim csv = Path.Combine(UiHost.NewFolder(), "r.csv")
        Dim htm = Path.Combine(UiHost.NewFolder(), "r.htm")
        UiHost.OnUi(Sub()
                        ' With ReportAdmin off, new reports are user reports, and the rule test
                        ' below shows these get an empty Code.
                        Main.ReportAdmin = False
                        Dim j = Job(31, 4, 2, False, False)
                        ' A name with a comma and quotes is needed for the export checks further
                        ' down.
                        j.SubItems(1).Text = "Smith, ""Q1"".doc"
                        Database.UpdateJobLog(j, "Add", "SRV", "Q")
                        Dim r = My.MyProject.Forms.Reports
                        r.Show()
                        Assert.Equal("0 - <New Report>", r.cmbReports.Items(0))
                        ' Entry 0 is "<New Report>". Entry 2 is the built-in "Pages by User",
                        ' which cannot be updated here.
                        r.cmbReports.SelectedIndex = 2
                        Assert.Equal("Pages by User", r.txtTitle.Text)
                        Assert.False(r.btnUpdateReport.Enabled)
                        r.btnRunReport.PerformClick()
                        ' 4 pages times 2 copies gives the 8 and 8 in the last two columns.
                        Assert.Equal("ann|1|8|8", String.Join("|", r.lstReport.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
                        r.btnSQL.PerformClick()
                        ' The SQL button toggles a panel, moving the list down to 168 and then
                        ' back up to 90.
                        Assert.Equal(168, r.lstReport.Top)
                        r.btnSQL.PerformClick()
                        Assert.Equal(90, r.lstReport.Top)

                        r.cmbReports.SelectedIndex = 0
                        r.txtTitle.Text = "Mine"
                        r.txtDescription.Text = "Servers"
                        r.txtSQL.Text = "SELECT Server, Description FROM PQM_Log"
                        ' The added report is appended last, which is why the last entry is
                        ' selected next.
                        r.btnAddReport.PerformClick()
                        r.cmbReports.SelectedIndex = r.cmbReports.Items.Count - 1
                        ' Unlike the built-in report, a user report can be updated.
                        Assert.True(r.btnUpdateReport.Enabled)
                        r.txtTitle.Text = "Mine 2"
                        r.btnUpdateReport.PerformClick()
                        ' A single row shows that the update renamed the report rather than adding
                        ' another, and Code stays empty.
                        Assert.Equal({"|Mine 2|SELECT Server, Description FROM PQM_Log"}, Rows("SELECT Code, Title, SQL FROM PQM_Reports WHERE Title LIKE 'Mine%'"))

                        r.btnRunReport.PerformClick()
                        ' Queues the answers for the export: the file path, then No.
                        UiHost.Answer(csv, DialogResult.No)
                        r.mnuExportCSV.PerformClick()
                        ' A value's comma and quotes stay in its field.
                        Assert.Equal("Server,Description," & vbLf & """SRV"",""Smith, """"Q1"""".doc"",", File.ReadAllText(csv).Trim().Replace(vbCr, ""))
                        UiHost.Answer(htm, DialogResult.No)
                        r.mnuExportHTML.PerformClick()
                        ' HTML output keeps the comma and quotes as plain cell text.
                        Assert.Contains("<th>Description</th></tr><tr><td>SRV</td><td>Smith, ""Q1"".doc</td></tr>", File.ReadAllText(htm))

                        r.cmbReports.SelectedIndex = r.cmbReports.Items.Count - 1
                        ' Deleting the selected user report removes its row.
                        r.btnDeleteReport.PerformClick()
                        Assert.Empty(Rows("SELECT ID FROM PQM_Reports WHERE Title LIKE 'Mine%'"))
                        r.Close()
                    End Sub)
    End Sub

    <Fact>
    Public Sub FavoritesAddListRenameDeleteAndOpen()
        UiHost.OnUi(Sub() Main.Show())
        UiHost.Licensed()
        UiHost.OnUi(Sub()
                        Main.grdMyQueue.Items.Clear()
                        Main.cmbServer.Text = "SRV"
                        ' The apostrophe must survive being stored and read back, as the check at
                        ' the end shows.
                        Main.cmbQueues.Text = "Ann's Q"
                        Main.cmbPayments.Text = "Pages Printed"
                        Main.txtPaymentsColor.Text = "0.25"
                        Dim f = My.MyProject.Forms.Favorites
                        f.Show()
                        ' Each answer is queued before the click that asks for the favourite's
                        ' name.
                        UiHost.Answer("Front desk")
                        f.btnAddFavorite.PerformClick()
                        UiHost.Answer("Spare")
                        f.btnAddFavorite.PerformClick()
                        Assert.Equal({"Front desk", "Spare"}, f.lstFavorites.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                        ' Picking a view mode changes the list and is also saved to settings.
                        f.cmbFavoritesView.SelectedItem = "Details"
                        Assert.Equal(View.Details, f.lstFavorites.View)
                        Assert.Equal("Details", My.Settings.FavoritesMode)

                        f.lstFavorites.Items(1).Selected = True
                        ' "Spare" is deleted, and then "Front desk" is renamed to "Reception".
                        f.DeleteFavoriteToolStripMenuItem.PerformClick()
                        f.lstFavorites.Items(0).Selected = True
                        UiHost.Answer("Reception")
                        f.RenameFavoriteToolStripMenuItem.PerformClick()
                        Assert.Equal({"Reception"}, f.lstFavorites.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

                        f.lstFavorites.Items(0).Selected = True
                        Main.grdMyQueue.Items.Add("5")
                        ' A favourite will not open while My Queue holds an entry.
                        Assert.False(f.Open_Favourite())
                        Main.grdMyQueue.Items.Clear()
                        ' Other values are set first, so the checks below prove that they come
                        ' from the favourite.
                        My.Settings.Server = "OTHER"
                        My.Settings.Payments = "Off"
                        Assert.True(f.Open_Favourite())
                        Assert.Equal("SRV", My.Settings.Server)
                        Assert.Equal("Ann's Q", My.Settings.Queue)
                        Assert.Equal("Pages Printed", My.Settings.Payments)
                        Assert.Equal(0.25D, My.Settings.PaymentsCostColor)
                    End Sub)
    End Sub

    <Fact>
    Public Sub RulesOfTheDatabase()
        Dim folder = UiHost.Licensed()
        Dim db = Path.Combine(folder, "PQM.accdb")
        UiHost.OnUi(Sub()
                        ' A date literal in a report's SQL compares with the stored time.
                        Database.UpdateJobLog(Job(41, 5, 1, True, False), "Add", "SRV", "Q")
                        ' Access-style date literals in SQL must match the stored submitted time
                        ' and the added time.
                        Assert.Equal({"41"}, Rows("SELECT JobID FROM PQM_Log WHERE TimeSubmitted = #3/7/2024 21:05:02# AND Added > #1/1/2024 00:00:00#"))
                        ' Duplex paper: half the pages, an odd page rounding up.
                        Assert.Equal({"5|3"}, Rows("SELECT TotalPages, TotalPaper FROM PQM_Log"))

                        ' Without /reportadmin a new report gets an empty Code.
                        Database.AddReport("MINE", "Mine", "d", "SELECT 1", False)
                        Assert.Equal({""}, Rows("SELECT Code FROM PQM_Reports WHERE Title = 'Mine'"))

                        ' Migrating a database onto itself is refused with a message.
                        Assert.False(Database.MigrateTable(db, db, "SELECT * FROM PQM_Reports", "PQM_Reports"))
                        Assert.Contains("Source and Destination cannot be the same!", UiHost.Seen)

                        ' Archive: a fresh database that keeps user reports and favourites, not the log.
                        Execute("INSERT INTO PQM_Favorites (Description, Server, Monitor) VALUES ('Fav', 'SRV', True)")
                        ' Archiving must leave exactly one file matching archive_PQM_*.accdb in
                        ' the folder.
                        Database.ArchiveDatabase(folder)
                        Assert.Single(Directory.GetFiles(folder, "archive_PQM_*.accdb"))
                        ' The live database then keeps the user report "Mine", 5 reports with a
                        ' Code, the favourite (its unset PaymentsRoundCash reading False) and an
                        ' empty log.
                        Assert.Equal({"Mine"}, Rows("SELECT Title FROM PQM_Reports WHERE Code = ''"))
                        Assert.Equal(5, Rows("SELECT ID FROM PQM_Reports WHERE Code <> ''").Length)
                        Assert.Equal({"Fav|SRV|True|False"}, Rows("SELECT Description, Server, Monitor, PaymentsRoundCash FROM PQM_Favorites"))
                        Assert.Empty(Rows("SELECT ID FROM PQM_Log"))

                        ' Only database version 4 is accepted.
                        Execute("UPDATE PQM_Settings SET SettingValue = '3' WHERE Setting = 'DBVersion'")
                        ' Version 3 must be refused, with a prompt to archive or delete the
                        ' database.
                        Database.Update_DB_Structure()
                        Assert.Contains("Please Manually Archive or Delete Database.", UiHost.Seen)
                    End Sub)
    End Sub
End Class
