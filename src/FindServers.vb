''' <summary>
''' Lets the user pick a print server published in the directory and passes the choice to the main
''' form's server box. Load fills the list, selecting a row enables OK, and OK writes the selected
''' text into PQM.cmbServer before closing.
''' </summary>
Public Class FindServers

    ''' <summary>
    ''' Lists each server that has published a print queue in the directory once, by its short name.
    ''' </summary>
    Private Sub FindServers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstServers.Items.Clear()
        Try
            Dim searcher As New DirectorySearcher(New DirectoryEntry(), "(objectClass=printQueue)")
            For Each result As SearchResult In searcher.FindAll()
                Dim server As String
                If result.Properties("shortServerName").Count > 0 Then
                    server = result.Properties("shortServerName")(0).ToString
                Else
                    ' With no short name, the first label of the full name is used, so
                    ' "print01.corp.local" gives "print01".
                    server = Split(result.Properties("serverName")(0).ToString, ".")(0)
                End If
                ' A server with several queues yields several results, so the exact-text check
                ' keeps one entry each.
                If Not lstServers.Items.Contains(server) Then lstServers.Items.Add(server)
            Next
        Catch ex As Exception
            ' A failure ends the listing but keeps the servers already added.
            MsgBox("Find Servers: " & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub lstServers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstServers.SelectedIndexChanged
        OK_Button.Enabled = lstServers.SelectedIndex >= 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        PQM.cmbServer.Text = lstServers.Text
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
