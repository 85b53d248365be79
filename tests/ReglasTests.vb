''' <summary>
''' The rules and error paths that the jobs rest on.
''' </summary>
Public Class ReglasTests
    Inherits Entorno

    <Fact>
    Public Sub LeeLaCadenaCFDI()
        Dim cfdsdk, modoPruebas, guardaArchivo, usarFirmaSat, guardarlog As Boolean
        Dim idSesion, accion, user, pwd, rutaCer, rutaKey, pwdKey, pwdPfx, rfc, fecha, uuid, rutaArchivo, ack, codigoError, descripcionError,
            token, cuenta, rutaArchivoOut, rutaAddenda, rutaXml, rfcReceptor, total, motivo, sustitucion As String
        Dim uuids() As String = Nothing
        Dim tiempoEspera As Integer
        Dim modulo As New Modulo.Modulo

        ' Keys match without regard to case ("accion", "MODOPRUEBAS"), and both "1" and "True"
        ' read as true while "0" reads as false. UuidArray splits on commas, and a value is
        ' everything after the first "=", so Total=1=2 gives "1=2". The unknown key Otro and the
        ' pair "sinvalor" with no "=" are passed over without an error, and a key that is absent,
        ' such as RfcReceptor, comes back as "".
        modulo.inicializaVariables("accion=CANCELAR|MODOPRUEBAS=1|UsarFirmaSat=True|Guardarlog=0|UuidArray=A1,B2|TiempoEspera=5000|Total=1=2|Otro=x|sinvalor",
                                   cfdsdk, idSesion, accion, user, pwd, rutaCer, rutaKey, pwdKey, pwdPfx, rfc, fecha, uuid, rutaArchivo, modoPruebas, ack,
                                   codigoError, descripcionError, uuids, token, cuenta, rutaArchivoOut, guardaArchivo, usarFirmaSat, guardarlog, rutaAddenda,
                                   rutaXml, rfcReceptor, total, tiempoEspera, motivo, sustitucion)

        Assert.Equal("CANCELAR", accion)
        Assert.True(modoPruebas)
        Assert.True(usarFirmaSat)
        Assert.False(guardarlog)
        Assert.Equal({"A1", "B2"}, uuids)
        Assert.Equal(5000, tiempoEspera)
        Assert.Equal("1=2", total)
        Assert.Equal("", rfcReceptor)

        ' The same variables are passed again, so these asserts show that an empty cadena
        ' overwrites earlier values rather than keeping them. Strings become "", flags become
        ' false, uuids becomes an empty array rather than Nothing, and TiempoEspera falls back to
        ' 60000.
        modulo.inicializaVariables("", cfdsdk, idSesion, accion, user, pwd, rutaCer, rutaKey, pwdKey, pwdPfx, rfc, fecha, uuid, rutaArchivo, modoPruebas, ack,
                                   codigoError, descripcionError, uuids, token, cuenta, rutaArchivoOut, guardaArchivo, usarFirmaSat, guardarlog, rutaAddenda,
                                   rutaXml, rfcReceptor, total, tiempoEspera, motivo, sustitucion)

        Assert.Equal("", accion)
        Assert.Equal("", total)
        Assert.False(modoPruebas)
        Assert.Empty(uuids)
        Assert.Equal(60000, tiempoEspera)
    End Sub

    <Fact>
    Public Sub TimbrarSinArchivoDejaElErrorSinExcepcion()
        ' A missing input file does not raise an exception out of AsignarAccion; the failure shows
        ' up in DescripcionError, and the RutaArchivoOut file is still written.
        Dim edicom = Ejecutar("Accion=TIMBRAR|ModoPruebas=1|RutaArchivo=" & Ruta("no.xml") & "|RutaArchivoOut=" & Ruta("error.xml"))

        Assert.NotEqual("", edicom.DescripcionError)
        Assert.True(File.Exists(Ruta("error.xml")))
    End Sub

    <Fact>
    Public Sub ContrasenaEquivocadaDelServicio()
        Dim edicom As New ZalraDor.Edicom("User=" & Usuario & "|pwd=otra|Accion=TIMBRAR|ModoPruebas=1|RutaArchivo=" & Ruta("factura.xml"))

        edicom.AsignarAccion()

        Assert.Equal("Usuario o contraseña incorrectos", edicom.DescripcionError)
    End Sub

    <Fact>
    Public Sub ContrasenaEquivocadaDeLaLlave()
        ' The factura is stamped in production mode first, so the UUID exists and the only thing
        ' wrong afterwards is the key password "mala".
        Dim uuid As String = Timbrar("factura.xml")

        Dim cancelar = Ejecutar("Accion=CANCELAR|ModoPruebas=0|UsarFirmaSat=1|" & Llaves("mala") & "|Uuid=" & uuid & "|RfcReceptor=XAXX010101000|Total=1160.52")
        Dim firmado As New ZalraDor.Edicom(Cadena(Llaves("mala") & "|Fecha=2026-12-15T10:00:00|Uuid=" & uuid))
        firmado.cancelaCFDiSigned()

        ' The CANCELAR path stops while building the PFX from demo.cer and demo.key, so no
        ' cancellation request is sent and the message names the pfx.
        Assert.Equal("No se pudo leer el archivo pfx", cancelar.DescripcionError)
        Dim sello As New ZalraDor.CrearSelloCancelacion
        ' The signed path fails inside CrearSelloCancelacion, which returns an empty seal; Edicom
        ' passes that object's error on unchanged and leaves Ack empty.
        Assert.Empty(sello.cancelaSello(Ruta("demo.cer"), Ruta("demo.key"), "mala", "EKU9003173C9", "2026-12-15T10:00:00", uuid))
        Assert.Equal(sello.DescripcionError, firmado.DescripcionError)
        Assert.Equal("", firmado.Ack)
    End Sub

    <Fact>
    Public Sub CancelarSinRfcReceptorNiArchivo()
        ' Without RfcReceptor, the cancellation depends on the RutaXMLCFDI file, and when that
        ' file is missing the error names its full path.
        Dim edicom = Ejecutar("Accion=CANCELAR|ModoPruebas=0|UsarFirmaSat=1|" & Llaves() & "|Uuid=X|RutaXMLCFDI=" & Ruta("no.xml"))

        Assert.Equal("No se encontró el archivo " & Ruta("no.xml"), edicom.DescripcionError)
    End Sub

    <Fact>
    Public Sub CancelarEnModoPruebasNoConsultaElEstado()
        Dim uuid As String = Timbrar("factura.xml", modoPruebas:=1)

        ' The UUID was stamped through a Test operation, and the asserts expect no error, a
        ' RespuestaPac reply that still reports Vigente, and no acuse written to RutaArchivo.
        Dim edicom = Ejecutar("Accion=CANCELAR|ModoPruebas=1|UsarFirmaSat=1|" & Llaves() & "|Uuid=" & uuid & "|RutaXMLCFDI=" & Ruta("factura.xml") & "|RutaArchivo=" & Ruta("acuse.xml"))

        Assert.Equal("", edicom.DescripcionError)
        Assert.StartsWith(vbCrLf & "<RespuestaPac>", edicom.Ack)
        Assert.Contains("<Estado>Vigente</Estado>", edicom.Ack)
        Assert.False(File.Exists(Ruta("acuse.xml")))
    End Sub

    <Fact>
    Public Sub CancelarConElEsquemaAnteriorEnModoPruebasSoloAvisa()
        ' cancelaCFDi is called directly, without any Accion, and in test mode it is refused
        ' before anything else happens, leaving Ack empty.
        Dim edicom As New ZalraDor.Edicom(Cadena("ModoPruebas=1|" & Llaves() & "|Uuid=X"))

        edicom.cancelaCFDi()

        Assert.Equal("EDICOM no permite cancelar en modo pruebas bajo el actual esquema de cancelación", edicom.DescripcionError)
        Assert.Equal("", edicom.Ack)
    End Sub

    <Fact>
    Public Sub UnaAccionDesconocidaNoHaceNada()
        Dim original As String = File.ReadAllText(Ruta("factura.xml"))

        ' Accion is compared with case, so "timbrar" in lower case matches no job: the file stays
        ' byte for byte the same and both Ack and DescripcionError stay empty.
        Dim edicom = Ejecutar("Accion=timbrar|ModoPruebas=1|RutaArchivo=" & Ruta("factura.xml"))

        Assert.Equal(original, File.ReadAllText(Ruta("factura.xml")))
        Assert.Equal("", edicom.Ack)
        Assert.Equal("", edicom.DescripcionError)
    End Sub
End Class
