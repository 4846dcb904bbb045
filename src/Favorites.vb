''' <summary>
''' Keeps named snapshots of the application's current settings as rows of the PQM_Favorites table,
''' lists them, and writes a chosen row back into My.Settings. Adding first calls PQM.SaveSettings
''' and reloads the settings, so the snapshot matches the main window. Renaming and deleting find
''' the row by the ID in the list's last column, then refresh through Favorites_Load, which also
''' restores the saved view mode. Opening a favourite is refused while PQM.grdMyQueue holds jobs;
''' otherwise it ends with PQM.PRO and closes the form. The column order of the SELECT in
''' Refresh_Favourites fixes every SubItems index used elsewhere.
''' </summary>
Public Class Favorites


    Private Sub Favorites_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If My.Settings.FavoritesMode <> "" Then
            cmbFavoritesView.Text = My.Settings.FavoritesMode
        End If
        ' This only warns and does not stop loading; Open_Favourite is where the same check
        ' actually blocks the switch.
        If PQM.grdMyQueue.Items.Count > 0 Then
            MsgBox("Jobs are still queued for processing." & Chr(13) & "These must be completed or cancelled before changing queues", MsgBoxStyle.Exclamation, PQM.Text)
        End If
        Refresh_Favourites()
    End Sub

    Private Sub btnAddFavorite_Click(sender As System.Object, e As System.EventArgs) Handles btnAddFavorite.Click
        PQM.SaveSettings("All")
        My.Settings.Reload()
        Try
            Dim DBCommandString As String
            Dim DBCommand As OleDb.OleDbCommand
            Dim value As String
            'Open the database 
            OpenDB()
            ' The suggested name is built from the current settings, for example "Color on
            ' PrintSrv1" for queue Color on server PrintSrv1.
            value = InputBox("Enter a name for your favorite:", PQM.Text, My.Settings.Queue & " on " & My.Settings.Server)
            ' Cancelling the input box returns an empty string, so nothing is inserted.
            If value = "" Then
                Exit Sub
            End If
            DBCommandString = "INSERT INTO PQM_Favorites (Description,Server,Queue,Monitor,AutoQueue,Cleanup,CleanupMode,CleanupTime,CleanupOld,CleanupOldTime,CleanupLarge,CleanupLargeSize,Payments,PaymentsCostColor,PaymentsCostBW,Reports,PaymentsRequireCust,PaymentsRoundCash)"
            DBCommandString = DBCommandString & " VALUES ("

            ' OleDb binds parameters by position, so each ? takes the parameter added in that place
            ' whatever its name.
            DBCommandString = DBCommandString & "?,"

            ' One placeholder above plus these seventeen gives eighteen, one for each named
            ' column, in the same order as the AddWithValue calls below.
            DBCommandString = DBCommandString & "?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            DBCommand = New OleDb.OleDbCommand(DBCommandString, DBcon)
            DBCommand.Parameters.AddWithValue("@Description", value)
            DBCommand.Parameters.AddWithValue("@Server", My.Settings.Server)
            DBCommand.Parameters.AddWithValue("@Queue", My.Settings.Queue)
            DBCommand.Parameters.AddWithValue("@Monitor", My.Settings.Monitor)
            DBCommand.Parameters.AddWithValue("@AutoQueue", My.Settings.AutoQueue)
            DBCommand.Parameters.AddWithValue("@Cleanup", My.Settings.Cleanup)
            DBCommand.Parameters.AddWithValue("@CleanupMode", My.Settings.CleanupMode)
            ' Kept as local text, as Open_Favourite reads it back.
            DBCommand.Parameters.AddWithValue("@CleanupTime", CStr(My.Settings.CleanupTime))
            DBCommand.Parameters.AddWithValue("@CleanupOld", My.Settings.CleanupOld)
            DBCommand.Parameters.AddWithValue("@CleanupOldTime", My.Settings.CleanupOldTime)
            DBCommand.Parameters.AddWithValue("@CleanupLarge", My.Settings.CleanupLarge)
            DBCommand.Parameters.AddWithValue("@CleanupLargeSize", My.Settings.CleanupLargeSize)
            DBCommand.Parameters.AddWithValue("@Payments", My.Settings.Payments)
            ' CStr and the Convert.ToDecimal in Open_Favourite both use the current culture, so
            ' the decimal text reads back the same way on the same machine.
            DBCommand.Parameters.AddWithValue("@PaymentsCostColor", CStr(My.Settings.PaymentsCostColor))
            DBCommand.Parameters.AddWithValue("@PaymentsCostBW", CStr(My.Settings.PaymentsCostBW))
            DBCommand.Parameters.AddWithValue("@Reports", My.Settings.Reports)
            DBCommand.Parameters.AddWithValue("@PaymentsRequireCust", My.Settings.PaymentsRequireCust)
            DBCommand.Parameters.AddWithValue("@PaymentsRoundCash", My.Settings.PaymentsRoundCash)
            DBCommand.ExecuteNonQuery()
            Refresh_Favourites()
        Catch Except As Exception
            MsgBox("Add Favorite: " & Except.Message, MsgBoxStyle.Critical, PQM.Text)
        End Try


    End Sub

    ''' <summary>
    ''' Handles both typing and list selection, so any change of the view text re-applies the view
    ''' and saves it.
    ''' </summary>
    Private Sub cmbFavoritesView_TextChanged(sender As Object, e As System.EventArgs) Handles cmbFavoritesView.TextChanged, cmbFavoritesView.SelectedIndexChanged

        Select Case cmbFavoritesView.Text
            Case "Tile"
                lstFavorites.View = View.Tile
            Case "List"
                lstFavorites.View = View.List
            Case "Details"
                lstFavorites.View = View.Details
            Case "SmallIcon"
                lstFavorites.View = View.SmallIcon
            Case "LargeIcon"
                lstFavorites.View = View.LargeIcon
        End Select
        Dim col As ColumnHeader
        For Each col In lstFavorites.Columns
            ' A width of -2 sizes each column to fit its header text.
            col.Width = -2
        Next
        ' Stored so that Favorites_Load can restore the same view next time.
        My.Settings.FavoritesMode = cmbFavoritesView.Text
        My.Settings.Save()

    End Sub

    Private Sub DeleteFavoriteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteFavoriteToolStripMenuItem.Click
        'Delete the Favorite In Process
        If lstFavorites.SelectedItems.Count = 0 Then Exit Sub
        Try
            Dim DBCommandString As String
            Dim DBCommand As OleDb.OleDbCommand
            'Open the database 
            OpenDB()

            DBCommandString = "DELETE FROM PQM_Favorites"
            ' SubItems(0) is the item's own text, so index 18 is the nineteenth SELECT column, the
            ' ID.
            DBCommandString = DBCommandString & " WHERE ID = " & lstFavorites.SelectedItems(0).SubItems(18).Text

            DBCommand = New OleDb.OleDbCommand(DBCommandString, DBcon)
            DBCommand.ExecuteNonQuery()
            ' Reloading through Favorites_Load refreshes the list and repeats its queued-jobs
            ' warning if jobs remain.
            Favorites_Load(Me, EventArgs.Empty)
        Catch Except As Exception
            MsgBox("Delete Favorite: " & Except.Message, MsgBoxStyle.Critical, PQM.Text)
        End Try
    End Sub

    Private Sub RenameFavoriteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RenameFavoriteToolStripMenuItem.Click
        'Rename the Favorite In Process
        If lstFavorites.SelectedItems.Count = 0 Then Exit Sub
        Try
            Dim DBCommandString As String
            Dim DBCommand As OleDb.OleDbCommand
            Dim value As String
            'Open the database 
            OpenDB()
            ' The current description is offered as the default, and an empty answer leaves the
            ' row unchanged.
            value = InputBox("Enter a name for your favorite:", PQM.Text, lstFavorites.SelectedItems(0).Text)
            If value = "" Then
                Exit Sub
            End If

            ' The new name goes in as a parameter, while the ID is added to the text from the
            ' list's ID column.
            DBCommandString = "UPDATE PQM_Favorites SET Description = ? WHERE ID = " & lstFavorites.SelectedItems(0).SubItems(18).Text
            DBCommand = New OleDb.OleDbCommand(DBCommandString, DBcon)
            DBCommand.Parameters.AddWithValue("@Description", value)
            DBCommand.ExecuteNonQuery()
            Favorites_Load(Me, EventArgs.Empty)
        Catch Except As Exception
            MsgBox("Rename Favorite: " & Except.Message, MsgBoxStyle.Critical, PQM.Text)
        End Try

    End Sub

    Private Sub lstFavorites_DoubleClick(sender As Object, e As System.EventArgs) Handles lstFavorites.DoubleClick
        Open_Favourite()
    End Sub

    Private Sub OpenFavoriteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenFavoriteToolStripMenuItem.Click
        Open_Favourite()
    End Sub


    Public Function Refresh_Favourites()
        ' The order of these columns sets the SubItems indices: Description 0 through Reports 17
        ' and ID 18. PaymentsRoundCash comes before PaymentsRequireCust here, unlike the INSERT.
        Database.RunReport("SELECT [Description], [Server], [Queue], [Monitor], [AutoQueue], [Cleanup], [CleanupMode], [CleanupTime], [CleanupOld], [CleanupOldTime], [CleanupLarge], [CleanupLargeSize], [Payments], [PaymentsCostColor], [PaymentsCostBW], [PaymentsRoundCash], [PaymentsRequireCust], [Reports], [ID] FROM PQM_Favorites", lstFavorites)
        lstFavorites.Refresh()
        ' Setting the text raises the combo's change handler, which applies the Tile view and
        ' saves it as the mode.
        If cmbFavoritesView.Text = "" Then
            cmbFavoritesView.Text = "Tile"
        End If
        Return True
    End Function

    Public Function Open_Favourite()
        ' A double-click or menu choice with nothing selected returns False without touching any
        ' setting.
        If lstFavorites.SelectedItems.Count = 0 Then Return False
        Dim MsgCrlf As String = Environment.NewLine
        If PQM.grdMyQueue.Items.Count > 0 Then
            MsgBox("Jobs are still queued for processing." & MsgCrlf & "These must be completed or cancelled before changing queues", MsgBoxStyle.Exclamation, PQM.Text)
            Return False
        End If
        ' Monitoring is switched off before the settings are replaced. PQM.PRO() runs only after
        ' the new values are stored.
        PQM.chkMonitor.Checked = False

        With lstFavorites.SelectedItems(0)
            My.Settings.Server = .SubItems(1).Text
            My.Settings.Queue = .SubItems(2).Text
            ' Convert.ToBoolean accepts only "True" or "False" text, ignoring case; any other text
            ' throws, and nothing here catches it.
            My.Settings.Monitor = Convert.ToBoolean(.SubItems(3).Text)
            My.Settings.AutoQueue = Convert.ToBoolean(.SubItems(4).Text)
            My.Settings.Cleanup = .SubItems(5).Text
            My.Settings.CleanupMode = .SubItems(6).Text
            My.Settings.CleanupTime = .SubItems(7).Text
            My.Settings.CleanupOld = Convert.ToBoolean(.SubItems(8).Text)
            My.Settings.CleanupOldTime = .SubItems(9).Text
            My.Settings.CleanupLarge = Convert.ToBoolean(.SubItems(10).Text)
            My.Settings.CleanupLargeSize = .SubItems(11).Text
            My.Settings.Payments = .SubItems(12).Text
            ' The cost text is turned back into a decimal with the current culture, matching how
            ' CStr stored it.
            My.Settings.PaymentsCostColor = Convert.ToDecimal(.SubItems(13).Text)
            My.Settings.PaymentsCostBW = Convert.ToDecimal(.SubItems(14).Text)
            ' Indices 16 and 15 follow the SELECT order, so RequireCust is read before RoundCash
            ' even though RoundCash sits at the lower index.
            My.Settings.PaymentsRequireCust = Convert.ToBoolean(.SubItems(16).Text)
            My.Settings.PaymentsRoundCash = Convert.ToBoolean(.SubItems(15).Text)
            My.Settings.Reports = .SubItems(17).Text
        End With

        ' The values are saved and reloaded before PQM.PRO() so that it reads what was just
        ' persisted.
        My.Settings.Save()
        My.Settings.Reload()
        ' PQM.PRO runs only after the settings are saved and reloaded, and the form closes only
        ' after it returns.
        PQM.PRO()
        Close()
        Return True
    End Function
End Class
