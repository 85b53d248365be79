' Stand-in for the commercial CryptoSysPKI library (it needs a Windows DLL): only Pfx.MakeFile,
' which hands the crypto on to BouncyCastle.

Namespace CryptoSysPKI
    Public Class Pfx
        Public Enum Options
            FormatPem = 1
        End Enum

        ''' <summary>
        ''' Writes a PKCS#12 that holds the DER certificate and the key of the password-encrypted
        ''' PKCS#8 DER key file, protected with password and named friendlyName, in the FormatPem form
        ''' that Edicom asks for: the base64 between BEGIN PKCS12 and END PKCS12 lines. Returns 0 on
        ''' success; on any failure it returns -1 and writes no file.
        ''' </summary>
        Public Shared Function MakeFile(ByVal outputFile As String, ByVal certFile As String, ByVal keyFile As String, ByVal password As String, ByVal friendlyName As String, ByVal options As Options) As Integer
            Try
                Dim llave = Org.BouncyCastle.Security.PrivateKeyFactory.DecryptKey(password.ToCharArray(), System.IO.File.ReadAllBytes(keyFile))
                Dim certificado = New Org.BouncyCastle.X509.X509CertificateParser().ReadCertificate(System.IO.File.ReadAllBytes(certFile))
                Dim almacen = New Org.BouncyCastle.Pkcs.Pkcs12StoreBuilder().Build()
                almacen.SetKeyEntry(friendlyName, New Org.BouncyCastle.Pkcs.AsymmetricKeyEntry(llave), {New Org.BouncyCastle.Pkcs.X509CertificateEntry(certificado)})
                Dim pkcs12 As New System.IO.MemoryStream
                almacen.Save(pkcs12, password.ToCharArray(), New Org.BouncyCastle.Security.SecureRandom())
                System.IO.File.WriteAllText(outputFile, "-----BEGIN PKCS12-----" & Environment.NewLine &
                                            Convert.ToBase64String(pkcs12.ToArray(), Base64FormattingOptions.InsertLineBreaks) & Environment.NewLine &
                                            "-----END PKCS12-----" & Environment.NewLine)
                Return 0
            Catch ex As Exception
                Return -1
            End Try
        End Function
    End Class
End Namespace
