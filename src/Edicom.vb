' Stamps and cancels tax documents through a web service, keeping credentials, file paths and
' results in instance fields. The constructor loads its settings and the two service URLs.
' AsignarAccion then picks one operation from mAccion, and callers read Ack, CodigoError,
' DescripcionError and Text afterwards. The cancellation paths turn the .cer and .key pair into
' PFX bytes, send them, decode the base64 ack and write it to mRutaArchivo. SoloTimbrar posts the
' XML, and ObtenerArchivo unzips the reply into the stamped XML. Exceptions are caught and stored
' in CodigoError and DescripcionError rather than thrown, except inside SoloTimbrar's
' duplicate-stamp recovery.
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Globalization
Imports ZalraDor.PrEdicom
Imports System.Security.Cryptography.X509Certificates
Imports System.Security
Imports Modulo.Modulo
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Net
Imports System.Net.Security
Imports FirmaSAT
Imports System.Web.Services
Imports System.Web.Services.Protocols

Public Class Edicom
#Region "CancelarFull"
    ''' <summary>
    ''' mUser and mpwd are sent as service credentials. mRutaCer, mRutaKey and mPwdKey feed PFX
    ''' construction. mAccion is the selector read by AsignarAccion.
    ''' </summary>
    Private mUser, mpwd, mIDsesion, mAccion, mRutaCer, mRutaKey As String
    Private mPwdKey, mPwdPfx As String
    ''' <summary>
    ''' Overwritten with the uuids field of the service response by cancelaCFDi, cancelaCFDiRet and
    ''' cancelaCFDiSigned.
    ''' </summary>
    Private mUuidArray() As String
    ''' <summary>
    ''' When mRfcReceptor is empty, NcancelaCFDi ignores mTotal and reads the total and the receptor
    ''' Rfc from the XML at mRutaXMLCFDI instead.
    ''' </summary>
    Private mUuid, mRfc, mRfcReceptor, mTotal As String
    ''' <summary>
    ''' Filled only by GeneraPFX, from the binary archivo.pfx.
    ''' </summary>
    Private mPfx As Byte()
    Private mack As String
    ''' <summary>
    ''' Holds different content per operation: the UTF-8 text of the decoded ack after a
    ''' cancellation, or the stamped XML after stamping. After NcancelaCFDi it also holds the
    ''' RespuestaPac block.
    ''' </summary>
    Public Property Ack() As String
        Get
            Return mack
        End Get
        Set(ByVal Value As String)
            mack = Value
        End Set
    End Property
    Private mCodigoError As String
    ''' <summary>
    ''' Receives Err.Number in every Catch block, which inside a Catch reflects the exception being
    ''' handled.
    ''' </summary>
    Public Property CodigoError() As String
        Get
            Return mCodigoError
        End Get
        Set(ByVal Value As String)
            mCodigoError = Value
        End Set
    End Property
    Private mDescripcionError As String
    ''' <summary>
    ''' Only SoloTimbrar clears this at its start; the other paths leave any earlier value in place
    ''' unless they overwrite it.
    ''' </summary>
    Public Property DescripcionError() As String
        Get
            Return mDescripcionError
        End Get
        Set(ByVal Value As String)
            mDescripcionError = Value
        End Set
    End Property
    Private mtext As String
    ''' <summary>
    ''' Copied from the text field of the cancellation responses.
    ''' </summary>
    Public Property Text() As String
        Get
            Return mtext
        End Get
        Set(ByVal Value As String)
            mtext = Value
        End Set
    End Property
    Private mFecha As String
    ''' <summary>
    ''' Produced by CrearSelloCancelacion; cancelaCFDiSigned treats a non-empty array as a
    ''' successful signature.
    ''' </summary>
    Private mSelloCancelacion() As Byte
    ''' <summary>
    ''' Role depends on the operation: the cancellation paths write the ack here, while SoloTimbrar
    ''' reads it as the XML to stamp.
    ''' </summary>
    Private mRutaArchivo As String
    ''' <summary>
    ''' When not blank, ObtenerArchivo saves the stamped XML through Modulo.GuardarCFDIConAddenda
    ''' instead of a plain text write.
    ''' </summary>
    Private mRutaArchivoAddenda As String
    ''' <summary>
    ''' Source XML from which the cancellation paths read Total on cfdi:Comprobante and Rfc on
    ''' cfdi:Receptor.
    ''' </summary>
    Private mRutaXMLCFDI As String
    Private mXml As String

#End Region
#Region "Enviar Factura Parameters"
    ''' <summary>
    ''' Selects test endpoints when stamping. cancelaCFDi makes no call when this is set, and
    ''' NcancelaCFDi passes True as its final flag and skips the status query.
    ''' </summary>
    Private mModoPruebas As Boolean
    Private m_Success As Boolean
    ''' <summary>
    ''' Shared helper instance used for every text file this class writes.
    ''' </summary>
    Dim Modulo As New Modulo.Modulo
#End Region

