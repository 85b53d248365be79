' Wraps a SOAP web service as a client class. Each remote operation gets a blocking method that
' sends its arguments through SoapHttpClientProtocol.Invoke and casts the first result. Each also
' gets a pair of ...Async overloads that start the same call with InvokeAsync. On completion, a
' per-operation SendOrPostCallback, created on first use and kept in a private field, hands the
' InvokeCompletedEventArgs to a private handler that raises the matching ...Completed event. The
' constructor fixes the endpoint address, and the shadowed Url and UseDefaultCredentials
' properties share a flag so that default credentials are dropped when the address moves off a
' localhost port and the caller never chose credentials.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RetEdicom
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding and the namespace that every operation's
    ''' request and response elements are written in. DebuggerStepThrough makes step-into skip these
    ''' members. DesignerCategory("code") makes the designer open the class as code rather than as a
    ''' component surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CFDiSoapBinding", [Namespace]:="http://cfdi.service.ediwinws.edicom.com")>  _
    Public Class CFDiService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one SendOrPostCallback field like this. The field stays Nothing until
        ''' that operation's Async overload first runs, and is then reused for every later call. The
        ''' delegate only points at the matching private On...OperationCompleted handler, so it
        ''' carries no per-call state.
        ''' </summary>
        Private getTimbreCfdiRetencionesTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelaCFDiRetencionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelaCFDiRetencionesSignedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backs cancelCFDiAsyncAsync. The remote operation's own name already ends in Async, so
        ''' the blocking method is cancelCFDiAsync and the event-based starter gets a second Async
        ''' suffix.
        ''' </summary>
        Private cancelCFDiAsyncOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCfdiRetencionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTimbreCfdiRetencionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCfdiRetencionesTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCFDiStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same doubled-suffix pattern as cancelCFDiAsync: the field serves
        ''' cancelCFDiSignedAsyncAsync, the event-based form of the blocking cancelCFDiSignedAsync.
        ''' </summary>
        Private cancelCFDiSignedAsyncOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTimbreCfdiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelaCFDiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCfdiTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTimbreCfdiTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUUIDTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelaCFDiSignedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCfdiAckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCfdiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCfdiFromUUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exportCfdiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private changePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True once a caller, or the constructor for a non-local address, has fixed
        ''' UseDefaultCredentials. While it stays False, the Url setter may switch default
        ''' credentials off when the address leaves a localhost port.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Points the client at a fixed endpoint and settles the credential flag from that address;
        ''' no user or password is stored on the instance.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter below rather than straight to the base
            ' property.
            Me.Url = "https://webpre.sedeb2b.com/EdiwinWS/services/CFDi"
            ' The fixed address is https with no explicit port, so Uri reports 443. That is below
            ' 1024, so the check returns False and the Else branch runs.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Only reached if the fixed address becomes a localhost port of 1024 or more. This
                ' assignment goes through the shadowed setter, which sets the flag to True. The
                ' next line must come after it to put the flag back to False; swapping them would
                ' leave the flag True, and the Url setter would never clear these credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a remote address the constructor counts as having chosen credentials, so
                ' the Url setter leaves UseDefaultCredentials alone from here on.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than overrides the base property, so the credential logic runs only when
        ''' the object is used through a CFDiService reference. Code holding it as
        ''' SoapHttpClientProtocol sets the base Url directly and skips this setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when three things hold: the current address is a
                ' localhost port of 1024 or more, nobody set UseDefaultCredentials after
                ' construction, and the new address is not such a localhost port. Moving from
                ' localhost:8080 to a remote host turns them off. Moving from localhost:8080 to
                ' localhost:9090 keeps them. MyBase.Url is read before the new value is stored,
                ' which is why the assignment comes last.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through
                    ' Me.UseDefaultCredentials would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also shadowed, so only assignments made through a CFDiService reference record that the
        ''' caller chose.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts, even one that repeats the current value. After it, the
                ' Url setter never changes credentials for this instance, because only the
                ' constructor ever writes False to the flag.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once per getTimbreCfdiRetencionesTestAsync call on the context captured when that
        ''' call started, whether it succeeded, failed or was cancelled. Failures reach handlers as
        ''' the error value in the event arguments rather than as exceptions from the Async call.
        ''' </summary>
        Public Event getTimbreCfdiRetencionesTestCompleted As getTimbreCfdiRetencionesTestCompletedEventHandler
        
        Public Event cancelaCFDiRetencionesCompleted As cancelaCFDiRetencionesCompletedEventHandler
        
        Public Event cancelaCFDiRetencionesSignedCompleted As cancelaCFDiRetencionesSignedCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for cancelCFDiAsyncAsync; its name carries the remote operation's own
        ''' Async suffix, not a second one.
        ''' </summary>
        Public Event cancelCFDiAsyncCompleted As cancelCFDiAsyncCompletedEventHandler
        
        Public Event getCfdiRetencionesCompleted As getCfdiRetencionesCompletedEventHandler
        
        Public Event getTimbreCfdiRetencionesCompleted As getTimbreCfdiRetencionesCompletedEventHandler
        
        Public Event getCfdiRetencionesTestCompleted As getCfdiRetencionesTestCompletedEventHandler
        
        Public Event getCFDiStatusCompleted As getCFDiStatusCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for cancelCFDiSignedAsyncAsync, named like cancelCFDiAsyncCompleted
        ''' after the remote operation's name.
        ''' </summary>
        Public Event cancelCFDiSignedAsyncCompleted As cancelCFDiSignedAsyncCompletedEventHandler
        
        Public Event getTimbreCfdiCompleted As getTimbreCfdiCompletedEventHandler
        
        Public Event cancelaCFDiCompleted As cancelaCFDiCompletedEventHandler
        
        Public Event getCfdiTestCompleted As getCfdiTestCompletedEventHandler
        
        Public Event getTimbreCfdiTestCompleted As getTimbreCfdiTestCompletedEventHandler
        
        Public Event getUUIDTestCompleted As getUUIDTestCompletedEventHandler
        
        Public Event cancelaCFDiSignedCompleted As cancelaCFDiSignedCompletedEventHandler
        
        Public Event getCfdiAckCompleted As getCfdiAckCompletedEventHandler
        
        Public Event getCfdiCompleted As getCfdiCompletedEventHandler
        
        Public Event getCfdiFromUUIDCompleted As getCfdiFromUUIDCompletedEventHandler
        
        Public Event exportCfdiCompleted As exportCfdiCompletedEventHandler
        
        Public Event getUUIDCompleted As getUUIDCompletedEventHandler
        
        Public Event changePasswordCompleted As changePasswordCompletedEventHandler
        
        ''' <summary>
        ''' The empty first argument leaves the SOAPAction header empty. Literal plus Wrapped makes
        ''' the request body one element named getTimbreCfdiRetencionesTest in the service
        ''' namespace, holding user, password and file as child elements. The reply's
        ''' getTimbreCfdiRetencionesTestReturn child carries base64 text that XmlSerializer turns
        ''' back into bytes. Because file is sent as base64Binary the message grows by about a
        ''' third: a 300000-byte file becomes 400000 characters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTimbreCfdiRetencionesTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiRetencionesTestReturn", DataType:="base64Binary")> Byte()
            ' Invoke finds this method's SOAP description by the name string, so the string must
            ' stay equal to the method's own name. The Object array must list arguments in
            ' declared parameter order, since they are matched by position. Invoke blocks until
            ' the reply arrives or Timeout elapses, and turns a SOAP fault into a SoapException,
            ' so the next line never runs on failure.
            Dim results() As Object = Me.Invoke("getTimbreCfdiRetencionesTest", New Object() {user, password, file})
            ' results holds the return value first, followed by any ByRef values, of which this
            ' operation has none. A Nothing result stays Nothing after CType, so callers should
            ' test for it.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Starts the call without a caller token by passing Nothing as userState to the overload
        ''' below.
        ''' </summary>
        Public Overloads Sub getTimbreCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getTimbreCfdiRetencionesTestAsync(user, password, file, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns as soon as the request is started; the bytes arrive later through
        ''' getTimbreCfdiRetencionesTestCompleted. userState comes back unchanged in that event and
        ''' is the key CancelAsync uses to find this call, so concurrent calls that may need
        ''' cancelling should use distinct objects.
        ''' </summary>
        Public Overloads Sub getTimbreCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            ' The callback delegate is created on the first Async call and stored, so later calls
            ' reuse one instance instead of allocating a new delegate each time.
            If (Me.getTimbreCfdiRetencionesTestOperationCompleted Is Nothing) Then
                Me.getTimbreCfdiRetencionesTestOperationCompleted = AddressOf Me.OngetTimbreCfdiRetencionesTestOperationCompleted
            End If
            ' InvokeAsync captures the caller's SynchronizationContext through
            ' AsyncOperationManager. In a UI application the completion handler therefore runs on
            ' the thread that started the call; without a context it runs on a thread-pool thread.
            Me.InvokeAsync("getTimbreCfdiRetencionesTest", New Object() {user, password, file}, Me.getTimbreCfdiRetencionesTestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler passed to InvokeAsync. arg is an InvokeCompletedEventArgs carrying
        ''' the results array, any exception, the cancel flag and the caller's userState.
        ''' </summary>
        Private Sub OngetTimbreCfdiRetencionesTestOperationCompleted(ByVal arg As Object)
            ' getTimbreCfdiRetencionesTestCompletedEvent is the hidden delegate field Visual Basic
            ' creates for the event. When nothing is subscribed, the handler returns without
            ' building event arguments and the call's result is dropped.
            If (Not (Me.getTimbreCfdiRetencionesTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are forwarded unchanged, so a failed or cancelled call still
                ' raises the event, with the exception in the error argument instead of being
                ' thrown here.
                RaiseEvent getTimbreCfdiRetencionesTestCompleted(Me, New getTimbreCfdiRetencionesTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The uuid array uses XmlElement("uuid") with no wrapper, so each string becomes its own
        ''' uuid element directly inside the request element. Three values give three sibling uuid
        ''' elements. pfx travels as base64, and the reply is deserialized into a CancelaResponse
        ''' object rather than raw bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelaCFDiRetenciones(ByVal user As String, ByVal password As String, ByVal rfc As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal pfx() As Byte, ByVal pfxPassword As String) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiRetencionesReturn")> CancelaResponse
            ' Six arguments in declared order: user, password, rfc, uuid, pfx, pfxPassword.
            ' Reordering only the parameters or only this array would send values under the wrong
            ' element names.
            Dim results() As Object = Me.Invoke("cancelaCFDiRetenciones", New Object() {user, password, rfc, uuid, pfx, pfxPassword})
            ' The cast works because XmlSerializer already built a CancelaResponse from the
            ' cancelaCFDiRetencionesReturn element.
            Return CType(results(0),CancelaResponse)
        End Function
        
        ''' <summary>
        ''' Six-argument form with no caller token; completion still arrives through
        ''' cancelaCFDiRetencionesCompleted.
        ''' </summary>
        Public Overloads Sub cancelaCFDiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String)
            Me.cancelaCFDiRetencionesAsync(user, password, rfc, uuid, pfx, pfxPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' The uuid and pfx arrays go into the Object array by reference and are not copied here,
        ''' so keep them unchanged until the completed event fires.
        ''' </summary>
        Public Overloads Sub cancelaCFDiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal userState As Object)
            If (Me.cancelaCFDiRetencionesOperationCompleted Is Nothing) Then
                Me.cancelaCFDiRetencionesOperationCompleted = AddressOf Me.OncancelaCFDiRetencionesOperationCompleted
            End If
            Me.InvokeAsync("cancelaCFDiRetenciones", New Object() {user, password, rfc, uuid, pfx, pfxPassword}, Me.cancelaCFDiRetencionesOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelaCFDiRetencionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelaCFDiRetencionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The CancelaResponse, when the call succeeded, sits in the first slot of the
                ' forwarded results array.
                RaiseEvent cancelaCFDiRetencionesCompleted(Me, New cancelaCFDiRetencionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single sign byte array, sent as base64, in place of the rfc, uuid list and
        ''' certificate that cancelaCFDiRetenciones takes. It returns the same CancelaResponse type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelaCFDiRetencionesSigned(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal sign() As Byte) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiRetencionesSignedReturn")> CancelaResponse
            ' Three values in order: user, password, sign.
            Dim results() As Object = Me.Invoke("cancelaCFDiRetencionesSigned", New Object() {user, password, sign})
            Return CType(results(0),CancelaResponse)
        End Function
        
        Public Overloads Sub cancelaCFDiRetencionesSignedAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte)
            Me.cancelaCFDiRetencionesSignedAsync(user, password, sign, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is routed through this operation's own callback field and event, so its
        ''' result never reaches another operation's handlers.
        ''' </summary>
        Public Overloads Sub cancelaCFDiRetencionesSignedAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte, ByVal userState As Object)
            If (Me.cancelaCFDiRetencionesSignedOperationCompleted Is Nothing) Then
                Me.cancelaCFDiRetencionesSignedOperationCompleted = AddressOf Me.OncancelaCFDiRetencionesSignedOperationCompleted
            End If
            Me.InvokeAsync("cancelaCFDiRetencionesSigned", New Object() {user, password, sign}, Me.cancelaCFDiRetencionesSignedOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelaCFDiRetencionesSignedOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelaCFDiRetencionesSignedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelaCFDiRetencionesSignedCompleted(Me, New cancelaCFDiRetencionesSignedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Despite its name this method blocks until the server replies; the event-based version is
        ''' cancelCFDiAsyncAsync below. total is a Double written as xs:double, test a Boolean
        ''' written as true or false, and the reply is read into a CancelData object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelCFDiAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal motivo As String, ByVal sustitucion As String, ByVal test As Boolean) As <System.Xml.Serialization.XmlElementAttribute("cancelCFDiAsyncReturn")> CancelData
            ' Eleven arguments that must match the parameter order exactly: user, password, rfcE,
            ' rfcR, uuid, total, pfx, pfxPassword, motivo, sustitucion, test. Here uuid is a
            ' single string, unlike the uuid arrays of the cancela operations. total and test are
            ' boxed into the array as values.
            Dim results() As Object = Me.Invoke("cancelCFDiAsync", New Object() {user, password, rfcE, rfcR, uuid, total, pfx, pfxPassword, motivo, sustitucion, test})
            Return CType(results(0),CancelData)
        End Function
        
        ''' <summary>
        ''' Eleven-argument form without a caller token.
        ''' </summary>
        Public Overloads Sub cancelCFDiAsyncAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal motivo As String, ByVal sustitucion As String, ByVal test As Boolean)
            Me.cancelCFDiAsyncAsync(user, password, rfcE, rfcR, uuid, total, pfx, pfxPassword, motivo, sustitucion, test, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the same eleven-argument request without blocking; its result comes through
        ''' cancelCFDiAsyncCompleted.
        ''' </summary>
        Public Overloads Sub cancelCFDiAsyncAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal motivo As String, ByVal sustitucion As String, ByVal test As Boolean, ByVal userState As Object)
            If (Me.cancelCFDiAsyncOperationCompleted Is Nothing) Then
                Me.cancelCFDiAsyncOperationCompleted = AddressOf Me.OncancelCFDiAsyncOperationCompleted
            End If
            Me.InvokeAsync("cancelCFDiAsync", New Object() {user, password, rfcE, rfcR, uuid, total, pfx, pfxPassword, motivo, sustitucion, test}, Me.cancelCFDiAsyncOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelCFDiAsyncOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelCFDiAsyncCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The CancelData reply, if any, is the first element of the forwarded results.
                RaiseEvent cancelCFDiAsyncCompleted(Me, New cancelCFDiAsyncCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as getTimbreCfdiRetencionesTest: user, password and a base64 file in,
        ''' base64 bytes back, here under getCfdiRetencionesReturn. The operations differ only in
        ''' remote name, so calling the wrong one is not caught on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiRetenciones(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiRetencionesReturn", DataType:="base64Binary")> Byte()
            ' The whole file goes in one message with no chunking, so the exchange must finish
            ' within the Timeout inherited from the base class.
            Dim results() As Object = Me.Invoke("getCfdiRetenciones", New Object() {user, password, file})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getCfdiRetencionesAsync(user, password, file, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reports through getCfdiRetencionesCompleted only; the three retenciones byte operations
        ''' each keep separate callbacks and events.
        ''' </summary>
        Public Overloads Sub getCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getCfdiRetencionesOperationCompleted Is Nothing) Then
                Me.getCfdiRetencionesOperationCompleted = AddressOf Me.OngetCfdiRetencionesOperationCompleted
            End If
            Me.InvokeAsync("getCfdiRetenciones", New Object() {user, password, file}, Me.getCfdiRetencionesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiRetencionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiRetencionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiRetencionesCompleted(Me, New getCfdiRetencionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as getTimbreCfdiRetencionesTest, under the name without the Test suffix;
        ''' which behaviour each name selects is decided by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTimbreCfdiRetenciones(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiRetencionesReturn", DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("getTimbreCfdiRetenciones", New Object() {user, password, file})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getTimbreCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getTimbreCfdiRetencionesAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getTimbreCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getTimbreCfdiRetencionesOperationCompleted Is Nothing) Then
                Me.getTimbreCfdiRetencionesOperationCompleted = AddressOf Me.OngetTimbreCfdiRetencionesOperationCompleted
            End If
            Me.InvokeAsync("getTimbreCfdiRetenciones", New Object() {user, password, file}, Me.getTimbreCfdiRetencionesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTimbreCfdiRetencionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTimbreCfdiRetencionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTimbreCfdiRetencionesCompleted(Me, New getTimbreCfdiRetencionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Test-suffixed twin of getCfdiRetenciones, with identical arguments and return encoding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiRetencionesTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiRetencionesTestReturn", DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("getCfdiRetencionesTest", New Object() {user, password, file})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getCfdiRetencionesTestAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getCfdiRetencionesTestOperationCompleted Is Nothing) Then
                Me.getCfdiRetencionesTestOperationCompleted = AddressOf Me.OngetCfdiRetencionesTestOperationCompleted
            End If
            Me.InvokeAsync("getCfdiRetencionesTest", New Object() {user, password, file}, Me.getCfdiRetencionesTestOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiRetencionesTestOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiRetencionesTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiRetencionesTestCompleted(Me, New getCfdiRetencionesTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends no byte arrays, only strings, the Double total and the Boolean test flag, and
        ''' reads the reply into CancelQueryData.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCFDiStatus(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean) As <System.Xml.Serialization.XmlElementAttribute("getCFDiStatusReturn")> CancelQueryData
            ' Seven arguments: user, password, rfcE, rfcR, uuid, total, test. rfcE, rfcR, uuid,
            ' total and test keep the same relative order as in cancelCFDiAsync and
            ' cancelCFDiSignedAsync, so values gathered for one can be passed to the others in
            ' sequence. XmlSerializer writes total in round-trip form, so any rounding must happen
            ' before the call.
            Dim results() As Object = Me.Invoke("getCFDiStatus", New Object() {user, password, rfcE, rfcR, uuid, total, test})
            Return CType(results(0),CancelQueryData)
        End Function
        
        Public Overloads Sub getCFDiStatusAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean)
            Me.getCFDiStatusAsync(user, password, rfcE, rfcR, uuid, total, test, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based start of the status query; the CancelQueryData arrives in the first slot of
        ''' the results forwarded to getCFDiStatusCompleted.
        ''' </summary>
        Public Overloads Sub getCFDiStatusAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean, ByVal userState As Object)
            If (Me.getCFDiStatusOperationCompleted Is Nothing) Then
                Me.getCFDiStatusOperationCompleted = AddressOf Me.OngetCFDiStatusOperationCompleted
            End If
            Me.InvokeAsync("getCFDiStatus", New Object() {user, password, rfcE, rfcR, uuid, total, test}, Me.getCFDiStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCFDiStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCFDiStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCFDiStatusCompleted(Me, New getCFDiStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Also blocking despite the Async suffix. sign replaces the pfx, pfxPassword, motivo and
        ''' sustitucion arguments of cancelCFDiAsync, and the return is the same CancelData type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelCFDiSignedAsync(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal sign() As Byte, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean) As <System.Xml.Serialization.XmlElementAttribute("cancelCFDiSignedAsyncReturn")> CancelData
            ' sign comes third here, between password and rfcE, while in cancelaCFDiSigned and
            ' cancelaCFDiRetencionesSigned it is the last argument.
            Dim results() As Object = Me.Invoke("cancelCFDiSignedAsync", New Object() {user, password, sign, rfcE, rfcR, uuid, total, test})
            Return CType(results(0),CancelData)
        End Function
        
        Public Overloads Sub cancelCFDiSignedAsyncAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean)
            Me.cancelCFDiSignedAsyncAsync(user, password, sign, rfcE, rfcR, uuid, total, test, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based start of cancelCFDiSignedAsync; completion arrives through
        ''' cancelCFDiSignedAsyncCompleted.
        ''' </summary>
        Public Overloads Sub cancelCFDiSignedAsyncAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean, ByVal userState As Object)
            If (Me.cancelCFDiSignedAsyncOperationCompleted Is Nothing) Then
                Me.cancelCFDiSignedAsyncOperationCompleted = AddressOf Me.OncancelCFDiSignedAsyncOperationCompleted
            End If
            Me.InvokeAsync("cancelCFDiSignedAsync", New Object() {user, password, sign, rfcE, rfcR, uuid, total, test}, Me.cancelCFDiSignedAsyncOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelCFDiSignedAsyncOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelCFDiSignedAsyncCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelCFDiSignedAsyncCompleted(Me, New cancelCFDiSignedAsyncCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Non-retenciones counterpart of getTimbreCfdiRetenciones: the same user, password and
        ''' base64 file in and base64 bytes out, under its own operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTimbreCfdi(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiReturn", DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("getTimbreCfdi", New Object() {user, password, file})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getTimbreCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getTimbreCfdiAsync(user, password, file, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own callback field, so starting this call does not create the callbacks of the
        ''' other timbre operations.
        ''' </summary>
        Public Overloads Sub getTimbreCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getTimbreCfdiOperationCompleted Is Nothing) Then
                Me.getTimbreCfdiOperationCompleted = AddressOf Me.OngetTimbreCfdiOperationCompleted
            End If
            Me.InvokeAsync("getTimbreCfdi", New Object() {user, password, file}, Me.getTimbreCfdiOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTimbreCfdiOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTimbreCfdiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTimbreCfdiCompleted(Me, New getTimbreCfdiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same argument list and CancelaResponse reply as cancelaCFDiRetenciones, so the two
        ''' differ at a call site by name only. The uuid array is again written as repeated uuid
        ''' elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelaCFDi(ByVal user As String, ByVal password As String, ByVal rfc As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal pfx() As Byte, ByVal pfxPassword As String) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiReturn")> CancelaResponse
            ' Argument order user, password, rfc, uuid, pfx, pfxPassword, matching
            ' cancelaCFDiRetenciones position for position.
            Dim results() As Object = Me.Invoke("cancelaCFDi", New Object() {user, password, rfc, uuid, pfx, pfxPassword})
            Return CType(results(0),CancelaResponse)
        End Function
        
        Public Overloads Sub cancelaCFDiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String)
            Me.cancelaCFDiAsync(user, password, rfc, uuid, pfx, pfxPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' As with the other array-taking starters, uuid and pfx are passed by reference into the
        ''' request array.
        ''' </summary>
        Public Overloads Sub cancelaCFDiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal userState As Object)
            If (Me.cancelaCFDiOperationCompleted Is Nothing) Then
                Me.cancelaCFDiOperationCompleted = AddressOf Me.OncancelaCFDiOperationCompleted
            End If
            Me.InvokeAsync("cancelaCFDi", New Object() {user, password, rfc, uuid, pfx, pfxPassword}, Me.cancelaCFDiOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelaCFDiOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelaCFDiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelaCFDiCompleted(Me, New cancelaCFDiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Test-suffixed twin of getCfdi, with the same file-in, bytes-out shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiTestReturn", DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("getCfdiTest", New Object() {user, password, file})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getCfdiTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getCfdiTestAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getCfdiTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getCfdiTestOperationCompleted Is Nothing) Then
                Me.getCfdiTestOperationCompleted = AddressOf Me.OngetCfdiTestOperationCompleted
            End If
            Me.InvokeAsync("getCfdiTest", New Object() {user, password, file}, Me.getCfdiTestOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiTestOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiTestCompleted(Me, New getCfdiTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Test-suffixed twin of getTimbreCfdi.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTimbreCfdiTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiTestReturn", DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("getTimbreCfdiTest", New Object() {user, password, file})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getTimbreCfdiTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getTimbreCfdiTestAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getTimbreCfdiTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getTimbreCfdiTestOperationCompleted Is Nothing) Then
                Me.getTimbreCfdiTestOperationCompleted = AddressOf Me.OngetTimbreCfdiTestOperationCompleted
            End If
            Me.InvokeAsync("getTimbreCfdiTest", New Object() {user, password, file}, Me.getTimbreCfdiTestOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTimbreCfdiTestOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTimbreCfdiTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTimbreCfdiTestCompleted(Me, New getTimbreCfdiTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String rather than bytes: the getUUIDTestReturn element's text is read as it
        ''' is, with no base64 decoding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUUIDTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getUUIDTestReturn")> String
            Dim results() As Object = Me.Invoke("getUUIDTest", New Object() {user, password, file})
            ' CType of a Nothing result gives Nothing, not an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getUUIDTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getUUIDTestAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getUUIDTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getUUIDTestOperationCompleted Is Nothing) Then
                Me.getUUIDTestOperationCompleted = AddressOf Me.OngetUUIDTestOperationCompleted
            End If
            Me.InvokeAsync("getUUIDTest", New Object() {user, password, file}, Me.getUUIDTestOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUUIDTestOperationCompleted(ByVal arg As Object)
            If (Not (Me.getUUIDTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getUUIDTestCompleted(Me, New getUUIDTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Non-retenciones counterpart of cancelaCFDiRetencionesSigned: user, password and a base64
        ''' sign array in, a CancelaResponse back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelaCFDiSigned(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal sign() As Byte) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiSignedReturn")> CancelaResponse
            Dim results() As Object = Me.Invoke("cancelaCFDiSigned", New Object() {user, password, sign})
            Return CType(results(0),CancelaResponse)
        End Function
        
        Public Overloads Sub cancelaCFDiSignedAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte)
            Me.cancelaCFDiSignedAsync(user, password, sign, Nothing)
        End Sub
        
        Public Overloads Sub cancelaCFDiSignedAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte, ByVal userState As Object)
            If (Me.cancelaCFDiSignedOperationCompleted Is Nothing) Then
                Me.cancelaCFDiSignedOperationCompleted = AddressOf Me.OncancelaCFDiSignedOperationCompleted
            End If
            Me.InvokeAsync("cancelaCFDiSigned", New Object() {user, password, sign}, Me.cancelaCFDiSignedOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelaCFDiSignedOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelaCFDiSignedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelaCFDiSignedCompleted(Me, New cancelaCFDiSignedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a list of uuid strings instead of file bytes and returns one base64 byte array for
        ''' the whole request, not one per uuid.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiAck(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String) As <System.Xml.Serialization.XmlElementAttribute("getCfdiAckReturn", DataType:="base64Binary")> Byte()
            ' Three values: user, password and the uuid array, written as repeated uuid elements.
            Dim results() As Object = Me.Invoke("getCfdiAck", New Object() {user, password, uuid})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getCfdiAckAsync(ByVal user As String, ByVal password As String, ByVal uuid() As String)
            Me.getCfdiAckAsync(user, password, uuid, Nothing)
        End Sub
        
        Public Overloads Sub getCfdiAckAsync(ByVal user As String, ByVal password As String, ByVal uuid() As String, ByVal userState As Object)
            If (Me.getCfdiAckOperationCompleted Is Nothing) Then
                Me.getCfdiAckOperationCompleted = AddressOf Me.OngetCfdiAckOperationCompleted
            End If
            Me.InvokeAsync("getCfdiAck", New Object() {user, password, uuid}, Me.getCfdiAckOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiAckOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiAckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiAckCompleted(Me, New getCfdiAckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The plain file-in, bytes-out operation; getCfdiTest has the same shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdi(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiReturn", DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("getCfdi", New Object() {user, password, file})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getCfdiAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getCfdiOperationCompleted Is Nothing) Then
                Me.getCfdiOperationCompleted = AddressOf Me.OngetCfdiOperationCompleted
            End If
            Me.InvokeAsync("getCfdi", New Object() {user, password, file}, Me.getCfdiOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiCompleted(Me, New getCfdiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Combines an rfc string with a uuid list and returns a single byte array; rfc precedes
        ''' uuid both in the parameters and in the Object array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiFromUUID(ByVal user As String, ByVal password As String, ByVal rfc As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String) As <System.Xml.Serialization.XmlElementAttribute("getCfdiFromUUIDReturn", DataType:="base64Binary")> Byte()
            ' Four values: user, password, rfc, uuid.
            Dim results() As Object = Me.Invoke("getCfdiFromUUID", New Object() {user, password, rfc, uuid})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getCfdiFromUUIDAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String)
            Me.getCfdiFromUUIDAsync(user, password, rfc, uuid, Nothing)
        End Sub
        
        Public Overloads Sub getCfdiFromUUIDAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal userState As Object)
            If (Me.getCfdiFromUUIDOperationCompleted Is Nothing) Then
                Me.getCfdiFromUUIDOperationCompleted = AddressOf Me.OngetCfdiFromUUIDOperationCompleted
            End If
            Me.InvokeAsync("getCfdiFromUUID", New Object() {user, password, rfc, uuid}, Me.getCfdiFromUUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiFromUUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiFromUUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiFromUUIDCompleted(Me, New getCfdiFromUUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' iniDate and endDate are written as xs:dateTime text that includes the time of day, so a
        ''' date chosen without a time is sent as midnight. The range bounds are passed as given and
        ''' are not checked against each other here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exportCfdi(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date) As <System.Xml.Serialization.XmlElementAttribute("exportCfdiReturn", DataType:="base64Binary")> Byte()
            ' Five arguments: user, password, rfc, iniDate, endDate.
            Dim results() As Object = Me.Invoke("exportCfdi", New Object() {user, password, rfc, iniDate, endDate})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub exportCfdiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date)
            Me.exportCfdiAsync(user, password, rfc, iniDate, endDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Date is a value type, so boxing it into the array copies it; later changes to the
        ''' caller's variables do not affect the range being sent.
        ''' </summary>
        Public Overloads Sub exportCfdiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date, ByVal userState As Object)
            If (Me.exportCfdiOperationCompleted Is Nothing) Then
                Me.exportCfdiOperationCompleted = AddressOf Me.OnexportCfdiOperationCompleted
            End If
            Me.InvokeAsync("exportCfdi", New Object() {user, password, rfc, iniDate, endDate}, Me.exportCfdiOperationCompleted, userState)
        End Sub
        
        Private Sub OnexportCfdiOperationCompleted(ByVal arg As Object)
            If (Not (Me.exportCfdiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent exportCfdiCompleted(Me, New exportCfdiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Counterpart of getUUIDTest without the Test suffix: file bytes in, the getUUIDReturn
        ''' text out as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUUID(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getUUIDReturn")> String
            Dim results() As Object = Me.Invoke("getUUID", New Object() {user, password, file})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getUUIDAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getUUIDAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getUUIDAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getUUIDOperationCompleted Is Nothing) Then
                Me.getUUIDOperationCompleted = AddressOf Me.OngetUUIDOperationCompleted
            End If
            Me.InvokeAsync("getUUID", New Object() {user, password, file}, Me.getUUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.getUUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getUUIDCompleted(Me, New getUUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Boolean read from the changePasswordReturn element. The current password goes
        ''' in the usual second slot and newPassword third.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function changePassword(ByVal user As String, ByVal password As String, ByVal newPassword As String) As <System.Xml.Serialization.XmlElementAttribute("changePasswordReturn")> Boolean
            Dim results() As Object = Me.Invoke("changePassword", New Object() {user, password, newPassword})
            ' If the result slot held Nothing, CType would give False, which reads the same as a
            ' False reply.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub changePasswordAsync(ByVal user As String, ByVal password As String, ByVal newPassword As String)
            Me.changePasswordAsync(user, password, newPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' The class keeps no copy of user or password between calls; every operation is sent
        ''' exactly the values its caller passes.
        ''' </summary>
        Public Overloads Sub changePasswordAsync(ByVal user As String, ByVal password As String, ByVal newPassword As String, ByVal userState As Object)
            If (Me.changePasswordOperationCompleted Is Nothing) Then
                Me.changePasswordOperationCompleted = AddressOf Me.OnchangePasswordOperationCompleted
            End If
            Me.InvokeAsync("changePassword", New Object() {user, password, newPassword}, Me.changePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnchangePasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.changePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent changePasswordCompleted(Me, New changePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadowed only to expose the base method on this class. It cancels the pending call
        ''' started with the same userState object, whose completion then comes back marked as
        ''' cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before any parsing is attempted.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed address, and that
            ' exception reaches whoever set Url or constructed the client.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port, or the scheme default when none is given, such as 443 for
            ' https.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
