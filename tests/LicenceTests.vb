''' <summary>
''' The licence dialog and the licence rules. No key signed by the vendor exists, so only refusals are shown; keys
''' here are signed by the tests' own key pair.
''' </summary>
Public Class LicenceTests
    ''' <summary>
    ''' The tests' own RSA pair, created once and shared by every test in this class. Signatures
    ''' made with it are the ones the licence rules must refuse.
    ''' </summary>
    Private Shared ReadOnly Other As New Security.Cryptography.RSACryptoServiceProvider(1024)

    Public Sub New()
        ' xUnit runs this constructor before each test, so every test uses this server setting
        ' rather than a saved one.
        My.Settings.LicenceServer = "http://127.0.0.1:9/"
    End Sub

    ''' <summary>
    ''' Base64 of the UTF-8 bytes, the form a key's name part takes.
    ''' </summary>
    Private Shared Function B64(ByVal value As String) As String
        Return Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(value))
    End Function

    Private Shared Function Sign(ByVal value As String) As String
        ' An RSA signature over the UTF-8 bytes with SHA-256, in Base64.
        Return Convert.ToBase64String(Other.SignData(Text.Encoding.UTF8.GetBytes(value), "SHA256"))
    End Function

    <Fact>
    Public Sub LicenceDialog()
        Dim keyFile = Path.Combine(NewFolder(), "private.xml")
        ' The private key is written as XML so that the make-licence step can be given its path.
        File.WriteAllText(keyFile, Other.ToXmlString(True))
        ' With MakeNewLicence off, the make button must be hidden.
        MakeNewLicence = False
        OnUi(Sub()
                 My.Settings.Licence = "saved-key"
                 My.Settings.OldLicence = True
                 Dim f = My.MyProject.Forms.Licence
                 f.Show()
                 ' And, not AndAlso, joins the three checks into one assertion that evaluates all
                 ' of them.
                 Assert.True(f.txtLicenceKey.Text = "saved-key" And f.rdiLicence1.Checked And Not f.btnMakeLicence.Visible)
                 f.txtLicenceKey.Text = ""
                 f.btnValidate.PerformClick()
                 ' An empty key leaves the result blank. A key that fails shows "False" and keeps
                 ' OK disabled.
                 Assert.Equal("", f.lblLicenceResult.Text)
                 f.txtLicenceKey.Text = "saved-key"
                 f.btnValidate.PerformClick()
                 Assert.Equal("False", f.lblLicenceResult.Text)
                 Assert.False(f.OK_Button.Enabled)
                 f.Close()
             End Sub)
        MakeNewLicence = True
        ' Answers the licensee's name and then the key file path.
        Answer("Test Licensee", keyFile)
        OnUi(Sub()
                 Dim f = My.MyProject.Forms.Licence
                 f.Show()
                 f.btnMakeLicence.PerformClick()
                 ' A made key starts with the Base64 name followed by "-".
                 Assert.StartsWith(B64("Test Licensee") & "-", f.txtLicenceKey.Text)
                 f.btnValidate.PerformClick()
                 Assert.Equal("False", f.lblLicenceResult.Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub KeysNotSignedByTheVendorAreRefused()
        ' A key is the Base64 name, then "-", then a signature over the name and "|v6".
        Dim key = B64("Test") & "-" & Sign("Test|v6")
        Assert.False(ValidateLicence(B64("Tester") & "-" & Sign("Test|v6"), False)) ' tampered
        Assert.False(ValidateLicence(key, True)) ' the other version
        Assert.False(ValidateLicence(key, False)) ' signed by another key pair
        Assert.False(ValidateLicence("", False))
        ' After these refusals, no licensee name is kept.
        Assert.Equal("", LicenceName)
    End Sub

    <Fact>
    Public Sub OnlineCheckRefusesWithoutAServer()
        ' A local check runs first. The online check must still fail with no server answering.
        ValidateLicence(B64("Test") & "-" & Sign("Test|v6"), False)
        Assert.False(ValidateLicenceOnline())
    End Sub

    <Fact>
    Public Sub ManualActivationNotSignedByTheVendorIsRefused()
        ' Answers with a signed request code and then Cancel.
        Answer(Sign(RequestCode()), DialogResult.Cancel)
        OnUi(Sub()
                 Dim f = My.MyProject.Forms.ManualLicence
                 Assert.Equal(DialogResult.Cancel, f.ShowDialog())
                 Assert.Equal("Invalid activation code", f.lblActivationResult.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub ValidationFromAnotherMachineIsRefused()
        My.Settings.Licence = "saved-key"
        SaveValidation()
        Assert.True(CheckValidation())
        ' The saved validation starts with the machine name, so swapping that prefix for another
        ' name must make the check fail.
        My.Settings.LicenceValidation = "OTHER-PC" & My.Settings.LicenceValidation.Substring(My.Computer.Name.Length)
        Assert.False(CheckValidation())
    End Sub
End Class
