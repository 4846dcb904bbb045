''' <summary>
''' Dialog for entering, checking and saving a licence key, loading the stored key and key type from
''' user settings when it opens. Validate runs a local check, chosen by which radio button is set,
''' and then an online check, and enables OK when both pass. If only the online check fails, a
''' ManualLicence dialog that returns OK enables it instead. OK stores the key and type in settings
''' before calling SaveValidation and then PQM.PRO, and then closes.
''' </summary>
Public Class Licence

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        My.Settings.Licence = txtLicenceKey.Text
        My.Settings.OldLicence = rdiLicence1.Checked
        SaveValidation()
        PQM.PRO()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Licence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtLicenceKey.Text() = My.Settings.Licence
        ' Only the first radio button is set from settings, so when OldLicence is False the second
        ' keeps whatever state the form gives it.
        If My.Settings.OldLicence Then
            rdiLicence1.Checked = True
        End If
        txtLicenceName.Text() = LicenceName
        If MakeNewLicence Then
            btnMakeLicence.Visible = True
        End If
    End Sub

    Private Sub rdiLicence1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiLicence1.CheckedChanged
        ' Each of the two handlers clears the other button, so at most one key type is selected.
        ' Unchecking raises the other handler, which does nothing.
        If rdiLicence1.Checked = True Then
            rdiLicence2.Checked = False
        End If
    End Sub

    Private Sub rdiLicence2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiLicence2.CheckedChanged
        If rdiLicence2.Checked = True Then
            rdiLicence1.Checked = False
        End If
    End Sub

    Private Sub btnValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        ' An empty key skips validation entirely and leaves the result label unchanged.
        If txtLicenceKey.Text <> "" Then
            Me.Cursor = Cursors.WaitCursor
            Dim ValidLicence As Object
            If rdiLicence1.Checked Then
                ValidLicence = ValidateLicence(txtLicenceKey.Text, True)
            Else
                ValidLicence = ValidateLicence(txtLicenceKey.Text, False)
            End If
            Dim OnlineLicence As Object = ValidateLicenceOnline()
            ' Both results are Objects, so And is resolved at run time, and the online check has
            ' already run even if the local check failed. Local True with online False goes to the
            ' manual-licence branch.
            If ValidLicence And OnlineLicence Then
                OK_Button.Enabled = True
                txtLicenceName.Text() = LicenceName
                lblLicenceResult.Text() = "True"
            Else
                If ValidLicence Then
                    OK_Button.Enabled = False
                    txtLicenceName.Text() = ""
                    lblLicenceResult.Text() = "Failed online validation"
                    ' MsgBoxResult.Ok and DialogResult.OK share the value 1, so this matches a
                    ' dialog closed with OK.
                    If ManualLicence.ShowDialog() = MsgBoxResult.Ok Then
                        OK_Button.Enabled = True
                        txtLicenceName.Text() = LicenceName
                        lblLicenceResult.Text() = "True"
                    End If
                Else
                    OK_Button.Enabled = False
                    txtLicenceName.Text() = ""
                    lblLicenceResult.Text() = "False"
                End If
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnMakeLicence_Click(sender As Object, e As EventArgs) Handles btnMakeLicence.Click
        MakeLicence()
    End Sub
End Class
