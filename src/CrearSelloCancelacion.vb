''' <summary>
''' Builds SAT's cancellation request for one UUID, signed with the issuer's certificate and key.
''' </summary>
Public Class CrearSelloCancelacion
    ''' <summary>
    ''' The reason the last cancelaSello returned an empty array.
    ''' </summary>
    Public DescripcionError As String = ""

    ''' <summary>
    ''' Returns the UTF-8 bytes of the Cancelacion document with an enveloped XML signature made
    ''' with the .key file's private key, decrypted with pwdKey, and the .cer certificate in its
    ''' KeyInfo. On any failure it returns an empty array and sets DescripcionError.
    ''' </summary>
    Public Function cancelaSello(ByVal rutaCer As String, ByVal rutaKey As String, ByVal pwdKey As String, ByVal rfc As String, ByVal fecha As String, ByVal uuid As String) As Byte()
        Try
            Const ns As String = "http://cancelacfd.sat.gob.mx"
            Dim documento As New System.Xml.XmlDocument
            Dim cancelacion As System.Xml.XmlElement = documento.CreateElement("Cancelacion", ns)
            cancelacion.SetAttribute("RfcEmisor", rfc)
            cancelacion.SetAttribute("Fecha", fecha)
            cancelacion.AppendChild(documento.CreateElement("Folios", ns)).AppendChild(documento.CreateElement("UUID", ns)).InnerText = uuid
            documento.AppendChild(cancelacion)

            Dim llave = Org.BouncyCastle.Security.PrivateKeyFactory.DecryptKey(pwdKey.ToCharArray(), System.IO.File.ReadAllBytes(rutaKey))
            Dim firma As New System.Security.Cryptography.Xml.SignedXml(documento)
            firma.SigningKey = Org.BouncyCastle.Security.DotNetUtilities.ToRSA(CType(llave, Org.BouncyCastle.Crypto.Parameters.RsaPrivateCrtKeyParameters))
            Dim referencia As New System.Security.Cryptography.Xml.Reference("")
            referencia.AddTransform(New System.Security.Cryptography.Xml.XmlDsigEnvelopedSignatureTransform())
            firma.AddReference(referencia)
            firma.KeyInfo = New System.Security.Cryptography.Xml.KeyInfo()
            firma.KeyInfo.AddClause(New System.Security.Cryptography.Xml.KeyInfoX509Data(New System.Security.Cryptography.X509Certificates.X509Certificate2(System.IO.File.ReadAllBytes(rutaCer))))
            firma.ComputeSignature()
            cancelacion.AppendChild(documento.ImportNode(firma.GetXml(), True))
            Return System.Text.Encoding.UTF8.GetBytes(documento.OuterXml)
        Catch ex As Exception
            DescripcionError = ex.Message
            Return New Byte() {}
        End Try
    End Function
End Class
