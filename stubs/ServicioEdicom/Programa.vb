' Stand-in for the EDICOM service: starts it on 127.0.0.1 and serves until the process is ended.
' mono ServicioEdicom.exe [port] [user] [password]   (8089, demo, demo by default)

Module Programa
    Sub Main(ByVal args() As String)
        Dim puerto As Integer = If(args.Length > 0, CInt(args(0)), 8089)
        Dim servicio As New Servicio(puerto, If(args.Length > 1, args(1), "demo"), If(args.Length > 2, args(2), "demo"))
        servicio.Iniciar()
        Console.WriteLine("Servicio EDICOM (stand-in) en " & servicio.Url)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
