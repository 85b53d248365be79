''' <summary>
''' One test for each job, driven as a caller drives the library.
''' </summary>
Public Class TrabajosTests
    Inherits Entorno

    <Fact>
    Public Sub TimbraFacturaEnModoPruebas()
        Dim edicom = Ejecutar("Accion=TIMBRAR|ModoPruebas=1|RutaArchivo=" & Ruta("factura.xml"))

        ' The test expects the stamped XML to be written back over the input path, so reading
        ' factura.xml now yields the stamped document, and Ack must hold the same text.
        Dim timbrada As String = File.ReadAllText(Ruta("factura.xml"))
        Assert.Contains("<tfd:TimbreFiscalDigital", timbrada)
        Assert.Equal(timbrada, edicom.Ack)
        ' An empty DescripcionError, not Nothing, is what every test here treats as success.
        Assert.Equal("", edicom.DescripcionError)
    End Sub

    <Fact>
    Public Sub TimbraFacturaEnProduccion()
        ' RutaArchivoOut names where an error response would be written; the last assert checks
        ' that this file was not created.
        Dim edicom = Ejecutar("Accion=SOLOTIMBRAR|ModoPruebas=0|RutaArchivo=" & Ruta("factura.xml") & "|RutaArchivoOut=" & Ruta("error.xml"))

        Dim timbrada As String = File.ReadAllText(Ruta("factura.xml"))
        Assert.Contains("<tfd:TimbreFiscalDigital", timbrada)
        Assert.Equal(timbrada, edicom.Ack)
        Assert.Equal("", edicom.DescripcionError)
        ' Sent once, so the service has nothing to refuse and no error file is written.
        Assert.False(File.Exists(Ruta("error.xml")))
    End Sub

    <Fact>
    Public Sub RecuperaPorUuidUnaFacturaYaTimbrada()
        ' The copy is taken before Timbrar stamps factura.xml, so copia.xml holds the same
        ' unstamped document that has already been sent once.
        File.Copy(Ruta("factura.xml"), Ruta("copia.xml"))
        Dim uuid As String = Timbrar("factura.xml")

        ' Sending that document again is expected to return the existing stamp, so the result must
        ' carry the UUID from the first stamping rather than a new one.
        Dim edicom = Ejecutar("Accion=SOLOTIMBRAR|ModoPruebas=0|RutaArchivo=" & Ruta("copia.xml"))

        Dim recuperada As String = File.ReadAllText(Ruta("copia.xml"))
        Assert.Contains("UUID=""" & uuid & """", recuperada)
        Assert.Equal(recuperada, edicom.Ack)
        Assert.Equal("", edicom.DescripcionError)
    End Sub

    <Fact>
    Public Sub TimbraRetencion()
        Dim edicom = Ejecutar("Accion=TIMBRAR|ModoPruebas=1|RutaArchivo=" & Ruta("retencion.xml"))

        ' Retention documents use their own namespace, so the stamp is looked up under a
        ' Complemento in that namespace instead of under cfdi.
        Dim retenciones As XNamespace = "http://www.sat.gob.mx/esquemas/retencionpago/2"
        Assert.Equal("", edicom.DescripcionError)
        Assert.NotNull(XDocument.Load(Ruta("retencion.xml")).Root.Element(retenciones + "Complemento").Element(tfd + "TimbreFiscalDigital"))
    End Sub

    <Fact>
    Public Sub TimbraConAddenda()
        ' The return value is unused; the test reads the rewritten file and expects the addenda
        ' content under cfdi:Addenda, next to the Complemento.
        Ejecutar("Accion=TIMBRAR|ModoPruebas=1|RutaArchivo=" & Ruta("factura.xml") & "|RutaArchivoAddenda=" & Ruta("addenda.xml"))

        Dim comprobante As XElement = XDocument.Load(Ruta("factura.xml")).Root
        Assert.NotNull(comprobante.Element(cfdi + "Complemento"))
        Assert.Equal("OC-4512", comprobante.Element(cfdi + "Addenda").Element("Pedido").Attribute("Numero").Value)
    End Sub

    <Fact>
    Public Sub CancelaFacturaConFirmaSat()
        Dim uuid As String = Timbrar("factura.xml")

        ' RutaArchivo here names where the acknowledgment is saved, which the last asserts read
        ' back alongside Ack.
        Dim edicom = Ejecutar("Accion=CANCELAR|ModoPruebas=0|UsarFirmaSat=1|" & Llaves() & "|Uuid=" & uuid & "|RutaXMLCFDI=" & Ruta("factura.xml") & "|RutaArchivo=" & Ruta("acuse.xml"))

        Assert.Equal("", edicom.DescripcionError)
        Assert.StartsWith("<Acuse", edicom.Ack)
        Assert.Contains("<Estado>Cancelado</Estado>", edicom.Ack)
        Assert.Contains("<UUID>" & uuid & "</UUID>", File.ReadAllText(Ruta("acuse.xml")))
        ' No demo_pfx.pem may be left in the test folder after cancelling.
        Assert.False(File.Exists(Ruta("demo_pfx.pem")))
    End Sub

    <Fact>
    Public Sub CancelaRetencion()
        Dim uuid As String = Timbrar("retencion.xml")

        ' Without RutaArchivo the acknowledgment is checked only through Ack.
        Dim edicom = Ejecutar("Accion=CANCELAR|UsarFirmaSat=0|" & Llaves() & "|Uuid=" & uuid)

        Assert.Equal("", edicom.DescripcionError)
        Assert.StartsWith("<Acuse", edicom.Ack)
        Assert.Contains("<UUID>" & uuid & "</UUID>", edicom.Ack)
        Assert.False(File.Exists(Ruta("demo_pfx.pem")))
    End Sub

    <Fact>
    Public Sub CancelaConElEsquemaAnterior()
        Dim uuid As String = Timbrar("factura.xml")
        ' The Edicom object is built directly from a Cadena string and the cancel method is called
        ' by hand, instead of choosing it through an Accion key.
        Dim edicom As New ZalraDor.Edicom(Cadena("ModoPruebas=0|" & Llaves() & "|Uuid=" & uuid))

        edicom.cancelaCFDi()

        Assert.Equal("", edicom.DescripcionError)
        Assert.StartsWith("<Acuse", edicom.Ack)
        Assert.Contains("<UUID>" & uuid & "</UUID>", edicom.Ack)
        Assert.False(File.Exists(Ruta("demo_pfx.pem")))
    End Sub

    <Fact>
    Public Sub CancelaConSelloFirmado()
        Dim uuid As String = Timbrar("factura.xml")
        ' A fixed Fecha is passed with the keys, and the signed variant must still produce an
        ' acknowledgment naming the UUID.
        Dim edicom As New ZalraDor.Edicom(Cadena(Llaves() & "|Fecha=2026-12-15T10:00:00|Uuid=" & uuid))

        edicom.cancelaCFDiSigned()

        Assert.Equal("", edicom.DescripcionError)
        Assert.StartsWith("<Acuse", edicom.Ack)
        Assert.Contains("<UUID>" & uuid & "</UUID>", edicom.Ack)
    End Sub

    <Fact>
    Public Sub GeneraPfxConOpenssl()
        ' GeneraPFX writes into the application's startup folder, so earlier outputs are deleted
        ' first; File.Delete does nothing when a file is absent.
        Dim carpetaApp As String = System.Windows.Forms.Application.StartupPath
        For Each nombre In {"archivo.pfx", "archivo.pem", "certificado.pem", "llave.pem"}
            File.Delete(Path.Combine(carpetaApp, nombre))
        Next
        Dim edicom As New ZalraDor.Edicom(Cadena(Llaves() & "|PwdPfx=clavePfx"))

        edicom.GeneraPFX()

        Assert.Equal("", edicom.DescripcionError)
        ' BouncyCastle opens the PKCS#12 file with the password given as PwdPfx; a wrong password
        ' or missing file throws and fails the test.
        Dim almacen = New Org.BouncyCastle.Pkcs.Pkcs12StoreBuilder().Build()
        Using pfx = File.OpenRead(Path.Combine(carpetaApp, "archivo.pfx"))
            almacen.Load(pfx, "clavePfx".ToCharArray())
        End Using
        ' Single demands exactly one key-entry alias, and that entry's certificate must equal
        ' demo.cer byte for byte.
        Dim llave As String = almacen.Aliases.Cast(Of String).Single(AddressOf almacen.IsKeyEntry)
        Assert.Equal(File.ReadAllBytes(Ruta("demo.cer")), almacen.GetCertificate(llave).Certificate.GetEncoded())
    End Sub

    <Fact>
    Public Async Function LosProxiesLlamanAlServicio() As Task
        Dim factura() As Byte = File.ReadAllBytes(Ruta("factura.xml"))
        Dim proxy As New ZalraDor.PrEdicom.CFDiService With {.Url = Url}
        Dim respuesta As New TaskCompletionSource(Of Byte())
        ' The event-based proxy reports completion through this handler, and the
        ' TaskCompletionSource turns it into an awaitable task that carries either the result or
        ' the error.
        AddHandler proxy.getCfdiTestCompleted, Sub(origen, e) If e.Error Is Nothing Then respuesta.SetResult(e.Result) Else respuesta.SetException(e.Error)

        proxy.getCfdiTestAsync(Usuario, Clave, factura)
        Dim raiz As New ZalraDor.CFDiService(Url)
        ' EndgetCfdi blocks until the Begin call finishes, so this production call runs
        ' synchronously.
        Dim produccion() As Byte = raiz.EndgetCfdi(raiz.BegingetCfdi(Usuario, Clave, factura, Nothing, Nothing))
        Dim retencion() As Byte = New ZalraDor.RetEdicom.CFDiService With {.Url = Url}.getCfdiRetencionesTest(Usuario, Clave, File.ReadAllBytes(Ruta("retencion.xml")))

        ' Each response is a zip archive whose first entry must contain the stamp element.
        For Each zip In {Await respuesta.Task, produccion, retencion}
            Using archivo As New ICSharpCode.SharpZipLib.Zip.ZipFile(New MemoryStream(zip)), lector As New StreamReader(archivo.GetInputStream(0))
                Assert.Contains("<tfd:TimbreFiscalDigital", lector.ReadToEnd())
            End Using
        Next
    End Function
End Class
