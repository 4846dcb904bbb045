Imports System.Data.Oledb
Imports Microsoft.Win32

Module Database
    'this is the global connection to the database.  always use this for database operations
    Public DBcon As New OleDbConnection
    Public DBActive As Boolean = False
    Public DBLocation As String
    Public ActiveCustomerID As Integer

    Function CheckForDBDriver()
        Try
            'CheckforDBDriver checks to see if the local computer has the proper driver
            'installed to work with our database.  If not, then a prompt will appear
            'redirecting the user to Microsoft's web site for additional information. 

            Dim result As Boolean = False
            ' The provider named here must match the PROVIDER string used in OpenDB and
            ' MigrateTable.
            For Each x In My.Computer.Registry.ClassesRoot.GetSubKeyNames
                If x = "Microsoft.ACE.OLEDB.12.0" Then result = True : Exit For
            Next
            If result = False Then
                MsgBox("Your computer requires additional files for database functionality. When you press OK your browser will open to download these files from Microsoft. Please restart the application once installed to enable database functionality.", CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
                Process.Start("http://www.microsoft.com/en-us/download/confirmation.aspx?id=13255")
                ' Disabling this menu item is the switch that every other database routine checks
                ' before doing anything.
                PQM.DatabaseToolStripMenuItem.Enabled = False
                Return (False)
            Else
                Return (True)
            End If

        Catch ex As Exception
            Return (False)
        End Try

    End Function
    Sub CreateDatabase(ByVal folderpath)
        'if remote settings are not being used then we should allow access to database functionality
        If PQM.DatabaseToolStripMenuItem.Enabled = False Then Exit Sub
        'we use the default PQM.accdb database as the archived name as well as the constructing point for the new PQM.accdb database
        Try
            ' An existing file is kept and only version-checked. The embedded template is written
            ' only when no database is present.
            If System.IO.File.Exists(folderpath & "\PQM.accdb") = False Then
                'if the directory doesn't exist then we should create it
                If System.IO.Directory.Exists(folderpath) = False Then System.IO.Directory.CreateDirectory(folderpath)
                ' False means the template bytes replace the file rather than being appended.
                My.Computer.FileSystem.WriteAllBytes(folderpath & "\PQM.accdb", My.Resources.PQM, False)
            Else
                Update_DB_Structure()
            End If

        Catch ex As Exception
            MsgBox("Create Database: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
        End Try


    End Sub
    ''' <summary>
    ''' ArchiveDatabase replaces the current file with a fresh template and then carries user
    ''' reports and favorites across from the archived copy.
    ''' </summary>
    Sub ArchiveDatabase(ByVal folderpath)
        'if remote settings are not being used then we should allow access to database functionality
        If PQM.DatabaseToolStripMenuItem.Enabled = False Then Exit Sub
        'the idea is simple.. archive the existing database and then create a new one.
        'we use the default PQM.accdb database as the archived name as well as the constructing point for the new PQM.accdb database
        Try
            ' The Access file is locked while the shared connection is open, so it must be closed
            ' before the copy and delete.
            CloseDB()
            Dim MyEnter As String = Environment.NewLine
            Dim archiveto As String = ""
            If System.IO.File.Exists(folderpath & "\PQM.accdb") = True Then
                ' The date parts are not zero-padded, so 7 March at 09:05:02 gives
                ' archive_PQM_2024-3-7_9-5-2. Two archives in the same second would collide, and
                ' File.Copy throws because the target exists.
                archiveto = folderpath & "\archive_PQM_" & Year(Now()) & "-" & Month(Now()) & "-" & DatePart("d", Now()) & "_" & Hour(Now()) & "-" & Minute(Now()) & "-" & Second(Now()) & ".accdb"
                System.IO.File.Copy(folderpath & "\PQM.accdb", archiveto)
                System.IO.File.Delete(folderpath & "\PQM.accdb")
            End If
            'do it...
            CreateDatabase(folderpath)


            'move the favorites and reports from the extracted database to the new database
            Dim ReportArchiveResult As String = "Report migration failed."
            Dim FavoriteArchiveResult As String = "Favourites migration failed."
            ' archiveto is passed by reference. If no database existed it is still empty, so
            ' MigrateTable asks the user for a source file and writes the choice back here for the
            ' message.
            Dim migrated As Boolean = MigrateTable(archiveto, folderpath & "\PQM.accdb", _
                                               "SELECT [Code],[Title],[Description],[SQL] FROM PQM_Reports WHERE [Code] = ''", _
                                               "PQM_Reports")
            If migrated = True Then ReportArchiveResult = "Custom reports migrated successfully!"
            ' The column names of this SELECT become the INSERT column list, so each one must
            ' exist in the destination table.
            migrated = MigrateTable(archiveto, folderpath & "\PQM.accdb", _
                                "SELECT [Description], [Server], [Queue], [Monitor], [AutoQueue], [Cleanup], [CleanupMode], [CleanupTime], [CleanupOld], [CleanupOldTime], [CleanupLarge], [CleanupLargeSize], [Payments], [PaymentsCostColor], [PaymentsCostBW], [Reports] FROM PQM_Favorites", _
                                "PQM_Favorites")
            If migrated = True Then FavoriteArchiveResult = "Favorites migrated successfully!"

            MsgBox("Your existing database has been archived as:" & MyEnter & archiveto & MyEnter & ReportArchiveResult & MyEnter & FavoriteArchiveResult, CType(vbInformation + vbOKOnly, MsgBoxStyle), PQM.Text)

        Catch ex As Exception
            MsgBox("Archive Database Error: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
        End Try


    End Sub
    Sub DeleteDatabase(ByVal folderpath)
        'if remote settings are not being used then we should allow access to database functionality
        If PQM.DatabaseToolStripMenuItem.Enabled = False Then Exit Sub
        'the idea is simple.. delete the existing database and then create a new one.
        'we use the default PQM.accdb database as the deleted name as well as the constructing point for the new PQM.accdb database
        Try
            ' The database is not reopened here. UpdateJobLog and the report routines open it on
            ' demand through DBActive.
            CloseDB()
            Dim MyEnter As String = Environment.NewLine
            If System.IO.File.Exists(folderpath & "\PQM.accdb") = True Then System.IO.File.Delete(folderpath & "\PQM.accdb")
            'do it...
            CreateDatabase(folderpath)

            MsgBox("Your existing database has been deleted." & MyEnter & "A new database has been created.", CType(vbInformation + vbOKOnly, MsgBoxStyle), PQM.Text)
        Catch ex As Exception
            MsgBox("Delete Database Error: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
        End Try


    End Sub
    Sub BackupDatabase(ByVal folderpath)
        'if remote settings are not being used then we should allow access to database functionality
        If PQM.DatabaseToolStripMenuItem.Enabled = False Then Exit Sub
        Try
            CloseDB()
            Dim MyEnter As String = Environment.NewLine
            Dim backupto As String = ""
            If System.IO.File.Exists(folderpath & "\PQM.accdb") = True Then
                ' If no database exists, backupto stays empty and the message shows an empty path.
                backupto = folderpath & "\backup_PQM_" & Year(Now()) & "-" & Month(Now()) & "-" & DatePart("d", Now()) & "_" & Hour(Now()) & "-" & Minute(Now()) & "-" & Second(Now()) & ".accdb"
                System.IO.File.Copy(folderpath & "\PQM.accdb", backupto)
            End If
            MsgBox("Your existing database has been backed up as:" & MyEnter & backupto, CType(vbInformation + vbOKOnly, MsgBoxStyle), PQM.Text)
            ' The connection was closed for the copy, so it is reopened here.
            OpenDB()

        Catch ex As Exception
            MsgBox("Backup Database Error: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
        End Try


    End Sub
    Sub OpenDB()
        'if remote settings are not being used then we should allow access to database functionality
        If PQM.DatabaseToolStripMenuItem.Enabled = False Then Exit Sub
        Try
            Dim PROVIDERPart1 As String = "PROVIDER=Microsoft.ACE.OLEDB.12.0;"
            ' The path always comes from My.Settings.Database, not from the folderpath given to
            ' the create, archive and backup routines.
            Dim DBPart2 As String = "Data Source = " + My.Settings.Database & "\PQM.accdb"

            ' The connection string is only set while the connection is closed; changing it on an
            ' open connection throws.
            If DBcon.State <> ConnectionState.Open Then
                'open the connection to the database
                DBcon.ConnectionString = PROVIDERPart1 + DBPart2
                DBcon.Open()
            End If
            DBActive = True
        Catch ex As Exception
            ' Open failures are not reported. Callers learn of them only through DBActive being
            ' False.
            DBActive = False
        End Try

    End Sub
    Sub CloseDB()
        'if remote settings are not being used then we should allow access to database functionality
        If PQM.DatabaseToolStripMenuItem.Enabled = False Then Exit Sub
        Try
            ' Closing an already closed connection does nothing; any other error is ignored so
            ' DBActive is still cleared.
            DBcon.Close()
        Catch
        End Try
        DBActive = False
    End Sub
    ''' <summary>
    ''' All four arguments are ByRef. A path or query chosen in a prompt replaces the caller's
    ''' variable.
    ''' </summary>
    Function MigrateTable(ByRef sourcedb As String, ByRef destinationdb As String, _
                           ByRef sourcequery As String, ByRef destinationtable As String)
        'The purpose is to migrate a complete table in one database to another
        'it should not be the DBCon connection!!!
        'sourcedb is the full path and name to the source database
        'destinationdb is the full path and name to the destination database
        'sourcequery is the SQL query used to select the required rows of information
        'destinationtable is the name of the table for the information to be placed

        'if threre is no sourcedb selected then prompt for it
        'if threre is no destinationdb selected then prompt for it
        'if threre is no sourcequery then prompt for it
        'if sourcedb and destinationdb are the same then the process fails

        Dim sourcecon As OleDbConnection = Nothing, destcon As OleDbConnection = Nothing
        Try

            'the database (the software version) should not be open when using this function
            CloseDB()

            Dim mydbSelector As New OpenFileDialog
            If sourcedb = "" Then
                With mydbSelector
                    .Filter = "ACCDB Files (*.accdb)|*.accdb|All files (*.*)|*.*"
                    .FilterIndex = 1
                    .DefaultExt = "accdb"
                    .Title = "Select Source File"
                    .CheckPathExists = True
                    If .ShowDialog() = DialogResult.OK Then
                        sourcedb = .FileName
                    Else
                        Return (False)
                    End If
                End With
            End If

            If destinationdb = "" Then
                With mydbSelector
                    .Filter = "ACCDB Files (*.accdb)|*.accdb|All files (*.*)|*.*"
                    .FilterIndex = 1
                    .DefaultExt = "accdb"
                    .Title = "Select Destination File"
                    .CheckPathExists = True
                    If .ShowDialog() = DialogResult.OK Then
                        destinationdb = .FileName
                    Else
                        Return (False)
                    End If
                End With
            End If

            ' The paths are compared as strings, so the same file spelled another way is not
            ' caught.
            If destinationdb = sourcedb Then
                MsgBox("Source and Destination cannot be the same!", CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
                Return (False)
            End If

            Dim rtrn As String
            If sourcequery = "" Then
                rtrn = InputBox("Please provide a source query", PQM.Text)
                ' InputBox returns an empty string on Cancel, so cancelling and entering nothing
                ' both abort.
                If rtrn = "" Then Return (False)
                sourcequery = rtrn
            End If

            sourcecon = New OleDbConnection("PROVIDER=Microsoft.ACE.OLEDB.12.0;Data Source = " & sourcedb)
            destcon = New OleDbConnection("PROVIDER=Microsoft.ACE.OLEDB.12.0;Data Source = " & destinationdb)
            Dim SourceDataAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sourcequery, sourcecon)
            Dim SourceRows As DataTable = New DataTable()
            ' With zero source rows no INSERT runs, and the function still returns True.
            SourceDataAdapter.Fill(SourceRows)

            'prepare to add the rows from the archived db to the new db
            Dim qry As String = "INSERT INTO " & destinationtable & " ("
            'create a string containing the column names 
            Dim cnt As Integer = 0
            ' The first column is written without a leading comma, so the source query must return
            ' at least one column.
            qry = qry & "[" & SourceRows.Columns(0).ColumnName & "]"
            For cnt = 1 To SourceRows.Columns.Count - 1
                qry = qry & ",[" & SourceRows.Columns(cnt).ColumnName & "]"
            Next
            qry = qry & ") VALUES ("

            'open the destconnection
            Dim cmd As OleDbCommand
            Dim endingqry As String
            Dim sdestcnt As Integer = 0
            destcon.Open()
            'loop through the source rows
            For ct = 0 To SourceRows.Rows.Count - 1
                ' The placeholder list depends only on the column count, so it is the same for
                ' every row.
                endingqry = qry & "?"
                'populate the inner rows
                For sdestcnt = 1 To SourceRows.Columns.Count - 1
                    endingqry = endingqry & ",?"
                Next
                endingqry = endingqry & ")"
                cmd = New OleDbCommand(endingqry, destcon)
                'the values of the row travel as parameters, one for each column
                For sdestcnt = 0 To SourceRows.Columns.Count - 1
                    ' OleDb ignores the parameter names; the values bind to the ? marks in column
                    ' order.
                    cmd.Parameters.AddWithValue("@p" & sdestcnt, SourceRows.Rows(ct)(sdestcnt))
                Next
                cmd.ExecuteNonQuery()
            Next

            'close the sourcecon
            sourcecon.Close()
            destcon.Close()

            Return (True)

        Catch ex As Exception
            MsgBox("Migrate Error: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
            Return (False)
        Finally
            ' A failed copy leaves neither database file held open.
            If sourcecon IsNot Nothing Then sourcecon.Close()
            If destcon IsNot Nothing Then destcon.Close()
        End Try

  
    End Function

    ' Update
    Sub UpdateJobLog(ByVal myitem As ListViewItem, ByRef myaction As String, _
                     ByVal myserver As String, ByVal myqueue As String)

        'if remote settings are not being used and the user does not want to use the database
        'then we should not update the joblog
        If My.Settings.DBDisabled = True Then Exit Sub
        'if remote settings are not being used then we should allow access to database functionality
        If PQM.DatabaseToolStripMenuItem.Enabled = False Then Exit Sub

        ' OpenDB is only tried when the last attempt did not succeed.
        If DBActive = False Then OpenDB()
        If IsNothing(myitem) = True Then Exit Sub       'make sure that there is a listviewitem to process...
        Dim id As String = myitem.Text
        Dim whereclause As String
        Dim myds As New DataSet

        Try
            Dim qry As String
            Dim mydataadapter As OleDbDataAdapter
            'the following query make sure that there is a matching record
            'query types are "Add" (new), "Update" (updating existing), "Deleted" (existing now deleted),
            '                "Removed" (existing ..now gone)


            Dim updqry As String = "UPDATE PQM_Log SET "
            ' Access reads #...# date literals as month/day/year whatever the locale, so the time
            ' is fixed to that pattern with the invariant culture's separators; 3 Feb 2024 14:05:09
            ' becomes #2/3/2024 14:05:09#. The ? marks are filled by position, not by name.
            whereclause = " WHERE JobID=? and TimeSubmitted=#" & Convert.ToDateTime(myitem.SubItems(5).Text).ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "# and Server=? and Queue=?"
            qry = "Select * from PQM_Log WHERE JobID=? and TimeSubmitted=#" & Convert.ToDateTime(myitem.SubItems(5).Text).ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "# and Server=? and Queue=?"
            Dim cmd As OleDbCommand = New OleDbCommand(qry, DBcon)
            AddJobLogKeys(cmd, id, myserver, myqueue)
            Dim rw As OleDbDataReader = cmd.ExecuteReader
            ' An "Add" for a job that already has a matching row becomes an "Update", so polling
            ' the same job twice does not log it twice.
            If rw.HasRows = True And myaction = "Add" Then myaction = "Update"
            rw.Close()
            cmd.Dispose()

            'calculate the total pages and paper
            Dim thispagecount As Integer = Convert.ToInt32(myitem.SubItems(6).Text) * Convert.ToInt32(myitem.SubItems(7).Text)
            Dim thispapercount As Integer
            ' Duplex jobs use half the sheets, a half sheet counting whole: 5 pages gives 3 sheets.
            If Convert.ToBoolean(myitem.SubItems(10).Text) = True Then thispapercount = CType(Math.Round(thispagecount / 2, 0, MidpointRounding.AwayFromZero), Integer) Else thispapercount = thispagecount

            Select Case myaction
                Case "Add"
                    'new entry
                    mydataadapter = New OleDbDataAdapter(qry, DBcon)
                    AddJobLogKeys(mydataadapter.SelectCommand, id, myserver, myqueue)
                    mydataadapter.Fill(myds, "PQM_Log")
                    ' The builder derives the INSERT command from the SELECT, so the new row must
                    ' only use columns that SELECT * returned.
                    Dim mycmdbuilder As New OleDbCommandBuilder(mydataadapter)
                    mycmdbuilder.ConflictOption = ConflictOption.OverwriteChanges
                    Dim myrow As DataRow
                    myrow = myds.Tables("PQM_Log").NewRow
                    myrow("JobID") = Convert.ToInt32(myitem.Text)
                    myrow("Server") = myserver
                    myrow("Queue") = myqueue
                    myrow("Description") = myitem.SubItems(1).Text
                    myrow("JobComputer") = myitem.SubItems(4).Text
                    myrow("JobUser") = myitem.SubItems(3).Text
                    myrow("TimeSubmitted") = Convert.ToDateTime(myitem.SubItems(5).Text)
                    myrow("Priority") = Convert.ToInt32(myitem.SubItems(9).Text)
                    myrow("Pages") = Convert.ToInt32(myitem.SubItems(6).Text)
                    myrow("Copies") = Convert.ToInt32(myitem.SubItems(7).Text)
                    myrow("JobSize") = Convert.ToDouble(myitem.SubItems(8).Text)
                    myrow("Duplex") = Convert.ToBoolean(myitem.SubItems(10).Text)
                    myrow("Color") = Convert.ToBoolean(myitem.SubItems(11).Text)
                    ' Deleted and Resumed stay null until the "Deleted" or "Resumed" action stamps
                    ' them. "Cancel" sets them back to null.
                    myrow("Deleted") = DBNull.Value
                    myrow("Resumed") = DBNull.Value
                    myrow("PQMUser") = System.Environment.UserName
                    myrow("PQMComputer") = System.Environment.MachineName
                    myrow("Comments") = ""
                    myrow("Added") = Now()
                    myrow("Updated") = DBNull.Value
                    myrow("TotalPages") = thispagecount
                    myrow("TotalPaper") = thispapercount
                    myds.Tables("PQM_Log").Rows.Add(myrow)
                    mydataadapter.Update(myds, "PQM_Log")
                    mydataadapter.Dispose()
                Case "Update"
                    'update non-most recent information (make no changes to resume, delete, comments)
                    qry = updqry
                    qry = qry & "TotalPages=" & thispagecount
                    qry = qry & ", TotalPaper=" & thispapercount
                    qry = qry & ", Description=?"
                    ' JobComputer is only set when the list has a value, so a blank cell never
                    ' overwrites a stored name. The parameter at the matching line must use the
                    ' same test, or the positional parameters shift by one.
                    If myitem.SubItems(4).Text <> "" Then qry = qry & ", JobComputer=?"
                    qry = qry & ", Priority=" & Convert.ToInt32(myitem.SubItems(9).Text)
                    qry = qry & ", Pages=" & Convert.ToInt32(myitem.SubItems(6).Text)
                    qry = qry & ", Copies=" & Convert.ToInt32(myitem.SubItems(7).Text)
                    ' A size of zero or less leaves the stored JobSize as it was.
                    If Convert.ToDouble(myitem.SubItems(8).Text) > 0 Then qry = qry & ", JobSize=" & Convert.ToDouble(myitem.SubItems(8).Text).ToString(Globalization.CultureInfo.InvariantCulture)
                    qry = qry & ", Duplex=" & Convert.ToBoolean(myitem.SubItems(10).Text)
                    qry = qry & ", Color=" & Convert.ToBoolean(myitem.SubItems(11).Text)
                    qry = qry & ", Updated=#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
                    qry = qry & whereclause
                    Dim cmdupd As OleDbCommand = New OleDbCommand(qry, DBcon)
                    cmdupd.Parameters.AddWithValue("@Description", myitem.SubItems(1).Text)
                    If myitem.SubItems(4).Text <> "" Then cmdupd.Parameters.AddWithValue("@JobComputer", myitem.SubItems(4).Text)
                    ' Description and JobComputer come before the WHERE clause in the text, so
                    ' their parameters must be added before the three key parameters.
                    AddJobLogKeys(cmdupd, id, myserver, myqueue)
                    cmdupd.ExecuteNonQuery()
                Case "Deleted"
                    qry = updqry
                    qry = qry & "Deleted=#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
                    qry = qry & ", Updated=#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
                    qry = qry & whereclause
                    Dim cmdupd As OleDbCommand = New OleDbCommand(qry, DBcon)
                    AddJobLogKeys(cmdupd, id, myserver, myqueue)
                    cmdupd.ExecuteNonQuery()
                Case "Removed"
                    qry = updqry
                    qry = qry & "Updated=#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
                    qry = qry & whereclause
                    Dim cmdupd As OleDbCommand = New OleDbCommand(qry, DBcon)
                    AddJobLogKeys(cmdupd, id, myserver, myqueue)
                    cmdupd.ExecuteNonQuery()
                Case "Resumed"
                    qry = updqry
                    qry = qry & "Resumed=#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
                    qry = qry & ", Updated=#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
                    qry = qry & whereclause
                    Dim cmdupd As OleDbCommand = New OleDbCommand(qry, DBcon)
                    AddJobLogKeys(cmdupd, id, myserver, myqueue)
                    cmdupd.ExecuteNonQuery()
                Case "Comments"
                    qry = updqry
                    qry = qry & "Comments=?"
                    qry = qry & ", Updated=#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
                    qry = qry & whereclause
                    Dim cmdupd As OleDbCommand = New OleDbCommand(qry, DBcon)
                    cmdupd.Parameters.AddWithValue("@Comments", myitem.SubItems(12).Text)
                    AddJobLogKeys(cmdupd, id, myserver, myqueue)
                    cmdupd.ExecuteNonQuery()
                Case "Cancel"
                    qry = updqry
                    qry = qry & "Resumed=NULL"
                    qry = qry & ", Updated=#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
                    qry = qry & ", Deleted=NULL"
                    qry = qry & whereclause
                    Dim cmdupd As OleDbCommand = New OleDbCommand(qry, DBcon)
                    AddJobLogKeys(cmdupd, id, myserver, myqueue)
                    cmdupd.ExecuteNonQuery()
            End Select

        Catch ex As Exception
            ' Log failures are traced and never shown, so a failed update leaves the list view
            ' unchanged without telling the user.
            Trace.TraceInformation("UpdateJobLog: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Keys are added in WHERE clause order: JobID, Server, Queue. A null server or queue is sent
    ''' as an empty string. A JobID that is not numeric throws here.
    ''' </summary>
    Private Sub AddJobLogKeys(ByVal cmd As OleDbCommand, ByVal id As String, ByVal myserver As String, ByVal myqueue As String)
        'the key values of a job log record, in the order of the where clause
        cmd.Parameters.AddWithValue("@JobID", Convert.ToInt32(id))
        cmd.Parameters.AddWithValue("@Server", If(myserver, ""))
        cmd.Parameters.AddWithValue("@Queue", If(myqueue, ""))
    End Sub


    ' Load
    Sub LoadServers(ByRef mycombo As ComboBox)
        Try
            OpenDB()
            Dim myds As New DataSet
            ' GROUP BY on the single column yields each server once.
            Dim qry As String = "SELECT PQM_Log.[Server] FROM PQM_Log GROUP BY PQM_Log.[Server]"
            Dim mydataadapter As OleDbDataAdapter
            mydataadapter = New OleDbDataAdapter(qry, DBcon)
            mydataadapter.Fill(myds, "PQM_Servers")
            Dim serv As String
            ' The typed text is saved because clearing the items can clear it, and it is put back
            ' afterwards.
            serv = mycombo.Text
            mycombo.Items.Clear()
            For i = 0 To myds.Tables("PQM_Servers").Rows.Count - 1
                mycombo.Items.Add(myds.Tables("PQM_Servers").Rows(i)("Server"))
            Next
            mycombo.Text = serv
        Catch ex As Exception
            MsgBox("Load Servers: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
        End Try
    End Sub
    Sub LoadReports(ByRef mycombo As ComboBox)
        Try

            If DBActive = False Then OpenDB()
            Dim myds As New DataSet
            Dim qry As String = "SELECT PQM_Reports.[ID], PQM_Reports.[Title] FROM PQM_Reports"
            Dim mydataadapter As OleDbDataAdapter
            mydataadapter = New OleDbDataAdapter(qry, DBcon)
            mydataadapter.Fill(myds, "PQM_ReportsList")
            Dim serv As String
            serv = mycombo.Text
            mycombo.Items.Clear()
            ' ID 0 is the entry for a new report, so report IDs listed after it are taken from the
            ' table.
            mycombo.Items.Add("0 - <New Report>")
            For i = 0 To myds.Tables("PQM_ReportsList").Rows.Count - 1
                mycombo.Items.Add(myds.Tables("PQM_ReportsList").Rows(i)("ID") & " - " & myds.Tables("PQM_ReportsList").Rows(i)("Title"))
            Next
            mycombo.Text = serv

        Catch ex As Exception
            MsgBox("Load Reports List: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
        End Try

    End Sub
    ''' <summary>
    ''' The text boxes are filled from the report row and True is returned; any failure shows a
    ''' message and returns False.
    ''' </summary>
    Function SelectReport(ByRef rid As String, ByRef rcode As TextBox, ByRef rtitle As TextBox, ByRef rdescription As TextBox, ByRef rsql As TextBox)
        Try

            If DBActive = False Then OpenDB()
            Dim myds As New DataSet
            Dim qry As String = "SELECT * FROM PQM_Reports WHERE [ID] = ?"
            Dim mydataadapter As OleDbDataAdapter
            mydataadapter = New OleDbDataAdapter(qry, DBcon)
            ' CInt throws on an ID that is not numeric, and the message box reports it.
            mydataadapter.SelectCommand.Parameters.AddWithValue("@ID", CInt(rid))
            mydataadapter.Fill(myds, "PQM_ReportsGet")
            ' If no row matches, the text boxes keep their previous contents and the function
            ' still returns True.
            For i = 0 To myds.Tables("PQM_ReportsGet").Rows.Count - 1
                rtitle.Text = myds.Tables("PQM_ReportsGet").Rows(i)("Title")
                rcode.Text = myds.Tables("PQM_ReportsGet").Rows(i)("Code")
                rdescription.Text = myds.Tables("PQM_ReportsGet").Rows(i)("Description")
                rsql.Text = myds.Tables("PQM_ReportsGet").Rows(i)("SQL")
            Next
            Return (True)

        Catch ex As Exception
            MsgBox("Select Report: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
            Return (False)
        End Try


    End Function


    ' Run
    Sub RunReport(ByRef SQLquery As String, ByRef lstview As ListView)
        Try


            If DBActive = False Then OpenDB()
            Dim myds As New DataSet
            Dim mydataadapter As OleDbDataAdapter
            mydataadapter = New OleDbDataAdapter(SQLquery, DBcon)
            mydataadapter.Fill(myds, "PQM_Report")
            Dim rw As Integer = 0
            Dim rwCol As Integer = 0
            Dim myliitem As ListViewItem
            ' Clear removes the columns as well as the items, so each report rebuilds its own
            ' headers.
            lstview.Clear()
            'first add the columns

            For rwCol = 0 To myds.Tables(0).Columns.Count - 1
                lstview.Columns.Add(myds.Tables(0).Columns(rwCol).ColumnName)
            Next

            'now add the records

            For rw = 0 To myds.Tables(0).Rows.Count - 1
                ' The first column becomes the item text and the rest become subitems, which is
                ' the layout the CSV and HTML exports read back.
                myliitem = lstview.Items.Add(myds.Tables(0).Rows(rw)(0).ToString)
                For rwCol = 1 To myds.Tables(0).Columns.Count - 1
                    myliitem.SubItems.Add(myds.Tables(0).Rows(rw)(rwCol).ToString)
                Next
            Next

            'adjust the columns
            Dim myCol As System.Windows.Forms.ColumnHeader
            For Each myCol In lstview.Columns
                ' A width of -2 sizes each column to fit the wider of its header and its contents.
                myCol.Width = -2
            Next

        Catch ex As Exception
            MsgBox("Run Report: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
        End Try

    End Sub


    ' Add
    Function AddReport(ByRef rcode As String, ByRef rtitle As String, ByRef rdescription As String, ByRef rsql As String, Optional ByRef risadmin As Boolean = False)
        Try

            Dim qry As String = "INSERT INTO PQM_Reports (Code,Title,Description,[SQL])"
            qry = qry & " VALUES ("
            ' Non-admin reports get a literal empty Code and no Code parameter, so the parameter
            ' count must follow the same risadmin test.
            If risadmin = False Then qry = qry & "''," Else qry = qry & "?,"
            qry = qry & "?,"
            qry = qry & "?,"
            Dim rsql2 As String = rsql
            ' Double quotes in the stored SQL become single quotes; WHERE Queue = "A" is stored as
            ' WHERE Queue = 'A'.
            rsql2 = Replace(rsql2, """", "'")
            qry = qry & "?"
            qry = qry & ")"

            Dim cmdupd As OleDbCommand = New OleDbCommand(qry, DBcon)
            If risadmin = True Then cmdupd.Parameters.AddWithValue("@Code", If(rcode, ""))
            cmdupd.Parameters.AddWithValue("@Title", If(rtitle, ""))
            cmdupd.Parameters.AddWithValue("@Description", If(rdescription, ""))
            cmdupd.Parameters.AddWithValue("@SQL", If(rsql2, ""))
            cmdupd.ExecuteNonQuery()
            MsgBox("Report Added!", CType(vbInformation + vbOKOnly, MsgBoxStyle), PQM.Text)
            Return (True)
        Catch ex As Exception
            MsgBox("Add Report: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
            Return (False)
        End Try

    End Function
    Function UpdateReport(ByRef rid As String, ByRef rcode As String, ByRef rtitle As String, ByRef rdescription As String, ByRef rsql As String)
        Try

            Dim qry As String = "UPDATE PQM_Reports SET "
            qry = qry & "Code=?,"
            qry = qry & "Title=?,"
            qry = qry & "Description=?,"
            qry = qry & "PQM_Reports.SQL=?"
            qry = qry & " WHERE ID = ?"
            Dim cmdupd As OleDbCommand = New OleDbCommand(qry, DBcon)
            cmdupd.Parameters.AddWithValue("@Code", If(rcode, ""))
            cmdupd.Parameters.AddWithValue("@Title", If(rtitle, ""))
            cmdupd.Parameters.AddWithValue("@Description", If(rdescription, ""))
            cmdupd.Parameters.AddWithValue("@SQL", If(rsql, ""))
            ' ID is added last because the WHERE clause comes after the four SET placeholders.
            cmdupd.Parameters.AddWithValue("@ID", CInt(rid))
            cmdupd.ExecuteNonQuery()
            MsgBox("Report Updated!", CType(vbInformation + vbOKOnly, MsgBoxStyle), PQM.Text)
            Return (True)
        Catch ex As Exception
            MsgBox("Update Report: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
            Return (False)
        End Try


    End Function
    ''' <summary>
    ''' Deletes by ID only. A non-numeric ID throws at CInt and is reported.
    ''' </summary>
    Function DeleteReport(ByRef rid As String)
        Try

            Dim qry As String = "DELETE FROM PQM_Reports"
            qry = qry & " WHERE ID = ?"
            Dim cmdupd As OleDbCommand = New OleDbCommand(qry, DBcon)
            cmdupd.Parameters.AddWithValue("@ID", CInt(rid))
            cmdupd.ExecuteNonQuery()
            MsgBox("Report Deleted!", CType(vbInformation + vbOKOnly, MsgBoxStyle), PQM.Text)
            Return (True)
        Catch ex As Exception
            MsgBox("Delete Report: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
            Return (False)
        End Try


    End Function

    ' Export To
    Sub ExportGridToCSV(ByRef myfilename As String, ByRef mygrid As ListView)
        'this variable stores the report information
        Dim mycsv As String, fullpath As String
        Dim mycspart As String

        Try

            'first use the column headers for the field names
            Dim myitem As Object

            mycspart = ""
            For Each myitem In mygrid.Columns
                ' Every field, the last one included, is followed by a comma; headers Server and
                ' Queue give "Server,Queue,".
                mycspart = mycspart & myitem.Text & ","
            Next
            ' Excel treats a file whose first two characters are "ID" as SYLK instead of CSV, so a
            ' leading asterisk is added. The test is case-sensitive.
            If Left(mycspart, 2) = "ID" Then mycspart = "*" & mycspart
            mycsv = mycspart & ControlChars.NewLine

            ' Each value is quoted, its quotes doubled, so a comma or line break stays in its field.
            For Each myitem In mygrid.Items
                mycspart = """" & Replace(myitem.Text, """", """""") & ""","
                For cntr = 1 To mygrid.Columns.Count - 1
                    mycspart = mycspart & """" & Replace(myitem.SubItems(cntr).Text, """", """""") & ""","
                Next
                mycsv = mycsv & mycspart & ControlChars.NewLine
            Next

            ' The file text is built before the dialog, so cancelling the dialog discards it
            ' without writing.
            Dim myreportdialog As New SaveFileDialog
            With myreportdialog
                .FileName = myfilename
                .Filter = "CSV Files (*.csv)|*.csv|All files (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = "csv"
                .Title = "Select Save Location"
                .OverwritePrompt = True
                .CreatePrompt = False
                .CheckPathExists = True
                If .ShowDialog() = DialogResult.OK Then
                    fullpath = .FileName
                Else : Exit Sub
                End If
            End With
            ' WriteAllText replaces any existing file; the overwrite prompt above is the only
            ' guard.
            System.IO.File.WriteAllText(fullpath, mycsv)
            'ask to open resulting report
            If MsgBox("Do you want to view your report?", vbYesNo, PQM.Text) = MsgBoxResult.Yes Then Process.Start(fullpath)

        Catch ex As Exception
            MsgBox("Export to CSV: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
        End Try


    End Sub
    Sub ExportGridToHTML(ByRef mytitle As String, ByRef mydescription As String, ByRef mygrid As ListView)
        'this variable stores the report information
        Dim myhtml As String, fullpath As String

        Try

            'set up the top part
            myhtml = "<html><head><title>" & mytitle & "</title>"
            myhtml = myhtml & "<style>body {font-family: Arial,Helvetica;} h1 {color: blue;} h3 {font-style: Italic;} table th {color: white; background-color: #333333;}</style></head><body>"

            myhtml = myhtml & "<p><h1>" & mytitle & "</h1></p>"
            myhtml = myhtml & "<p><h3>" & mydescription & "</h3></p>"

            'first use the column headers for the field names
            myhtml = myhtml & "<table border='1'><tr>"
            Dim myitem As Object

            For Each myitem In mygrid.Columns
                myhtml = myhtml & "<th>" & myitem.Text & "</th>"
            Next

            'then use the data for the data
            myhtml = myhtml & "</tr>"
            For Each myitem In mygrid.Items
                myhtml = myhtml & "<tr><td>" & myitem.Text & "</td>"
                For cntr = 1 To mygrid.Columns.Count - 1
                    myhtml = myhtml & "<td>" & myitem.SubItems(cntr).Text & "</td>"
                Next
                myhtml = myhtml & "</tr>"
            Next


            myhtml = myhtml & "</table></body></html>"

            Dim myreportdialog As New SaveFileDialog
            With myreportdialog
                ' The report title doubles as the suggested file name.
                .FileName = mytitle
                .Filter = "HTML Files (*.htm)|*.htm|All files (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = "htm"
                .Title = "Select Save Location"
                .OverwritePrompt = True
                .CreatePrompt = False
                .CheckPathExists = True
                If .ShowDialog() = DialogResult.OK Then
                    fullpath = .FileName
                Else : Exit Sub
                End If
            End With
            System.IO.File.WriteAllText(fullpath, myhtml)
            'ask to open resulting report
            If MsgBox("Do you want to view your report?", vbYesNo, PQM.Text) = MsgBoxResult.Yes Then Process.Start(fullpath)


        Catch ex As Exception
            MsgBox("Export to HTML: " & ex.Message, CType(vbCritical + vbOKOnly, MsgBoxStyle), PQM.Text)
        End Try


    End Sub

    ' Update DB Structure
    Function Update_DB_Structure()
        'if remote settings are not being used then we should allow access to database functionality
        If PQM.DatabaseToolStripMenuItem.Enabled = False Then Exit Function
        ' Any error from here on jumps to NotUD, and the function then returns Nothing rather than
        ' True.
        On Error GoTo NotUD
        Dim DBUpdated As Boolean = False

        OpenDB()
        Dim qry As String
        Dim mydataadapter As OleDbDataAdapter
        Dim myds As New DataSet
        qry = "select * from PQM_Settings WHERE Sys=True and Setting='DBVersion'"
        mydataadapter = New OleDbDataAdapter(qry, DBcon)
        mydataadapter.Fill(myds, "PQM_Settings")

        ' The template's settings table holds a system row DBVersion; only version 4 is accepted.
        ' If the row is missing, Rows(0) throws and control goes to NotUD.
        If myds.Tables("PQM_Settings").Rows(0)("SettingValue") <> 4 Then
            MsgBox("Please Manually Archive or Delete Database.", CType(vbInformation + vbOKOnly, MsgBoxStyle), PQM.Text)
        End If

        If DBUpdated = True Then MsgBox("Database Updated", CType(vbInformation + vbOKOnly, MsgBoxStyle), PQM.Text)
        Return (True)

NotUD:
        MsgBox("Database update error. Recommend Manual Archiving.", CType(vbInformation + vbOKOnly, MsgBoxStyle), PQM.Text)

    End Function

End Module