#Region "Obtener Documento Parameters"
    Private mToken As String
    Private mCuenta As String
    ''' <summary>
    ''' SoloTimbrar writes an &lt;XML&gt;&lt;ERROR&gt; document to this path when stamping fails.
    ''' </summary>
    Private mRutaArchivoOut As String
#End Region

#Region "ObtenerArchivo"
    Private mGuardaArchivo As Boolean
#End Region
#Region "LogSolicitud"
    Private mLog As String
    Public Property Log() As String
        Get
            Return mLog
        End Get
        Set(ByVal Value As String)
            mLog = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' In AsignarAccion, True leads to the invoice cancellation paths and False to cancelaCFDiRet.
    ''' </summary>
    Private mUsarFirmaSat As Boolean
    Private mCFDSDK As Boolean
    ''' <summary>
    ''' When True, the methods write diagnostic text files into the application startup folder.
    ''' </summary>
    Private mGuardarlog As Boolean
    ''' <summary>
    ''' Both URLs come only from RutasPac.xml through LeerUrl. The invoice URL serves stamping and
    ''' invoice cancellation; the retention URL serves only cancelaCFDiRet.
    ''' </summary>
    Private mRutaWebServiceFactura As String
    Private mRutaWebServiceRetencion As String
    ''' <summary>
    ''' The motive and the replacement UUID are sent only by NcancelaCFDi.
    ''' </summary>
    Private mMotivoCancelacion As String
    Private mUuidSustitucion As String
    ''' <summary>
    ''' Applied as the proxy Timeout in SoloTimbrar only.
    ''' </summary>
    Private TiempoEspera As Integer
    ''' <summary>
    ''' Shared logger instance taken from LogManager.Instance.
    ''' </summary>
    Private _log As Global.Log.Service.Manager.LogManager = Global.Log.Service.Manager.LogManager.Instance

    ''' <summary>
    ''' Passes CadenaCFDI and the state fields to Modulo.inicializaVariables, then sets the service
    ''' URLs. Call AsignarAccion afterwards to run the requested operation.
    ''' </summary>
    Public Sub New(ByVal CadenaCFDI As String)
        Modulo.inicializaVariables(CadenaCFDI, mCFDSDK, mIDsesion, mAccion, mUser, mpwd, mRutaCer, mRutaKey, mPwdKey, mPwdPfx, mRfc, mFecha, mUuid, mRutaArchivo, mModoPruebas, mack, mCodigoError, mDescripcionError, mUuidArray, mToken, mCuenta, mRutaArchivoOut, mGuardaArchivo, mUsarFirmaSat, mGuardarlog, mRutaArchivoAddenda, mRutaXMLCFDI, mRfcReceptor, mTotal, TiempoEspera, mMotivoCancelacion, mUuidSustitucion)
        ' Runs after inicializaVariables; the service URLs are not among the values passed to it,
        ' so they come only from this file read.
        LeerUrl()
    End Sub
#Region "AsignaAccion"
    ''' <summary>
    ''' Dispatches on mAccion. TIMBRAR and SOLOTIMBRAR both stamp, and any other value does nothing,
    ''' leaving the properties as the constructor set them.
    ''' </summary>
    Sub AsignarAccion()
        Select Case mAccion
            Case "CANCELAR"
                If mUsarFirmaSat Then
                    If mModoPruebas Then
                        Me.NcancelaCFDi()
                    Else
                        ' The strings are converted to numbers for comparison, and And binds
                        ' tighter than Or. November 2018 gives True and runs NcancelaCFDi; October
                        ' 2018 gives False and runs cancelaCFDi; any later year gives True.
                        If Now.Year = "2018" And Now.Month >= "11" Or Now.Year > "2018" Then
                            Me.NcancelaCFDi()
                        Else
                            Me.cancelaCFDi()
                        End If
                    End If
                Else
                    ' Retention cancellation ignores mModoPruebas here.
                    Me.cancelaCFDiRet()
                End If
            Case "TIMBRAR"
                Me.SoloTimbrar()
            Case "SOLOTIMBRAR"
                Me.SoloTimbrar()
        End Select
    End Sub
