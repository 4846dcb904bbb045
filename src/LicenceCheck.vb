''' <summary>
''' The licence check. A key is Base64(licensee) & "-" & Base64(signature), the signature being the
''' vendor's RSA/SHA-256 signature over "licensee|v5" or "licensee|v6". Only the vendor's public key
''' is held here.
''' </summary>
Module LicenceCheck

    Public LicenceName As String = ""
    Public MakeNewLicence As Boolean = False
    Private LastKey As String = ""

    Private Const VendorKey As String = "<RSAKeyValue><Modulus>uJtzyKhHbm/4TMD9f2lIkeA1l3SO5Oq1cFwFBTwQMZqHVrUSBjJXO2w0UltJZnjJWPIA4czL5Hnt0h4PkzDvypoczEHTlbA4bRWLKb1cuxg7aGwSHhrwgOzejPNO61qZwZ7OlQZbVIV0v5vxwSPzm4Z/o4V+uSa7hw1IJIXApjwZ4WYg2fcSJ6FLPtdqZMt1I5BhPYnXki98nskpxW6xPG9H9rC78xWzcbAYPwWTp+IiIS8kRjmv1XB4NJyKMfvlzUPpYn89TxXE5M8J9RoP6ZGsQ7DsXJkGlKuOWusgazlx+EVVOYb153ZvPVJnacjm2DIrwHJS7UDSHXU+nvXhww==</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"

    Private Function VendorSigned(ByVal value As String, ByVal signature As Byte()) As Boolean
        Using rsa As New Security.Cryptography.RSACryptoServiceProvider()
            rsa.FromXmlString(VendorKey)
            Return rsa.VerifyData(Text.Encoding.UTF8.GetBytes(value), "SHA256", signature)
        End Using
    End Function

    Private Function Hash(ByVal value As String) As String
        Using sha As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(value)))
        End Using
    End Function

    Private Function Version(ByVal isV5 As Boolean) As String
        If isV5 Then Return "|v5"
        Return "|v6"
    End Function

    Public Function ValidateLicence(ByVal key As String, ByVal isV5 As Boolean) As Boolean
        LastKey = key
        LicenceName = ""
        Try
            Dim parts As String() = key.Split("-"c)
            If parts.Length <> 2 Then Return False
            Dim name As String = Text.Encoding.UTF8.GetString(Convert.FromBase64String(parts(0)))
            If Not VendorSigned(name & Version(isV5), Convert.FromBase64String(parts(1))) Then Return False
            LicenceName = name
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks the licence server about the key last checked; only the answer "OK" accepts it.
    ''' </summary>
    Public Function ValidateLicenceOnline() As Boolean
        Try
            Dim request As Net.HttpWebRequest = CType(Net.WebRequest.Create(My.Settings.LicenceServer & "?key=" &
                Uri.EscapeDataString(LastKey) & "&machine=" & Uri.EscapeDataString(My.Computer.Name)), Net.HttpWebRequest)
            request.Timeout = 5000
            Using response As Net.WebResponse = request.GetResponse(), reader As New IO.StreamReader(response.GetResponseStream())
                Return reader.ReadToEnd().Trim() = "OK"
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The code the vendor signs for a manual activation of the key last checked on this machine.
    ''' </summary>
    Public Function RequestCode() As String
        Return Hash(LastKey & "|" & My.Computer.Name)
    End Function

    Public Function ValidateActivation(ByVal activation As String) As Boolean
        Try
            Return VendorSigned(RequestCode(), Convert.FromBase64String(activation))
        Catch
            Return False
        End Try
    End Function

    Public Sub SaveValidation()
        My.Settings.LicenceValidation = My.Computer.Name & "|" & Hash(My.Settings.Licence)
    End Sub

    ''' <summary>
    ''' False for a record made on another machine or for another licence, and for no record.
    ''' </summary>
    Public Function CheckValidation() As Boolean
        Return My.Settings.LicenceValidation = My.Computer.Name & "|" & Hash(My.Settings.Licence)
    End Function

    ''' <summary>
    ''' The vendor's tool: signs a licensee with the vendor's private key (RSA XML) for the version
    ''' chosen in the licence dialog and puts the key into that dialog.
    ''' </summary>
    Public Sub MakeLicence()
        Dim name As String = InputBox("Licensee:", "Create Licence")
        If name = "" Then Exit Sub
        Using dialog As New OpenFileDialog()
            dialog.Title = "Vendor private key"
            dialog.Filter = "RSA key (*.xml)|*.xml|All files (*.*)|*.*"
            If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            Using rsa As New Security.Cryptography.RSACryptoServiceProvider()
                rsa.FromXmlString(IO.File.ReadAllText(dialog.FileName))
                Dim signature As Byte() = rsa.SignData(Text.Encoding.UTF8.GetBytes(name & Version(Licence.rdiLicence1.Checked)), "SHA256")
                Licence.txtLicenceKey.Text = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(name)) & "-" & Convert.ToBase64String(signature)
            End Using
        End Using
    End Sub

End Module
