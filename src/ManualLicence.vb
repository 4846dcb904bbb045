Public Class ManualLicence

    ''' <summary>
    ''' Shows the request code for the key last checked on this machine; the vendor answers it with
    ''' an activation code, its signature over that request code.
    ''' </summary>
    Private Sub ManualLicence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtRequestCode.Text = RequestCode()
        txtActivationCode.Text = ""
        lblActivationResult.Text() = ""
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If ValidateActivation(txtActivationCode.Text) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            lblActivationResult.Text() = "Invalid activation code"
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
