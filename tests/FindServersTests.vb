''' <summary>Find Servers, against the directory stand-in that stubs/ldap/start runs.</summary>
Public Class FindServersTests

    Private Shared Sub Publish(ByVal server As String, ByVal share As String)
        Dim root = AppDomain.CurrentDomain.BaseDirectory
        ' Walks up from the test binaries' folder until the publish script is found.
        While Not File.Exists(Path.Combine(root, "stubs", "ldap", "publish"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        ' Runs the script with the server and the share, and waits, so the entry exists before the
        ' dialog reads the directory.
        Process.Start(New ProcessStartInfo(Path.Combine(root, "stubs", "ldap", "publish"), server & " " & share) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    <Fact>
    Public Sub PublishedServersAreListedOnceAndTheChosenOneGoesToTheServerBox()
        Publish("FINDA", "Laser1")
        Publish("FINDA", "Laser2")
        Publish("FINDB.pqm.test", "Colour1")
        UiHost.OnUi(Sub()
                        Dim dialog = My.MyProject.Forms.FindServers
                        dialog.Show()
                        Dim listed = dialog.lstServers.Items.Cast(Of String)
                        ' Two shares on FINDA must list the server once.
                        Assert.Single(listed, Function(s) s = "FINDA")
                        ' The name with a domain suffix is listed by its first label only.
                        Assert.Single(listed, Function(s) s = "FINDB")
                        dialog.lstServers.SelectedItem = "FINDB"
                        dialog.OK_Button.PerformClick()
                        ' OK copies the chosen server into the main form's server box.
                        Assert.Equal("FINDB", Main.cmbServer.Text)
                    End Sub)
    End Sub
End Class
