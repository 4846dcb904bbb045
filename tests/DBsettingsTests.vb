''' <summary>Database settings, and job logging off.</summary>
Public Class DBsettingsTests

    ' The path a database routine's message names on its second line.
    Private Shared Function Named(ByVal start As String) As String
        ' Returns the second line of the last message seen that starts with start, which is where
        ' a database message puts its path. A message "...backed up as:" followed by a new line
        ' and then a path gives that path. It throws if no such message was seen or the message
        ' has only one line.
        Return UiHost.Seen.Last(Function(s) s.StartsWith(start)).Split({Environment.NewLine}, StringSplitOptions.None)(1)
    End Function

    ''' <summary>
    ''' One test runs backup, archive, delete, OK and then Cancel in that order, because each step
    ''' acts on the database the step before left behind.
    ''' </summary>
    <Fact>
    Public Sub BackupArchiveDeleteThenOkKeepsAndCancelDrops()
        Dim folder = UiHost.Licensed()
        Dim moved = UiHost.NewFolder()
        UiHost.OnUi(Sub()
                        Dim dialog = My.MyProject.Forms.DBsettings
                        dialog.Show()
                        Assert.Equal(folder, dialog.txtDatabase.Text)
                        dialog.btnBackup.PerformClick()
                        Assert.True(File.Exists(Named("Your existing database has been backed up as:")))
                        dialog.btnArchive.PerformClick()
                        Assert.True(File.Exists(Named("Your existing database has been archived as:")))
                        ' The archive message is expected to also report that the favourites were
                        ' carried over.
                        Assert.Contains("Favorites migrated successfully!", UiHost.Seen.Last())
                        dialog.btnDelete.PerformClick()
                        Assert.StartsWith("Your existing database has been deleted.", UiHost.Seen.Last())
                        dialog.txtDatabase.Text = moved
                        dialog.chkDBDisabled.Checked = True
                        ' OK must store the typed folder and the disabled flag. A database file
                        ' must also exist in the new folder afterwards.
                        dialog.OK_Button.PerformClick()
                        Assert.Equal(moved, My.Settings.Database)
                        Assert.True(My.Settings.DBDisabled)
                        Assert.True(File.Exists(moved & "\PQM.accdb"))

                        ' A fresh form with opposite values is closed with Cancel, and the checks
                        ' below show that Cancel leaves the settings from OK in place.
                        dialog = My.MyProject.Forms.DBsettings
                        dialog.Show()
                        dialog.txtDatabase.Text = folder
                        dialog.chkDBDisabled.Checked = False
                        dialog.Cancel_Button.PerformClick()
                        Assert.Equal(moved, My.Settings.Database)
                        Assert.True(My.Settings.DBDisabled)
                        ' My.Settings is shared with later tests, so logging is switched back on
                        ' here.
                        My.Settings.DBDisabled = False
                    End Sub)
    End Sub

    <Fact>
    Public Sub NoJobLogRowWhileLoggingIsOff()
        UiHost.Licensed()
        UiHost.OnUi(Sub()
                        Dim job As New ListViewItem("7")
                        job.SubItems.AddRange({"doc.txt", "Printing", "alice", "PC1", Now.ToString, "2", "1", "1024", "1", "False", "False"})
                        Dim log As New ListView
                        ' With logging off, the call below is expected to add no row.
                        My.Settings.DBDisabled = True
                        Database.UpdateJobLog(job, "Add", "SRV", "Laser1")
                        Database.RunReport("SELECT * FROM PQM_Log", log)
                        Assert.Equal(0, log.Items.Count)
                        ' The same call with logging back on adds exactly one row, which shows the
                        ' first call wrote nothing at all.
                        My.Settings.DBDisabled = False
                        Database.UpdateJobLog(job, "Add", "SRV", "Laser1")
                        Database.RunReport("SELECT * FROM PQM_Log", log)
                        Assert.Equal(1, log.Items.Count)
                    End Sub)
    End Sub
End Class
