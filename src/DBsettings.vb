Public Class DBsettings

    Private Sub DBsettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDatabase.Text = My.Settings.Database
        chkDBDisabled.Checked = My.Settings.DBDisabled
    End Sub

    ''' <summary>
    ''' The settings are only written here, so Cancel leaves them as they were. The shared
    ''' connection is closed so that the next OpenDB opens the database in the folder kept here.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        My.Settings.Database = txtDatabase.Text
        My.Settings.DBDisabled = chkDBDisabled.Checked
        CloseDB()
        CreateDatabase(My.Settings.Database)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ' Each routine shows its own message.
    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        BackupDatabase(txtDatabase.Text)
    End Sub

    Private Sub btnArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchive.Click
        ArchiveDatabase(txtDatabase.Text)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteDatabase(txtDatabase.Text)
    End Sub

End Class