#End Region
#Region "Cancelar CFDI"
    ''' <summary>
    ''' Cancels one UUID by sending the PFX and key password to cancelaCFDi on the invoice URL. The
    ''' decoded ack goes into mack and onto mRutaArchivo.
    ''' </summary>
    Sub cancelaCFDi()

        Try
            Dim total, rfcReceptor As String
            Dim errorCertificado As Integer
            Dim rutaPem As String
            total = FirmaSAT.Sat.GetXmlAttribute(mRutaXMLCFDI, "Total", "cfdi:Comprobante")
            rfcReceptor = FirmaSAT.Sat.GetXmlAttribute(mRutaXMLCFDI, "Rfc", "cfdi:Receptor")
            ' For example, the key "C:\certs\emisor.key" gives "C:\certs\emisor_pfx.pem". The PFX
            ' inside is protected with the key's password, and the file is deleted once read.
            rutaPem = System.IO.Path.GetDirectoryName(mRutaKey) & "\" & System.IO.Path.GetFileNameWithoutExtension(mRutaKey) & "_pfx.pem"
            errorCertificado = CryptoSysPKI.Pfx.MakeFile(rutaPem, mRutaCer, mRutaKey, mPwdKey, "", CryptoSysPKI.Pfx.Options.FormatPem)
            ' Success is judged by errorCertificado, so a file left by an earlier run is not sent.
            If errorCertificado = 0 Then
                Dim llave = My.Computer.FileSystem.ReadAllText(rutaPem)
                System.IO.File.Delete(rutaPem)
                ' Removing the armor leaves only base64 text; Convert.FromBase64String ignores the
                ' line breaks left inside it.
                llave = llave.Replace("-----BEGIN PKCS12-----", "")
                llave = llave.Replace("-----END PKCS12-----", "")
                Dim PFX() As Byte = Convert.FromBase64String(llave)
                ' The service takes a list of UUIDs, so the single mUuid is wrapped in a
                ' one-element array.
                Dim uuid() As String = {mUuid}
                Dim pruebacFdi As New CFDiService(mRutaWebServiceFactura)
                ' Makes later requests send their body without waiting for a 100 Continue reply.
                ServicePointManager.Expect100Continue = False
                Dim respuestaCancela As New CancelaResponse
                ' In test mode only the message is set; mack and the output file are untouched.
                If mModoPruebas Then
                    mDescripcionError = "EDICOM no permite cancelar en modo pruebas bajo el actual esquema de cancelación"
                Else
                    respuestaCancela = pruebacFdi.cancelaCFDi(mUser, mpwd, mRfc, uuid, PFX, mPwdKey)
                    '' ack debe venir en base 64
                    Dim ArByt As Byte() = Convert.FromBase64String(respuestaCancela.ack)
                    ' A non-base64 ack makes FromBase64String throw FormatException, which the
                    ' Catch below records.
                    mack = System.Text.Encoding.UTF8.GetString(ArByt)
                    mUuidArray = respuestaCancela.uuids
                    mtext = respuestaCancela.text
                    ' VB's And evaluates both sides, so a Nothing mRutaArchivo throws even when
                    ' mack is blank; the exception lands in the Catch.
                    If mack.Trim <> "" And mRutaArchivo.Trim <> "" Then Modulo.ConstruirArchivoTexto(mRutaArchivo, mack, mDescripcionError)
                End If
            Else
                mDescripcionError = "No se pudo leer el archivo pfx"
            End If
        Catch ex As Exception
            _log.Write("Edicom.cancelaCFDi: " & ex.Message, Global.Log.Service.Contract.Constants.LogMessageType.ERROR_)
            mCodigoError = Err.Number
            mDescripcionError = "" & ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Cancels under the scheme that also needs the receptor RFC, the total, a motive and a
    ''' replacement UUID. A status query confirms the result, and mack carries a RespuestaPac block
    ''' describing it.
    ''' </summary>
    Sub NcancelaCFDi()

        _log.Write("Inicia Cancelación Edicom", Global.Log.Service.Contract.Constants.LogMessageType.INFO)


        Try
            Dim total, rfcReceptor, xml As String
            Dim errorCertificado As Integer
            Dim rutaPem As String
            ' The second assignment replaces the first, leaving the invariant culture in effect,
            ' so "1160.50" parses as 1160.5. The thread keeps this culture after the method
            ' returns.
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture

            If My.Computer.FileSystem.FileExists(mRutaXMLCFDI) Then
                xml = My.Computer.FileSystem.ReadAllText(mRutaXMLCFDI)
            End If

            ' A caller-supplied receptor RFC also means the caller's mTotal is used, and the XML
            ' file is not consulted.
            If mRfcReceptor = "" Then
                total = FirmaSAT.Sat.GetXmlAttribute(mRutaXMLCFDI, "Total", "cfdi:Comprobante")
                rfcReceptor = FirmaSAT.Sat.GetXmlAttribute(mRutaXMLCFDI, "Rfc", "cfdi:Receptor")

                ' A missing file ends the method with this message before any PFX is built.
                If Not My.Computer.FileSystem.FileExists(mRutaXMLCFDI) Then
                    mDescripcionError = "No se encontró el archivo " & mRutaXMLCFDI
                    Exit Sub
                End If
            Else
                total = mTotal
                rfcReceptor = mRfcReceptor
            End If

            Dim Resultado, ResultadoCodigo As String

            Dim TOTold As Double
            ' Text that does not parse leaves TOTold at 0; for example, an empty total is sent as
            ' 0 in production. Test mode converts with CType instead, which throws on such text.
            If Double.TryParse(total, TOTold) = False Then
                TOTold = 0
            End If

            ' Same key-derived PEM path and single-use read-then-delete as in cancelaCFDi.
            rutaPem = System.IO.Path.GetDirectoryName(mRutaKey) & "\" & System.IO.Path.GetFileNameWithoutExtension(mRutaKey) & "_pfx.pem"
            errorCertificado = CryptoSysPKI.Pfx.MakeFile(rutaPem, mRutaCer, mRutaKey, mPwdKey, "", CryptoSysPKI.Pfx.Options.FormatPem)
            If errorCertificado = 0 Then
                Dim llave = My.Computer.FileSystem.ReadAllText(rutaPem)
                System.IO.File.Delete(rutaPem)
                llave = llave.Replace("-----BEGIN PKCS12-----", "")
                llave = llave.Replace("-----END PKCS12-----", "")
                Dim PFX() As Byte = Convert.FromBase64String(llave)
                Dim uuid() As String = {mUuid}

                Dim serviceCFDi As New PrEdicom.CFDiService
                Dim CancelaR As New PrEdicom.CancelData
                Dim CancelaQueryData As New PrEdicom.CancelQueryData
                ' This proxy gets its URL through the Url property rather than a constructor
                ' argument.
                serviceCFDi.Url = mRutaWebServiceFactura

                ServicePointManager.Expect100Continue = False

                Dim parametroslog, FileNameLogCancel As String
                ' Both log files receive the same parameter summary text.
                If mGuardarlog = True Then
                    FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\LOG_parametrosCancelacion.txt"
                    parametroslog = "Usuario" & mUser & vbCrLf & "RFCEmisor" & mRfc & vbCrLf & "RFCReceptor" & rfcReceptor & vbCrLf & "UUID" & mUuid & vbCrLf & "TOTAL" & total
                    Modulo.ConstruirArchivoTexto(FileNameLogCancel, parametroslog, "")
                    FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\LOG_ContenidoCFDICancelar.txt"
                    Modulo.ConstruirArchivoTexto(FileNameLogCancel, parametroslog, "")
                End If

                _log.Write("Antes Cancelación Edicom", Global.Log.Service.Contract.Constants.LogMessageType.INFO)

                _log.Write("Motivo: " & mMotivoCancelacion, Global.Log.Service.Contract.Constants.LogMessageType.INFO)
                _log.Write("UUID sustitucion: " & mUuidSustitucion, Global.Log.Service.Contract.Constants.LogMessageType.INFO)

                If mModoPruebas Then
                    ' The only differences between the two calls are this final flag and how the
                    ' total was converted.
                    CancelaR = serviceCFDi.cancelCFDiAsync(mUser, mpwd, mRfc, rfcReceptor, mUuid, CType(total, Double), PFX, mPwdKey, mMotivoCancelacion, mUuidSustitucion, True)

                    CancelaQueryData = CancelaR.cancelQueryData
                Else
                    CancelaR = serviceCFDi.cancelCFDiAsync(mUser, mpwd, mRfc, rfcReceptor, mUuid, TOTold, PFX, mPwdKey, mMotivoCancelacion, mUuidSustitucion, False)
                    CancelaQueryData = CancelaR.cancelQueryData

                    ' In production, any status other than "Cancelado" triggers a status query
                    ' whose result replaces CancelaQueryData. That result drives the RespuestaPac
                    ' block and the final decision below.
                    If CancelaQueryData.status <> "Cancelado" Then
                        CancelaQueryData = serviceCFDi.getCFDiStatus(mUser, mpwd, mRfc, rfcReceptor, mUuid, TOTold, False)
                    End If

                End If

                ' The first line logs the status returned by the cancel call; the second logs the
                ' status that may have come from the follow-up query.
                _log.Write("Respuesta Cancelación Edicom: " & CancelaR.cancelQueryData.status, Global.Log.Service.Contract.Constants.LogMessageType.INFO)
                _log.Write("Respuesta2 Cancelación Edicom: " & CancelaQueryData.status, Global.Log.Service.Contract.Constants.LogMessageType.INFO)

                ' The ack is decoded whatever the status, so a malformed ack throws even when
                ' nothing was cancelled.
                Dim ArByt As Byte() = Convert.FromBase64String(CancelaR.ack)
                Resultado = System.Text.Encoding.UTF8.GetString(ArByt)

                ' Values are concatenated into the tags without escaping.
                ResultadoCodigo = "<RespuestaPac>" & vbCrLf &
                                  "<CodigoEstatus>" & CancelaQueryData.statusCode & "</CodigoEstatus>" & vbCrLf &
                                  "<EsCancelable>" & CancelaQueryData.isCancelable & "</EsCancelable>" & vbCrLf &
                                  "<Estado>" & CancelaQueryData.status & "</Estado>" & vbCrLf &
                                  "<EstatusCancelacion>" & CancelaQueryData.cancelStatus & "</EstatusCancelacion>" & vbCrLf &
                                  "<EstatusUUID>" & CancelaR.statusCode & "</EstatusUUID>" & vbCrLf &
                                  "<Estatus2UUID>" & CancelaR.status & "</Estatus2UUID>" & vbCrLf &
                                  "<UUID>" & CancelaR.uuid & "</UUID>" & vbCrLf &
                                  "</RespuestaPac>"


                If mGuardarlog = True Then
                    FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\LOG_MensajePAC.txt"
                    Modulo.ConstruirArchivoTexto(FileNameLogCancel, ResultadoCodigo, "")
                End If

                ' Success gives mack the decoded ack plus the block and writes only the ack to
                ' mRutaArchivo. Otherwise mack starts with an empty line before the block and no
                ' file is written.
                If CancelaQueryData.status = "Cancelado" Then
                    mack = Resultado & vbCrLf & ResultadoCodigo
                    If Resultado.Trim <> "" And mRutaArchivo.Trim <> "" Then
                        Modulo.ConstruirArchivoTexto(mRutaArchivo, Resultado, mDescripcionError)
                    End If
                Else
                    mack = "" & vbCrLf & ResultadoCodigo
                End If
            Else
                mDescripcionError = "No se pudo leer el archivo pfx"

            End If
        Catch ex As Exception
            _log.Write("Edicom.NCancelaCFDi: " & Err.Number.ToString & ". " & ex.Message, Global.Log.Service.Contract.Constants.LogMessageType.ERROR_)
            mCodigoError = Err.Number
            mDescripcionError = "" & ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Same PFX steps as cancelaCFDi, but the call goes to cancelaCFDiRetenciones on the retention
    ''' URL, and no test-mode check is made.
    ''' </summary>
    Sub cancelaCFDiRet()
        Try
            Dim errorCertificado As Integer
            Dim rutaPem As String
            rutaPem = System.IO.Path.GetDirectoryName(mRutaKey) & "\" & System.IO.Path.GetFileNameWithoutExtension(mRutaKey) & "_pfx.pem"
            errorCertificado = CryptoSysPKI.Pfx.MakeFile(rutaPem, mRutaCer, mRutaKey, mPwdKey, "", CryptoSysPKI.Pfx.Options.FormatPem)
            If errorCertificado = 0 Then
                Dim llave = My.Computer.FileSystem.ReadAllText(rutaPem)
                System.IO.File.Delete(rutaPem)
                llave = llave.Replace("-----BEGIN PKCS12-----", "")
                llave = llave.Replace("-----END PKCS12-----", "")
                Dim PFX() As Byte = Convert.FromBase64String(llave)
                Dim uuid() As String = {mUuid}

                Dim prueba As New CFDiService(mRutaWebServiceRetencion)
                ServicePointManager.Expect100Continue = False

                Dim r As New CancelaResponse
                r = prueba.cancelaCFDiRetenciones(mUser, mpwd, mRfc, uuid, PFX, mPwdKey)
                Dim ArByt As Byte() = Convert.FromBase64String(r.ack)
                mack = System.Text.Encoding.UTF8.GetString(ArByt)

                mUuidArray = r.uuids
                mtext = r.text
                If mack.Trim <> "" And mRutaArchivo.Trim <> "" Then
                    Modulo.ConstruirArchivoTexto(mRutaArchivo, mack, mDescripcionError)
                End If
            Else
                mDescripcionError = "No se pudo leer el archivo pfx"

            End If
        Catch ex As Exception
            _log.Write("Edicom.CancelaCFDiRet: " & ex.Message, Global.Log.Service.Contract.Constants.LogMessageType.ERROR_)
            mCodigoError = Err.Number
            mDescripcionError = "" & ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Builds a signed cancellation with CrearSelloCancelacion from the certificate, key, RFC, date
    ''' and UUID, then sends only the signed bytes with the credentials.
    ''' </summary>
    Sub cancelaCFDiSigned()
        Try
            Dim selloCancelacion As New CrearSelloCancelacion
            mSelloCancelacion = selloCancelacion.cancelaSello(mRutaCer, mRutaKey, mPwdKey, mRfc, mFecha, mUuid)

            ServicePointManager.Expect100Continue = False
            Dim prueba2cFdi As New CFDiService(mRutaWebServiceFactura)

            ' An empty seal means signing failed; its DescripcionError is copied and no request is
            ' sent. A Nothing seal throws on Length and is caught.
            If mSelloCancelacion.Length > 0 Then
                prueba2cFdi = New CFDiService(mRutaWebServiceFactura)
                Dim r As New CancelaResponse
                r = prueba2cFdi.cancelaCFDiSigned(mUser, mpwd, mSelloCancelacion)
                Dim ArByt As Byte() = Convert.FromBase64String(r.ack)
                mack = System.Text.Encoding.UTF8.GetString(ArByt)
                mUuidArray = r.uuids
                mtext = r.text
                If mack.Trim <> "" And mRutaArchivo.Trim <> "" Then
                    Modulo.ConstruirArchivoTexto(mRutaArchivo, mack, mDescripcionError)
                End If
            Else
                mDescripcionError = selloCancelacion.DescripcionError
            End If
        Catch ex As Exception
            _log.Write("Edicom.CancelaCFDiSigned: " & ex.Message, Global.Log.Service.Contract.Constants.LogMessageType.ERROR_)
            mCodigoError = Err.Number
            mDescripcionError = "" & ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' Runs openssl from the startup folder in four steps: DER certificate to PEM, DER PKCS#8 key
    ''' decrypted with mPwdKey to PEM, PKCS#12 export protected by mPwdPfx, and a base64 copy. All
    ''' intermediate files land in the startup folder.
    ''' </summary>
    Sub GeneraPFX()
        Try
            Dim p As String = System.Windows.Forms.Application.StartupPath & "\openssl.exe"
            Dim Comando1 As String = "x509 -inform DER -in " & ArgumentoSeguro(mRutaCer) & " -out " & ArgumentoSeguro(System.Windows.Forms.Application.StartupPath & "\certificado.pem")
            ' Each step waits for its openssl to exit, so the next one finds the files it reads.
            System.Diagnostics.Process.Start(p, Comando1).WaitForExit()
            Dim Comando2 As String = "pkcs8 -inform DER -in " & ArgumentoSeguro(mRutaKey) & " -passin " & ArgumentoSeguro("pass:" & mPwdKey) & " -out " & ArgumentoSeguro(System.Windows.Forms.Application.StartupPath & "\llave.pem")
            System.Diagnostics.Process.Start(p, Comando2).WaitForExit()
            Dim Comando3 As String = "pkcs12 -export -out " & ArgumentoSeguro(System.Windows.Forms.Application.StartupPath & "\archivo.pfx") & " -inkey " & ArgumentoSeguro(System.Windows.Forms.Application.StartupPath & "\llave.pem") & " -in " & ArgumentoSeguro(System.Windows.Forms.Application.StartupPath & "\certificado.pem") & " -passout " & ArgumentoSeguro("pass:" & mPwdPfx)
            System.Diagnostics.Process.Start(p, Comando3).WaitForExit()
            System.Threading.Thread.Sleep(1000)
            Dim Comando5 As String = "base64 -in " & ArgumentoSeguro(System.Windows.Forms.Application.StartupPath & "\archivo.pfx") & " -out " & ArgumentoSeguro(System.Windows.Forms.Application.StartupPath & "\archivo.pem")

            System.Diagnostics.Process.Start(p, Comando5).WaitForExit()
            Dim pfxTemp As String = System.Windows.Forms.Application.StartupPath & "\archivo.pfx"
            ' mPfx is read from the binary archivo.pfx, not from the base64 archivo.pem.
            mPfx = Modulo.ConvertBytes(pfxTemp)
        Catch ex As Exception
            _log.Write("Edicom.GeneraPFX: " & ex.Message, Global.Log.Service.Contract.Constants.LogMessageType.ERROR_)
            mCodigoError = Err.Number
            mDescripcionError = "" & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a value in double quotes and backslash-escapes inner quotes, turning Nothing into "".
    ''' For example, pass:ab"c becomes "pass:ab\"c" and C:\a b\x.cer becomes "C:\a b\x.cer".
    ''' </summary>
    Private Function ArgumentoSeguro(ByVal valor As String) As String
        If valor Is Nothing Then valor = ""
        Return """" & valor.Replace("""", "\""") & """"
    End Function

    ''' <summary>
    ''' Returns True only when SslPolicyErrors is None, so connections with certificate errors are
    ''' still refused.
    ''' </summary>
    Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
        Return sslPolicyErrors = SslPolicyErrors.None
    End Function
