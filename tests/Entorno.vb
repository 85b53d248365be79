' Edicom shares files in the application folder and process-wide settings: no test runs beside another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets its own service stand-in on a free port, a RutasPac.xml in the application folder
''' that points at it, and a folder of its own with copies of the test data.
''' </summary>
Public MustInherit Class Entorno
    Implements IDisposable

    Protected Const Usuario As String = "usuario", Clave As String = "clave"
    Protected Shared ReadOnly cfdi As XNamespace = "http://www.sat.gob.mx/cfd/4"
    Protected Shared ReadOnly tfd As XNamespace = "http://www.sat.gob.mx/TimbreFiscalDigital"
    Protected ReadOnly Url As String
    Private ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    Private ReadOnly servicio As ServicioEdicom.Servicio

    Protected Sub New()
        Dim libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        libre.Start()
        Dim puerto As Integer = CType(libre.LocalEndpoint, Net.IPEndPoint).Port
        libre.Stop()
        servicio = New ServicioEdicom.Servicio(puerto, Usuario, Clave)
        servicio.Iniciar()
        Url = servicio.Url
        File.WriteAllText(Path.Combine(System.Windows.Forms.Application.StartupPath, "RutasPac.xml"),
                          "<RutasPac><EDICOM WebServiceFactura=""" & Url & """ WebServiceRetencion=""" & Url & """/></RutasPac>")
        Directory.CreateDirectory(carpeta)
        For Each archivo In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Datos"))
            File.Copy(archivo, Ruta(Path.GetFileName(archivo)))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        servicio.Detener()
        Directory.Delete(carpeta, True)
    End Sub

    Protected Function Ruta(ByVal nombre As String) As String
        Return Path.Combine(carpeta, nombre)
    End Function

    ''' <summary>
    ''' A CadenaCFDI with the service's credentials first.
    ''' </summary>
    Protected Shared Function Cadena(ByVal resto As String) As String
        Return "User=" & Usuario & "|pwd=" & Clave & "|" & resto
    End Function

    ''' <summary>
    ''' The issuer's certificate, key, key password and RFC, as a cancellation takes them.
    ''' </summary>
    Protected Function Llaves(Optional ByVal pwdKey As String = "12345678a") As String
        Return "RutaCer=" & Ruta("demo.cer") & "|RutaKey=" & Ruta("demo.key") & "|PwdKey=" & pwdKey & "|Rfc=EKU9003173C9"
    End Function

    ''' <summary>
    ''' Runs the cadena's Accion through a new Edicom, as a caller does.
    ''' </summary>
    Protected Shared Function Ejecutar(ByVal resto As String) As ZalraDor.Edicom
        Dim edicom As New ZalraDor.Edicom(Cadena(resto))
        edicom.AsignarAccion()
        Return edicom
    End Function

    ''' <summary>
    ''' Stamps the copy of a data file and returns the UUID of its stamp.
    ''' </summary>
    Protected Function Timbrar(ByVal nombre As String, Optional ByVal modoPruebas As Integer = 0) As String
        Ejecutar("Accion=TIMBRAR|ModoPruebas=" & modoPruebas & "|RutaArchivo=" & Ruta(nombre))
        Return XDocument.Load(Ruta(nombre)).Descendants(tfd + "TimbreFiscalDigital").Single().Attribute("UUID").Value
    End Function
End Class
