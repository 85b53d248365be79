' Stand-in for the EDICOM stamping and cancellation service: a SOAP 1.1 server (document/literal
' wrapped) over HttpListener on 127.0.0.1, serving only the operations that ZalraDor calls. Every
' answer is computed from the request; the stamped documents live in memory until it stops.

Public Class Servicio
    Private Shared ReadOnly ns As XNamespace = "http://cfdi.service.ediwinws.edicom.com"
    Private Shared ReadOnly soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly oyente As New Net.HttpListener
    Private ReadOnly usuario, clave As String
    Private ReadOnly documentos As New List(Of Documento)

    ''' <summary>
    ''' A stamped document as the service keeps it.
    ''' </summary>
    Private Class Documento
        Public Uuid, Operacion, Contenido, Xml, RfcEmisor, RfcReceptor As String
        Public Total As Double
        Public Prueba, Retencion, EnProceso As Boolean
        Public Estado As String = "Vigente"
    End Class

    Public ReadOnly Url As String

    Public Sub New(ByVal puerto As Integer, ByVal usuario As String, ByVal clave As String)
        Me.usuario = usuario
        Me.clave = clave
        Url = "http://127.0.0.1:" & puerto & "/EdiwinWS/services/CFDi"
        oyente.Prefixes.Add(Url & "/")
    End Sub

    Public Sub Iniciar()
        oyente.Start()
        Dim hilo As New Threading.Thread(AddressOf Atender) With {.IsBackground = True}
        hilo.Start()
    End Sub

    Public Sub Detener()
        oyente.Close()
    End Sub

    ''' <summary>
    ''' Answers one request at a time until the listener is closed.
    ''' </summary>
    Private Sub Atender()
        Do
            Dim contexto As Net.HttpListenerContext
            Try
                contexto = oyente.GetContext()
            Catch ex As Exception
                Exit Sub
            End Try
            Dim cuerpo As XElement
            Try
                Dim operacion As XElement = XDocument.Load(contexto.Request.InputStream).Root.Element(soap + "Body").Elements().First()
                cuerpo = New XElement(ns + (operacion.Name.LocalName & "Response"), New XElement(ns + (operacion.Name.LocalName & "Return"), Ejecutar(operacion)))
                contexto.Response.StatusCode = 200
            Catch ex As Exception
                cuerpo = New XElement(soap + "Fault", New XElement("faultcode", "soapenv:Server"), New XElement("faultstring", ex.Message))
                contexto.Response.StatusCode = 500
            End Try
            Dim sobre As New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soapenv", soap), New XElement(soap + "Body", cuerpo))
            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(sobre.ToString(SaveOptions.DisableFormatting))
            contexto.Response.ContentType = "text/xml; charset=utf-8"
            contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
            contexto.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' The content of the operation's Return element.
    ''' </summary>
    Private Function Ejecutar(ByVal operacion As XElement) As Object
        If Valor(operacion, "user") <> usuario OrElse Valor(operacion, "password") <> clave Then
            Throw New Exception("Usuario o contraseña incorrectos")
        End If
        Dim nombre As String = operacion.Name.LocalName
        Select Case nombre
            Case "getCfdi", "getCfdiTest", "getCfdiRetenciones", "getCfdiRetencionesTest"
                Return Convert.ToBase64String(Comprimir({Timbrar(nombre, Convert.FromBase64String(Valor(operacion, "file")))}))
            Case "getCfdiFromUUID"
                Return Convert.ToBase64String(Comprimir(Valores(operacion, "uuid").Select(AddressOf Buscar)))
            Case "cancelaCFDi", "cancelaCFDiRetenciones"
                AbrirPfx(operacion)
                Return Cancelar(Valor(operacion, "rfc"), Valores(operacion, "uuid"), nombre = "cancelaCFDiRetenciones")
            Case "cancelaCFDiSigned"
                Dim solicitud As New XmlDocument With {.PreserveWhitespace = True}
                solicitud.LoadXml(Text.Encoding.UTF8.GetString(Convert.FromBase64String(Valor(operacion, "sign"))))
                Dim firma As New Security.Cryptography.Xml.SignedXml(solicitud)
                firma.LoadXml(CType(solicitud.GetElementsByTagName("Signature", Security.Cryptography.Xml.SignedXml.XmlDsigNamespaceUrl)(0), XmlElement))
                If Not firma.CheckSignature() Then Throw New Exception("La firma de la solicitud de cancelación no es válida")
                Dim uuids = solicitud.GetElementsByTagName("UUID", "http://cancelacfd.sat.gob.mx").Cast(Of XmlElement).Select(Function(u) u.InnerText)
                Return Cancelar(solicitud.DocumentElement.GetAttribute("RfcEmisor"), uuids, False)
            Case "cancelCFDiAsync"
                AbrirPfx(operacion)
                Dim documento As Documento = Localizar(operacion)
                documento.EnProceso = True
                Return {New XElement(ns + "ack", Acuse(Valor(operacion, "rfcE"), {documento})),
                        New XElement(ns + "status", "Solicitud de cancelación recibida"),
                        New XElement(ns + "statusCode", "201"),
                        New XElement(ns + "uuid", documento.Uuid),
                        New XElement(ns + "cancelQueryData", Consulta(documento))}
            Case "getCFDiStatus"
                Dim documento As Documento = Localizar(operacion)
                ' A document left in process by cancelCFDiAsync becomes Cancelado on the very next
                ' status query, so one query always completes the cancellation here. The EDICOM
                ' service reports whatever state SAT holds at the time of the query.
                If documento.EnProceso Then
                    documento.EnProceso = False
                    documento.Estado = "Cancelado"
                End If
                Return Consulta(documento)
        End Select
        Throw New Exception("Operación no disponible en este servicio: " & nombre)
    End Function

    ''' <summary>
    ''' Adds a TimbreFiscalDigital to the document's Complemento and keeps the stamped document.
    ''' The same content sent again to the same operation is refused with the UUID stamped before.
    ''' </summary>
    Private Function Timbrar(ByVal operacion As String, ByVal archivo() As Byte) As Documento
        Dim contenido As String = Text.Encoding.UTF8.GetString(archivo)
        Dim previo As Documento = documentos.Find(Function(d) d.Operacion = operacion AndAlso d.Contenido = contenido)
        If previo IsNot Nothing Then
            Throw New Exception("[307] Ya se ha timbrado un documento con el mismo contenido. UUID: [" & previo.Uuid & "]")
        End If
        Dim retencion As Boolean = operacion.StartsWith("getCfdiRetenciones")
        Dim xml As XDocument = XDocument.Parse(contenido, LoadOptions.PreserveWhitespace)
        Dim raiz As XElement = xml.Root
        If raiz.Name.LocalName <> If(retencion, "Retenciones", "Comprobante") Then
            Throw New Exception("El documento no es " & If(retencion, "retenciones:Retenciones", "cfdi:Comprobante") & ": " & raiz.Name.LocalName)
        End If
        Dim complemento As XElement = raiz.Element(raiz.Name.Namespace + "Complemento")
        If complemento Is Nothing Then
            complemento = New XElement(raiz.Name.Namespace + "Complemento")
            raiz.Add(complemento)
        End If
        Dim tfd As XNamespace = "http://www.sat.gob.mx/TimbreFiscalDigital"
        Dim documento As New Documento With {.Uuid = Guid.NewGuid().ToString().ToUpperInvariant(), .Operacion = operacion,
            .Contenido = contenido, .Retencion = retencion, .Prueba = operacion.EndsWith("Test")}
        complemento.Add(New XElement(tfd + "TimbreFiscalDigital", New XAttribute(XNamespace.Xmlns + "tfd", tfd),
                                     New XAttribute("UUID", documento.Uuid),
                                     New XAttribute("FechaTimbrado", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss")),
                                     New XAttribute("SelloCFD", CStr(raiz.Attribute("Sello")))))
        documento.Xml = xml.Declaration?.ToString() & xml.ToString(SaveOptions.DisableFormatting)
        documento.RfcEmisor = Atributo(raiz, "Emisor", If(retencion, "RfcE", "Rfc"))
        documento.RfcReceptor = Atributo(raiz, If(retencion, "Nacional", "Receptor"), If(retencion, "RfcR", "Rfc"))
        Double.TryParse(CStr(raiz.Attribute("Total")), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, documento.Total)
        documentos.Add(documento)
        Return documento
    End Function

    ''' <summary>
    ''' Cancels each UUID, which must be a production document of that kind issued by rfc. The
    ''' reply is a CancelaResponse.
    ''' </summary>
    Private Function Cancelar(ByVal rfc As String, ByVal uuids As IEnumerable(Of String), ByVal retencion As Boolean) As XElement()
        Dim cancelados As List(Of Documento) = uuids.Select(AddressOf Buscar).ToList()
        For Each documento In cancelados
            If documento.Prueba OrElse documento.Retencion <> retencion OrElse documento.RfcEmisor <> rfc Then
                Throw New Exception("El UUID " & documento.Uuid & " no es un documento de producción del emisor " & rfc)
            End If
        Next
        cancelados.ForEach(Sub(d) d.Estado = "Cancelado")
        Return {New XElement(ns + "ack", Acuse(rfc, cancelados)), New XElement(ns + "text", "Cancelación realizada: " & cancelados.Count & " UUID")}.
            Concat(cancelados.Select(Function(d) New XElement(ns + "uuids", d.Uuid))).ToArray()
    End Function

    ''' <summary>
    ''' The base64 of an acuse naming the RFC, the date and each UUID with its status.
    ''' </summary>
    Private Shared Function Acuse(ByVal rfc As String, ByVal cancelados As IEnumerable(Of Documento)) As String
        ' The acuse is an unsigned Acuse element with "201" or "En proceso" for each UUID. A SAT
        ' cancellation acuse carries SAT's XML signature, which nothing here produces.
        Dim xml As New XElement("Acuse", New XAttribute("Fecha", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss")), New XAttribute("RfcEmisor", rfc),
                                cancelados.Select(Function(d) New XElement("Folios", New XElement("UUID", d.Uuid), New XElement("EstatusUUID", If(d.EnProceso, "En proceso", "201")))))
        Return Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(xml.ToString(SaveOptions.DisableFormatting)))
    End Function

    ''' <summary>
    ''' The document's CancelQueryData.
    ''' </summary>
    Private Shared Function Consulta(ByVal documento As Documento) As XElement()
        Return {New XElement(ns + "status", documento.Estado),
                New XElement(ns + "statusCode", "S - Comprobante obtenido satisfactoriamente."),
                New XElement(ns + "isCancelable", "Cancelable sin aceptación"),
                New XElement(ns + "cancelStatus", If(documento.EnProceso, "En proceso", If(documento.Estado = "Cancelado", "Cancelado sin aceptación", "")))}
    End Function

    ''' <summary>
    ''' The kept document named by uuid, stamped through a Test operation exactly when test is
    ''' true, with issuer rfcE, receiver rfcR and that total to the cent.
    ''' </summary>
    Private Function Localizar(ByVal operacion As XElement) As Documento
        Dim documento As Documento = Buscar(Valor(operacion, "uuid"))
        If documento.Prueba <> XmlConvert.ToBoolean(Valor(operacion, "test")) OrElse documento.RfcEmisor <> Valor(operacion, "rfcE") OrElse
           documento.RfcReceptor <> Valor(operacion, "rfcR") OrElse Math.Round(documento.Total, 2) <> Math.Round(XmlConvert.ToDouble(Valor(operacion, "total")), 2) Then
            Throw New Exception("Los datos no corresponden al UUID " & documento.Uuid)
        End If
        Return documento
    End Function

    Private Function Buscar(ByVal uuid As String) As Documento
        Dim documento As Documento = documentos.Find(Function(d) d.Uuid = uuid)
        If documento Is Nothing Then Throw New Exception("No existe el UUID " & uuid)
        Return documento
    End Function

    ''' <summary>
    ''' The PFX sent must open with its pfxPassword.
    ''' </summary>
    Private Shared Sub AbrirPfx(ByVal operacion As XElement)
        Dim almacen = New Org.BouncyCastle.Pkcs.Pkcs12StoreBuilder().Build()
        almacen.Load(New MemoryStream(Convert.FromBase64String(Valor(operacion, "pfx"))), Valor(operacion, "pfxPassword").ToCharArray())
    End Sub

    ''' <summary>
    ''' A zip with one entry for each document, holding its stamped XML.
    ''' </summary>
    Private Shared Function Comprimir(ByVal lista As IEnumerable(Of Documento)) As Byte()
        Dim zip As New MemoryStream
        Using salida As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(zip)
            For Each documento In lista
                Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(documento.Xml)
                salida.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(documento.Uuid & ".xml"))
                salida.Write(bytes, 0, bytes.Length)
            Next
        End Using
        Return zip.ToArray()
    End Function

    Private Shared Function Atributo(ByVal raiz As XElement, ByVal elemento As String, ByVal nombre As String) As String
        Dim encontrado As XElement = raiz.Descendants(raiz.Name.Namespace + elemento).FirstOrDefault()
        Return If(encontrado Is Nothing, "", CStr(encontrado.Attribute(nombre)))
    End Function

    Private Shared Function Valor(ByVal operacion As XElement, ByVal parametro As String) As String
        Return CStr(operacion.Element(ns + parametro))
    End Function

    Private Shared Function Valores(ByVal operacion As XElement, ByVal parametro As String) As IEnumerable(Of String)
        Return operacion.Elements(ns + parametro).Select(Function(e) e.Value)
    End Function
End Class
