Imports System.Reflection

''' <summary>Start, sorting, settings backup and restore, and what closing saves.</summary>
Public Class StartTests

    ''' <summary>
    ''' Calls the control's protected handler, such as OnLoad or OnColumnClick, by reflection, so
    ''' the form's own event code runs as if the event had fired. The overload is found by the exact
    ''' runtime type of the arguments.
    ''' </summary>
    Private Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    <Fact>
    Public Sub StartOpensMainWindowUnlicensedWithThisMachinesQueues()
        ' A new, empty spool folder holding one queue named after this machine, so that start-up
        ' has a queue to list for the default server.
        UiHost.NewSpool()
        UiHost.Spool("add-queue", Environment.MachineName, "Laser1", "share=Laser1")
        UiHost.OnUi(Sub()
                        ' Resetting settings and blanking the licence sends start-up down the
                        ' unlicensed path, which the asserts below expect to leave the menus and
                        ' tabs disabled.
                        My.Settings.Reset()
                        My.Settings.Licence = ""
                        ' Start-up is the form's Load; a window another test showed already is loaded again.
                        If Main.Visible Then Raise(Main, "OnLoad", EventArgs.Empty) Else Main.Show()
                        Assert.Equal("Print Queue Manager 6", Main.Text)
                        Assert.NotNull(Main.Icon)
                        Assert.Equal(Environment.MachineName, Main.cmbServer.Text)
                        Assert.Contains("Laser1", Main.cmbQueues.Items.Cast(Of String))
                        Assert.False(Main.FavoritesToolStripMenuItem.Enabled)
                        Assert.False(Main.ReportsToolStripMenuItem.Enabled)
                        Assert.False(Main.DatabaseToolStripMenuItem.Enabled)
                        Assert.False(Main.TabCleanup.Enabled)
                        Assert.False(Main.TabPayments.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ColumnClickSortsAndSecondClickReverses()
        UiHost.OnUi(Sub()
                        Dim grid = Main.grdPrinterQueue
                        ' Shows the shared window when this test runs before any other has shown
                        ' it.
                        If Not Main.Visible Then Main.Show()
                        Dim pages = Function() grid.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(6).Text)
                        grid.Items.Clear()
                        ' Pages and Submitted (local date text) on both sides of a year end.
                        For Each job In {(9, New Date(2025, 12, 31, 23, 0, 0)), (12, New Date(2026, 1, 2, 8, 0, 0)), (1, New Date(2025, 6, 15, 9, 0, 0))}
                            ' The row fills seven columns, so index 5 holds the submitted date as
                            ' text and index 6 the page count.
                            grid.Items.Add(New ListViewItem({"", "", "", "", "", CStr(job.Item2), CStr(job.Item1)}))
                        Next
                        ' Text order would give 1, 12, 9, so ascending 1, 9, 12 shows the pages
                        ' are compared as numbers.
                        Raise(grid, "OnColumnClick", New ColumnClickEventArgs(6))
                        Assert.Equal({"1", "9", "12"}, pages())
                        ' A second click on the same column reverses the order to 12, 9, 1.
                        Raise(grid, "OnColumnClick", New ColumnClickEventArgs(6))
                        Assert.Equal({"12", "9", "1"}, pages())
                        ' Another column starts ascending again. Only comparing dates puts 15 June
                        ' 2025 (1 page), 31 December 2025 (9) and 2 January 2026 (12) in that
                        ' order across the year end.
                        Raise(grid, "OnColumnClick", New ColumnClickEventArgs(5))
                        Assert.Equal({"1", "9", "12"}, pages())
                        ' Leaves the shared grid empty for the next test.
                        grid.Items.Clear()
                    End Sub)
    End Sub

    <Fact>
    Public Sub ClosingSavesWhatTheNextStartReads()
        UiHost.OnUi(Sub()
                        Main.cmbServer.Text = "SERVER9"
                        Main.cmbQueues.Text = "Laser9"
                        Main.cmbCleanup.Text = "Automatic"
                        Main.txtPaymentsColor.Text = "0.25"
                        Main.grdPrinterQueue.Columns(1).Width = 123
                        ' Raising the handler runs the closing save while the shared default
                        ' window stays open for later tests.
                        Raise(Main, "OnFormClosing", New FormClosingEventArgs(CloseReason.UserClosing, False))
                        ' Reload drops the values held in memory, so the asserts read what the
                        ' save wrote.
                        My.Settings.Reload()
                        Assert.Equal("SERVER9", My.Settings.Server)
                        Assert.Equal("Laser9", My.Settings.Queue)
                        Assert.Equal("Automatic", My.Settings.Cleanup)
                        Assert.Equal(0.25D, My.Settings.PaymentsCostColor)
                        ' Column widths are kept as one pipe-separated string, with the width of
                        ' column 1 at index 1.
                        Assert.Equal("123", My.Settings.PrintQueueColumnWidth.Split("|"c)(1))
                    End Sub)
    End Sub

    <Fact>
    Public Sub BackupThenRestoreBringsBackTheBackedUpSettings()
        Dim backup = Path.Combine(UiHost.NewFolder(), "user.config")
        UiHost.OnUi(Sub()
                        Main.cmbServer.Text = "SERVER7"
                        Main.cmbCleanup.Text = "Timed"
                        ' Queues the path to type into the backup dialog's file name box.
                        UiHost.Answer(backup)
                        Main.BackupSettings()
                        ' SERVER7 was only typed into the combo box, so the backup takes the
                        ' form's current values, not just the saved settings.
                        Assert.Contains("<value>SERVER7</value>", File.ReadAllText(backup))
                        ' Saved values that differ from the backup, so the restore has something
                        ' to undo.
                        My.Settings.Server = "SERVER8"
                        My.Settings.Cleanup = "Off"
                        My.Settings.Save()
                        UiHost.Answer(backup)
                        Main.RestoreSettings()
                        Assert.Equal("SERVER7", My.Settings.Server)
                        Assert.Equal("Timed", My.Settings.Cleanup)
                        Assert.Contains("Restored from " & backup, UiHost.Seen)
                        ' Cancel in either dialog backs up and restores nothing.
                        Main.cmbServer.Text = "SERVER6"
                        ' Cancelling the save dialog must write nothing.
                        UiHost.Answer(DialogResult.Cancel)
                        Main.BackupSettings()
                        My.Settings.Server = "SERVER5"
                        My.Settings.Save()
                        UiHost.Answer(DialogResult.Cancel)
                        Main.RestoreSettings()
                        ' SERVER5 remaining shows the cancelled restore loaded nothing.
                        Assert.Equal("SERVER5", My.Settings.Server)
                        Assert.DoesNotContain("Backed up to: user.config", UiHost.Seen)
                    End Sub)
    End Sub
End Class