#End Region

#Region "obtener Archivo"
    ''' <summary>
    ''' Writes the response bytes to a session-named ZIP beside rutaXml, then reads each entry as
    ''' UTF-8. The text is saved as &lt;same folder&gt;\&lt;same base name&gt;.xml, so
    ''' C:\out\fact.txt yields C:\out\fact.xml. The text of the last entry read is returned.
    ''' </summary>
    Private Function ObtenerArchivo(ByVal ArcByt As Byte(), ByVal rutaXml As String) As String
        Dim cadenaBase64, nomArchZip, nomArchZip2, RutaArchivos As String
        Dim cadena As String = ""
        Dim cadenaOriginal As String
        Dim cad As String = ""
        Dim i As Integer
        Dim msTest() As Byte
        Dim impByt() As Byte
        Dim FileStr As System.IO.FileStream
        Dim archivo As ZipEntry
        Dim Zip As ZipFile
        Dim Zin As ICSharpCode.SharpZipLib.Zip.ZipInputStream
        Dim entrada As ZipEntry
        If mGuardarlog = True Then
            cad = String.Format("{0:G}", DateTime.Now)
            Dim FILEL As String = System.Windows.Forms.Application.StartupPath & "\Log_AntesZip.txt"
            Modulo.ConstruirArchivoTexto(FILEL, cad, "")
        End If
        cadenaBase64 = Convert.ToBase64String(ArcByt)
        ' Session 12 with rutaXml in C:\out gives C:\out\12temp.zip.
        nomArchZip = System.IO.Path.GetDirectoryName(rutaXml) & "\" & mIDsesion & "temp.zip"
        nomArchZip2 = System.IO.Path.GetDirectoryName(rutaXml) & "\" & mIDsesion & "temp2.zip"
        impByt = Convert.FromBase64String(cadenaBase64)
        If System.IO.File.Exists(nomArchZip) Then System.IO.File.Delete(nomArchZip)

        FileStr = New System.IO.FileStream(nomArchZip, System.IO.FileMode.Create)
        FileStr.Write(impByt, 0, impByt.Length)
        FileStr.Flush()
        FileStr.Close()
        FileStr.Dispose()
        ' DESCOMPRIMIR
        Zip = New ICSharpCode.SharpZipLib.Zip.ZipFile(nomArchZip)
        ' Entries are counted through Zip while their bytes are read through Zin, which advances
        ' to its first entry only once here.
        Zin = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(System.IO.File.OpenRead(nomArchZip))
        entrada = Zin.GetNextEntry()
        RutaArchivos = System.IO.Path.GetDirectoryName(rutaXml) & "\" & System.IO.Path.GetFileNameWithoutExtension(rutaXml) & ".xml"

        For Each archivo In Zip
            i = archivo.Size
            ' ReDim takes an upper bound, so a 5120-byte entry gets a 5121-byte buffer. Only the
            ' leidos bytes actually read are decoded.
            ReDim msTest(i)
            Dim leidos As Integer = Zin.Read(msTest, 0, msTest.Length)
            cadena = New UTF8Encoding().GetString(msTest, 0, leidos)
            ' Every entry is written to the same RutaArchivos path.
            If mRutaArchivoAddenda.Trim() <> "" Then
                Modulo.GuardarCFDIConAddenda(RutaArchivos, mRutaArchivoAddenda, cadena, mDescripcionError)
            Else
                Modulo.ConstruirArchivoTexto(RutaArchivos, cadena, mDescripcionError)
            End If

        Next
        Zip.Close()
        Zin.CloseEntry()
        Zin.Flush()
        Zin.Close()
        Zin.Dispose()
        cadenaOriginal = FirmaSAT.Sat.MakePipeStringFromXml(RutaArchivos)
        MyBase.Finalize()
        ' The temporary ZIP is kept when mIDsesion is "656" and deleted otherwise.
        If mIDsesion <> "656" Then
            If System.IO.File.Exists(nomArchZip) Then System.IO.File.Delete(nomArchZip)
        End If
        If mGuardarlog = True Then
            cad = String.Format("{0:G}", DateTime.Now)
            Dim FILEL As String = System.Windows.Forms.Application.StartupPath & "\Log_DespuesZip.txt"
            Modulo.ConstruirArchivoTexto(FILEL, cad, "")
        End If
        If mCFDSDK Then
            Return cadena
        Else
            Return cadena
        End If
    End Function
#End Region
#Region "SoloTimbrar"

    'CREACION DEL ARCHIVO DE REPSUESTA:

    'Parametros
    'user   nombre de usuario codificado en mentura de bytes UTF-8.  
    'pwd    Clave de acceso del usuario codificado en cadena de bytes UTF-8.
    'cfdi   Cadena de Base64 UTF-8 que contiene el archivo ZIP con la factura electrónica a validar, 
    'incluido su sello digital.

    'La cadena ZIP expresada en Base64 UTF-8, debe cumplir los siguientes requisitos para evitar el 
    'rechazo por parte de EDICOM del fichero.

    'Las formas de envio son:
    'Bloque de bytes
    'Cadena string
    'Path de archivo


    'La respuesta a la llamada sendCFDiFromFile es una estructura conteniendo los campos siguientes:
    'Campo de retorno	Codificación	            Tipo de datos
    'ack                Base64 UTF-8	            string
    'uuids	            Cadena de bytes UTF-8	    array [1..n] of string
    'statusCode	        Cadena de bytes UTF-8	    string
    'status	            Cadena de bytes UTF-8	    string
    'text	            Cadena de bytes UTF-8	    string

    'El campo “ack” contiene un fichero en ZIP codificado en UTF-8 y cadena Base64, con un documento 
    'XML en formato XADES. Dicho fichero no puede superar los 70Kb cuando se codifica en base64. 
    'El fichero XML con el ack del recibo incluye un resultado en el bloque de datos para indicar si la 
    'validación ha sido validado o rechazado.

    Private Sub SoloTimbrar()

        ' Stamps the XML at mRutaArchivo and stores the stamped XML in mack. On failure it writes
        ' an error XML to mRutaArchivoOut and, for an already-stamped document, fetches the
        ' existing stamp by UUID.
        Dim codificacion = System.Text.Encoding.UTF8
        Dim xml As String = Nothing
        Dim xmlSigned As String = Nothing
        Dim ArchivoXML As String = ""

        Dim ini1, ini2 As Integer
        Dim FileNameLogCancel As String
        Dim fechahora As String

        Try
            mDescripcionError = ""
            ' Only sets the message; the method carries on, and any later failure overwrites it.
            If mRutaWebServiceFactura = "" Then
                mDescripcionError = "Falta configurar la URL del Servicio de Timbrado"
            End If

            ArchivoXML = mRutaArchivo
            fechahora = String.Format("{0:G}", DateTime.Now)
            ' A missing file leaves xml as Nothing. InStr then returns 0 and GetBytes throws
            ' ArgumentNullException, which the Catch handles.
            If My.Computer.FileSystem.FileExists(ArchivoXML) Then
                xml = My.Computer.FileSystem.ReadAllText(ArchivoXML)
            End If

            ' Finding the retention root element makes ini1 positive and selects the retention
            ' endpoints below.
            ini1 = InStr(xml, "retenciones:Retenciones")
            ini2 = InStr(xml, "cfdv33.xsd")

            ServicePointManager.Expect100Continue = False
            ' ServicePointManager callbacks apply process-wide, so this also governs later
            ' connections made by the other methods.
            ServicePointManager.ServerCertificateValidationCallback = New RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)

            Dim pruebacFdi As New CFDiService(mRutaWebServiceFactura)
            pruebacFdi.Timeout = TiempoEspera
            If mGuardarlog = True Then
                ' Both writes for session "656" target the same file name; the second carries the
                ' XML text followed by the path.
                If mIDsesion = "656" Then
                    FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\RutaXmlAntesTimbrar" & mIDsesion & ".txt"
                    Modulo.ConstruirArchivoTexto(FileNameLogCancel, fechahora & ArchivoXML, "")

                    FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\RutaXmlAntesTimbrar" & mIDsesion & ".txt"
                    Modulo.ConstruirArchivoTexto(FileNameLogCancel, xml & ArchivoXML, "")

                End If
                FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\RutaXmlAntesTimbrar.txt"
                Modulo.ConstruirArchivoTexto(FileNameLogCancel, fechahora & ArchivoXML, "")
            End If

            'Los bytes codificados en UTF-8
            Dim ArBytSigned As Byte() = System.Text.Encoding.Convert(codificacion, codificacion, codificacion.GetBytes(xml))

            ' Retention or invoice, test or production: one of four service calls, each returning
            ' a ZIP as bytes.
            If ini1 > 0 Then
                If mModoPruebas Then
                    ArBytSigned = pruebacFdi.getCfdiRetencionesTest(mUser, mpwd, ArBytSigned)
                Else
                    ArBytSigned = pruebacFdi.getCfdiRetenciones(mUser, mpwd, ArBytSigned)
                End If
            Else
                If mModoPruebas Then
                    ArBytSigned = pruebacFdi.getCfdiTest(mUser, mpwd, ArBytSigned)  ' Funciona correctamente
                Else
                    ArBytSigned = pruebacFdi.getCfdi(mUser, mpwd, ArBytSigned)
                End If

            End If

            ' ObtenerArchivo also saves the stamped XML beside the source as .xml.
            mack = ObtenerArchivo(ArBytSigned, ArchivoXML)
            fechahora = String.Format("{0:G}", DateTime.Now)
            If mGuardarlog = True Then
                If mIDsesion = "656" Then
                    FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\RespuestaXMLDespuesEdicom" & mIDsesion & ".txt"
                    Modulo.ConstruirArchivoTexto(FileNameLogCancel, fechahora & mack, "")
                End If
                FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\RespuestaXMLDespuesEdicom.txt"
                Modulo.ConstruirArchivoTexto(FileNameLogCancel, fechahora & mack, "")
            End If

        Catch ex As Exception
            Dim r As String
            Dim modxmlRespuesta As New Modulo.Modulo
            _log.Write("Edicom.SoloTimbrar: " & ex.Message, Global.Log.Service.Contract.Constants.LogMessageType.ERROR_)
            mDescripcionError = "" & ex.Message
            If mGuardarlog = True Then

                fechahora = String.Format("{0:G}", DateTime.Now)
                FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\RespuestaEdicom.txt"
                Modulo.ConstruirArchivoTexto(FileNameLogCancel, fechahora & mack, "")

                FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\DescripcionErrorEdicom.txt"
                Modulo.ConstruirArchivoTexto(FileNameLogCancel, fechahora & mDescripcionError, "")
            End If
            'Consulta cual es el problema:
            r = "<XML><ERROR>" & SecurityElement.Escape(mDescripcionError) & "</ERROR></XML>"
            modxmlRespuesta.ConstruirArchivoTexto(mRutaArchivoOut, r, "")
            ' Expects the UUID right after the second "[". For "x [a] [UUID...]", Split yields "x
            ' ", "a] " and "UUID...]", and arr(2) supplies 36 characters, the length of a
            ' hyphenated UUID. With fewer than two "[" the index throws, and an exception inside
            ' this Catch propagates to the caller.
            If mDescripcionError.Contains("Ya se ha timbrado un documento") Then

                Dim UUIDQuery As String
                Dim arr = Split(mDescripcionError, "[")
                UUIDQuery = arr(2).Substring(0, 36)

                Dim uuidq(0) As String
                uuidq(0) = UUIDQuery
                ' Cleared so the recovered stamp reports no error, though the error file already
                ' written to mRutaArchivoOut remains.
                mDescripcionError = ""
                ServicePointManager.Expect100Continue = False
                Dim pruebacFdi As New CFDiService(mRutaWebServiceFactura)
                Dim respuestaTimbrarArchivo2 As Byte()

                If mModoPruebas Then
                    respuestaTimbrarArchivo2 = pruebacFdi.getCfdiFromUUID(mUser, mpwd, mRfc, uuidq)
                Else
                    respuestaTimbrarArchivo2 = pruebacFdi.getCfdiFromUUID(mUser, mpwd, mRfc, uuidq)
                End If
                ' The recovered XML is saved to the same .xml path that a normal stamp would use.
                mack = ObtenerArchivo(respuestaTimbrarArchivo2, ArchivoXML)
                If mGuardarlog = True Then
                    FileNameLogCancel = System.Windows.Forms.Application.StartupPath & "\Respuesta2Edicom.txt"
                    Modulo.ConstruirArchivoTexto(FileNameLogCancel, mack, "")
                End If

            End If

        End Try


    End Sub
    ''' <summary>
    ''' Reads the two URL attributes from RutasPac.xml in the startup folder. A missing attribute
    ''' leaves an empty URL, which SoloTimbrar reports as unconfigured.
    ''' </summary>
    Sub LeerUrl()

        Dim xmlRutasPac As String
        xmlRutasPac = System.Windows.Forms.Application.StartupPath & "\RutasPac.xml"

        mRutaWebServiceFactura = FirmaSAT.Sat.GetXmlAttribute(xmlRutasPac, "WebServiceFactura", "EDICOM")

        mRutaWebServiceRetencion = FirmaSAT.Sat.GetXmlAttribute(xmlRutasPac, "WebServiceRetencion", "EDICOM")

    End Sub
#End Region
End Class
