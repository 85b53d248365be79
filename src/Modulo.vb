Namespace Global.Modulo
    ''' <summary>
    ''' Reads the CadenaCFDI into Edicom's fields and writes Edicom's result files.
    ''' </summary>
    Public Class Modulo
        ''' <summary>
        ''' Gives every field its empty value, then reads CadenaCFDI as NAME=VALUE items separated
        ''' by "|". NAME is the field's name without its leading m, in any letter case; the value
        ''' is all that follows the first "=". A Boolean is True for 1 or True, UuidArray is a
        ''' comma-separated list and TiempoEspera a whole number of milliseconds. Names it does not
        ''' know are passed over.
        ''' </summary>
        Public Sub inicializaVariables(ByVal CadenaCFDI As String, ByRef CFDSDK As Boolean, ByRef IDsesion As String, ByRef Accion As String, ByRef User As String, ByRef pwd As String, ByRef RutaCer As String, ByRef RutaKey As String, ByRef PwdKey As String, ByRef PwdPfx As String, ByRef Rfc As String, ByRef Fecha As String, ByRef Uuid As String, ByRef RutaArchivo As String, ByRef ModoPruebas As Boolean, ByRef ack As String, ByRef CodigoError As String, ByRef DescripcionError As String, ByRef UuidArray() As String, ByRef Token As String, ByRef Cuenta As String, ByRef RutaArchivoOut As String, ByRef GuardaArchivo As Boolean, ByRef UsarFirmaSat As Boolean, ByRef Guardarlog As Boolean, ByRef RutaArchivoAddenda As String, ByRef RutaXMLCFDI As String, ByRef RfcReceptor As String, ByRef Total As String, ByRef TiempoEspera As Integer, ByRef MotivoCancelacion As String, ByRef UuidSustitucion As String)
            IDsesion = "" : Accion = "" : User = "" : pwd = "" : RutaCer = "" : RutaKey = "" : PwdKey = "" : PwdPfx = ""
            Rfc = "" : Fecha = "" : Uuid = "" : RutaArchivo = "" : ack = "" : CodigoError = "" : DescripcionError = ""
            Token = "" : Cuenta = "" : RutaArchivoOut = "" : RutaArchivoAddenda = "" : RutaXMLCFDI = "" : RfcReceptor = ""
            Total = "" : MotivoCancelacion = "" : UuidSustitucion = ""
            CFDSDK = False : ModoPruebas = False : GuardaArchivo = False : UsarFirmaSat = False : Guardarlog = False
            UuidArray = New String() {}
            TiempoEspera = 60000

            For Each item As String In CadenaCFDI.Split("|"c)
                Dim igual As Integer = item.IndexOf("="c)
                If igual < 0 Then Continue For
                Dim valor As String = item.Substring(igual + 1)
                Dim verdadero As Boolean = valor = "1" OrElse String.Equals(valor, "True", StringComparison.OrdinalIgnoreCase)
                Select Case item.Substring(0, igual).ToUpperInvariant()
                    Case "CFDSDK" : CFDSDK = verdadero
                    Case "IDSESION" : IDsesion = valor
                    Case "ACCION" : Accion = valor
                    Case "USER" : User = valor
                    Case "PWD" : pwd = valor
                    Case "RUTACER" : RutaCer = valor
                    Case "RUTAKEY" : RutaKey = valor
                    Case "PWDKEY" : PwdKey = valor
                    Case "PWDPFX" : PwdPfx = valor
                    Case "RFC" : Rfc = valor
                    Case "FECHA" : Fecha = valor
                    Case "UUID" : Uuid = valor
                    Case "RUTAARCHIVO" : RutaArchivo = valor
                    Case "MODOPRUEBAS" : ModoPruebas = verdadero
                    Case "ACK" : ack = valor
                    Case "CODIGOERROR" : CodigoError = valor
                    Case "DESCRIPCIONERROR" : DescripcionError = valor
                    Case "UUIDARRAY" : UuidArray = valor.Split(","c)
                    Case "TOKEN" : Token = valor
                    Case "CUENTA" : Cuenta = valor
                    Case "RUTAARCHIVOOUT" : RutaArchivoOut = valor
                    Case "GUARDAARCHIVO" : GuardaArchivo = verdadero
                    Case "USARFIRMASAT" : UsarFirmaSat = verdadero
                    Case "GUARDARLOG" : Guardarlog = verdadero
                    Case "RUTAARCHIVOADDENDA" : RutaArchivoAddenda = valor
                    Case "RUTAXMLCFDI" : RutaXMLCFDI = valor
                    Case "RFCRECEPTOR" : RfcReceptor = valor
                    Case "TOTAL" : Total = valor
                    Case "TIEMPOESPERA" : TiempoEspera = CInt(valor)
                    Case "MOTIVOCANCELACION" : MotivoCancelacion = valor
                    Case "UUIDSUSTITUCION" : UuidSustitucion = valor
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Writes the text to the file as UTF-8, replacing it. A failure, an empty path among
        ''' them, leaves its message in descripcionError and throws nothing.
        ''' </summary>
        Public Sub ConstruirArchivoTexto(ByVal ruta As String, ByVal texto As String, ByRef descripcionError As String)
            Try
                System.IO.File.WriteAllText(ruta, texto)
            Catch ex As Exception
                descripcionError = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Writes the stamped CFDI to rutaXml with the addenda file's content placed just before
        ''' the closing cfdi:Comprobante tag. Failures as in ConstruirArchivoTexto.
        ''' </summary>
        Public Sub GuardarCFDIConAddenda(ByVal rutaXml As String, ByVal rutaAddenda As String, ByVal cfdi As String, ByRef descripcionError As String)
            Try
                Dim addenda As String = System.IO.File.ReadAllText(rutaAddenda)
                System.IO.File.WriteAllText(rutaXml, cfdi.Insert(cfdi.LastIndexOf("</cfdi:Comprobante>"), addenda))
            Catch ex As Exception
                descripcionError = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The file's bytes.
        ''' </summary>
        Public Function ConvertBytes(ByVal ruta As String) As Byte()
            Return System.IO.File.ReadAllBytes(ruta)
        End Function
    End Class
End Namespace
