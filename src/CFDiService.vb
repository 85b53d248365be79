' Wraps a remote SOAP web service as a client proxy. Each operation gets a blocking call, a
' Begin/End pair and, for most operations, an event-based Async call. All of them pass the
' operation name and an Object array of arguments to the inherited SoapHttpClientProtocol
' machinery, then cast element 0 of the result back to the declared type. Arguments are serialized
' as document/literal wrapped XML, with Byte arrays as base64 text. The Async variants store
' per-operation completion delegates in private fields and raise a matching public event when the
' reply arrives. Url must hold the endpoint before any call; the constructor sets it along with a
' long timeout.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' Binds every operation below to the SOAP binding named CFDiSoapBinding in the service namespace.
''' DebuggerStepThrough makes the debugger step over these members instead of into them. The
''' DesignerCategory value keeps Visual Studio from opening the class in a component designer, even
''' though it derives from a Component type. Because it inherits SoapHttpClientProtocol, callers
''' also get Url, Timeout, Credentials and Proxy without them being declared here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="CFDiSoapBinding", [Namespace]:="http://cfdi.service.ediwinws.edicom.com")>  _
Public Class CFDiService
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Holds the completion delegate for getUUIDAsync. It stays Nothing until the first
    ''' asynchronous getUUID call and is then reused for every later one. Each SendOrPostCallback
    ''' field below plays the same role for the operation its name carries.
    ''' </summary>
    Private getUUIDOperationCompleted As System.Threading.SendOrPostCallback
    
    Private changePasswordOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getCfdiOperationCompleted As System.Threading.SendOrPostCallback
    
    Private cancelaCFDiSignedOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getCfdiAckOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getTimbreCfdiTestOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getCfdiTestOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getCfdiRetencionesTestOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getTimbreCfdiRetencionesTestOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getTimbreCfdiOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getUUIDTestOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getTimbreCfdiRetencionesOperationCompleted As System.Threading.SendOrPostCallback
    
    Private cancelaCFDiOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getCfdiFromUUIDOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getCfdiRetencionesOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Last of the per-operation completion delegates. Adding an operation with an Async variant
    ''' needs its own field like these, because each field is bound to exactly one
    ''' On...OperationCompleted handler.
    ''' </summary>
    Private exportCfdiOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New(url As String)
        ' Runs the base constructor first, so the protocol defaults are in place before this
        ' constructor overrides Url and Timeout.
        MyBase.New
        ' The class has no fallback address, so the caller must pass a reachable service URL here
        ' or assign Url before the first request.
        Me.Url = url
        ' Timeout is in milliseconds and bounds synchronous requests: 6000000 / 1000 = 6000 s, and
        ' 6000 / 60 = 100 min. Large uploads or exports therefore have room to finish, but a
        ' stalled server can also block the calling thread for that long.
        Me.Timeout = 6000000 ' 100 minutes
    End Sub
    
    '''<remarks/>
    Public Event getUUIDCompleted As getUUIDCompletedEventHandler
    
    '''<remarks/>
    Public Event changePasswordCompleted As changePasswordCompletedEventHandler
    
    '''<remarks/>
    Public Event getCfdiCompleted As getCfdiCompletedEventHandler
    
    '''<remarks/>
    Public Event cancelaCFDiSignedCompleted As cancelaCFDiSignedCompletedEventHandler
    
    '''<remarks/>
    Public Event getCfdiAckCompleted As getCfdiAckCompletedEventHandler
    
    '''<remarks/>
    Public Event getTimbreCfdiTestCompleted As getTimbreCfdiTestCompletedEventHandler
    
    '''<remarks/>
    Public Event getCfdiTestCompleted As getCfdiTestCompletedEventHandler
    
    '''<remarks/>
    Public Event getCfdiRetencionesTestCompleted As getCfdiRetencionesTestCompletedEventHandler
    
    '''<remarks/>
    Public Event getTimbreCfdiRetencionesTestCompleted As getTimbreCfdiRetencionesTestCompletedEventHandler
    
    '''<remarks/>
    Public Event getTimbreCfdiCompleted As getTimbreCfdiCompletedEventHandler
    
    '''<remarks/>
    Public Event getUUIDTestCompleted As getUUIDTestCompletedEventHandler
    
    '''<remarks/>
    Public Event getTimbreCfdiRetencionesCompleted As getTimbreCfdiRetencionesCompletedEventHandler
    
    '''<remarks/>
    Public Event cancelaCFDiCompleted As cancelaCFDiCompletedEventHandler
    
    '''<remarks/>
    Public Event getCfdiFromUUIDCompleted As getCfdiFromUUIDCompletedEventHandler
    
    '''<remarks/>
    Public Event getCfdiRetencionesCompleted As getCfdiRetencionesCompletedEventHandler
    
    '''<remarks/>
    Public Event exportCfdiCompleted As exportCfdiCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getUUID(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getUUIDReturn")> String
        ' Invoke finds this method by the name it is given, so the string must match the Visual
        ' Basic method name exactly; it reads the SoapDocumentMethod and XmlElement attributes
        ' from that method to build the request. The array must list the arguments in parameter
        ' order, because serialization pairs them by position. A SOAP fault surfaces as a
        ' SoapException, and a transport failure or timeout as a WebException, thrown to the
        ' caller.
        Dim results() As Object = Me.Invoke("getUUID", New Object() {user, password, file})
        ' Element 0 is the unwrapped getUUIDReturn string. If results(0) is Nothing, the cast
        ' yields Nothing rather than throwing, so callers should allow for a missing value.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BegingetUUID(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Starts the same request without blocking and returns at once. The callback runs when the
        ' reply arrives, and asyncState comes back through the returned IAsyncResult.AsyncState.
        Return Me.BeginInvoke("getUUID", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetUUID(ByVal asyncResult As System.IAsyncResult) As String
        ' EndInvoke waits if the request is still running, then either returns the deserialized
        ' results or rethrows the exception the request produced. It must receive the IAsyncResult
        ' that BegingetUUID returned.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub getUUIDAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        ' Forwards with Nothing as userState, so the completed event reports Nothing in UserState
        ' and cannot tell overlapping getUUID calls apart.
        Me.getUUIDAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getUUIDAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        ' The delegate is built on the first asynchronous call only and kept in the field, so
        ' later calls hand InvokeAsync the same instance.
        If (Me.getUUIDOperationCompleted Is Nothing) Then
            Me.getUUIDOperationCompleted = AddressOf Me.OngetUUIDOperationCompleted
        End If
        ' InvokeAsync captures the current synchronization context and later posts the stored
        ' delegate back through it. On a UI thread, the completion handler therefore runs on that
        ' UI thread. userState travels along untouched and is the key CancelAsync matches against.
        Me.InvokeAsync("getUUID", New Object() {user, password, file}, Me.getUUIDOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' arg arrives typed as Object only because SendOrPostCallback takes Object; the cast below
    ''' relies on InvokeAsync supplying an InvokeCompletedEventArgs.
    ''' </summary>
    Private Sub OngetUUIDOperationCompleted(ByVal arg As Object)
        ' getUUIDCompletedEvent is the hidden backing field Visual Basic creates for the
        ' getUUIDCompleted event. When nobody has subscribed, the event arguments are never built,
        ' and the outcome, including any error, is not reported anywhere.
        If (Not (Me.getUUIDCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results, Error, Cancelled and UserState are handed on as received. A failed
            ' request's exception travels in Error instead of being thrown on this thread, so
            ' subscribers need to look at Error and Cancelled before using the result.
            RaiseEvent getUUIDCompleted(Me, New getUUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function changePassword(ByVal user As String, ByVal password As String, ByVal newPassword As String) As <System.Xml.Serialization.XmlElementAttribute("changePasswordReturn")> Boolean
        ' The wrapped request element named changePassword carries user, password and newPassword
        ' as three child elements, in this order.
        Dim results() As Object = Me.Invoke("changePassword", New Object() {user, password, newPassword})
        ' The reply is a Boolean. If results(0) were Nothing, CType would give False, so an absent
        ' value would read the same as an explicit False.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    Public Function BeginchangePassword(ByVal user As String, ByVal password As String, ByVal newPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The argument array holds references to the three strings as they are now. Since strings
        ' are immutable, later changes to the caller's variables do not alter the request already
        ' started.
        Return Me.BeginInvoke("changePassword", New Object() {user, password, newPassword}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndchangePassword(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Returns the Boolean from the completed changePassword call. An error raised during the
        ' request is rethrown by EndInvoke on the line above, before this cast is reached.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    Public Overloads Sub changePasswordAsync(ByVal user As String, ByVal password As String, ByVal newPassword As String)
        ' Convenience overload with no userState. Use the four-argument form when a call has to be
        ' singled out later through CancelAsync or the event's UserState.
        Me.changePasswordAsync(user, password, newPassword, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub changePasswordAsync(ByVal user As String, ByVal password As String, ByVal newPassword As String, ByVal userState As Object)
        ' The same lazy creation as for the other operations. The field binds to
        ' OnchangePasswordOperationCompleted, so the handler and the event must stay paired by
        ' name.
        If (Me.changePasswordOperationCompleted Is Nothing) Then
            Me.changePasswordOperationCompleted = AddressOf Me.OnchangePasswordOperationCompleted
        End If
        ' Returns immediately; the Boolean arrives later through changePasswordCompleted, not as a
        ' return value of this Sub.
        Me.InvokeAsync("changePassword", New Object() {user, password, newPassword}, Me.changePasswordOperationCompleted, userState)
    End Sub
    
    Private Sub OnchangePasswordOperationCompleted(ByVal arg As Object)
        ' Skips the event entirely when there are no subscribers, so a caller who starts
        ' changePasswordAsync without handling changePasswordCompleted never learns whether the
        ' change succeeded.
        If (Not (Me.changePasswordCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The sender passed to handlers is this proxy instance, which lets one handler serve
            ' several proxies if it inspects the sender.
            RaiseEvent changePasswordCompleted(Me, New changePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getCfdi(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiReturn", DataType:="base64Binary")> Byte()
        ' The file bytes are sent as base64 text, which makes the payload about a third larger: a
        ' 30,000-byte file becomes 40,000 characters in the request. The getCfdiReturn reply is
        ' also base64 and is decoded back into a Byte array before it reaches results.
        Dim results() As Object = Me.Invoke("getCfdi", New Object() {user, password, file})
        ' If results(0) is Nothing, the caller gets Nothing; any non-array object would raise
        ' InvalidCastException here.
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BegingetCfdi(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Non-blocking start of getCfdi. The file array is referenced, not copied, by the argument
        ' array, so it should not be modified until the request has been sent.
        Return Me.BeginInvoke("getCfdi", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetCfdi(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Same cast as in getCfdi, applied to the results EndInvoke recovered from the
        ' asynchronous request.
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        Me.getCfdiAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        ' Creates the delegate that routes getCfdi completions to OngetCfdiOperationCompleted; an
        ' existing one is reused.
        If (Me.getCfdiOperationCompleted Is Nothing) Then
            Me.getCfdiOperationCompleted = AddressOf Me.OngetCfdiOperationCompleted
        End If
        ' Several getCfdiAsync calls may be pending at once, sharing this one delegate; only the
        ' userState in the event arguments tells their completions apart.
        Me.InvokeAsync("getCfdi", New Object() {user, password, file}, Me.getCfdiOperationCompleted, userState)
    End Sub
    
    Private Sub OngetCfdiOperationCompleted(ByVal arg As Object)
        If (Not (Me.getCfdiCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The decoded Byte array reaches subscribers through getCfdiCompletedEventArgs, built
            ' from the same Results array the synchronous path reads element 0 from.
            RaiseEvent getCfdiCompleted(Me, New getCfdiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function cancelaCFDiSigned(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal sign() As Byte) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiSignedReturn")> CancelaResponse
        ' Sends one base64-encoded signed payload in sign, where cancelaCFDi instead takes an rfc,
        ' a uuid list and a pfx with its password. The reply is deserialized into a
        ' CancelaResponse object.
        Dim results() As Object = Me.Invoke("cancelaCFDiSigned", New Object() {user, password, sign})
        ' CancelaResponse is a class, so this cast changes only the static type of the object the
        ' serializer built from the response element.
        Return CType(results(0),CancelaResponse)
    End Function
    
    '''<remarks/>
    Public Function BegincancelaCFDiSigned(ByVal user As String, ByVal password As String, ByVal sign() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Non-blocking start of cancelaCFDiSigned with the same three arguments; the
        ' CancelaResponse comes back through EndcancelaCFDiSigned.
        Return Me.BeginInvoke("cancelaCFDiSigned", New Object() {user, password, sign}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndcancelaCFDiSigned(ByVal asyncResult As System.IAsyncResult) As CancelaResponse
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),CancelaResponse)
    End Function
    
    '''<remarks/>
    Public Overloads Sub cancelaCFDiSignedAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte)
        Me.cancelaCFDiSignedAsync(user, password, sign, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub cancelaCFDiSignedAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte, ByVal userState As Object)
        If (Me.cancelaCFDiSignedOperationCompleted Is Nothing) Then
            Me.cancelaCFDiSignedOperationCompleted = AddressOf Me.OncancelaCFDiSignedOperationCompleted
        End If
        ' The signed payload and credentials are captured in the argument array when this Sub
        ' returns; the result arrives through cancelaCFDiSignedCompleted.
        Me.InvokeAsync("cancelaCFDiSigned", New Object() {user, password, sign}, Me.cancelaCFDiSignedOperationCompleted, userState)
    End Sub
    
    Private Sub OncancelaCFDiSignedOperationCompleted(ByVal arg As Object)
        If (Not (Me.cancelaCFDiSignedCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The CancelaResponse reaches subscribers inside the event arguments, built from the
            ' base class's Results array.
            RaiseEvent cancelaCFDiSignedCompleted(Me, New cancelaCFDiSignedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getCfdiAck(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String) As <System.Xml.Serialization.XmlElementAttribute("getCfdiAckReturn", DataType:="base64Binary")> Byte()
        ' The XmlElement attribute on uuid makes each array entry its own uuid element directly
        ' inside the request, with no wrapping element. For {"a","b"} the request carries two uuid
        ' elements in that order; an empty array sends none.
        Dim results() As Object = Me.Invoke("getCfdiAck", New Object() {user, password, uuid})
        ' The acknowledgement comes back as base64 in getCfdiAckReturn and is handed over as raw
        ' bytes; its format is left to the caller to interpret.
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BegingetCfdiAck(ByVal user As String, ByVal password As String, ByVal uuid() As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The uuid array is referenced by the argument array, so entries changed before the
        ' request is serialized would change what is sent.
        Return Me.BeginInvoke("getCfdiAck", New Object() {user, password, uuid}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetCfdiAck(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getCfdiAckAsync(ByVal user As String, ByVal password As String, ByVal uuid() As String)
        Me.getCfdiAckAsync(user, password, uuid, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getCfdiAckAsync(ByVal user As String, ByVal password As String, ByVal uuid() As String, ByVal userState As Object)
        If (Me.getCfdiAckOperationCompleted Is Nothing) Then
            Me.getCfdiAckOperationCompleted = AddressOf Me.OngetCfdiAckOperationCompleted
        End If
        ' Completions are routed through OngetCfdiAckOperationCompleted, which raises
        ' getCfdiAckCompleted only if it has handlers.
        Me.InvokeAsync("getCfdiAck", New Object() {user, password, uuid}, Me.getCfdiAckOperationCompleted, userState)
    End Sub
    
    Private Sub OngetCfdiAckOperationCompleted(ByVal arg As Object)
        If (Not (Me.getCfdiAckCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getCfdiAckCompleted(Me, New getCfdiAckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getTimbreCfdiTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiTestReturn", DataType:="base64Binary")> Byte()
        ' Same shape as getTimbreCfdi, with the same arguments and a Byte array result; only the
        ' operation name sent to the server differs, so switching between the two means calling
        ' the other method.
        Dim results() As Object = Me.Invoke("getTimbreCfdiTest", New Object() {user, password, file})
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BegingetTimbreCfdiTest(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Non-blocking start of getTimbreCfdiTest. EndgetTimbreCfdiTest must be given the
        ' IAsyncResult returned here.
        Return Me.BeginInvoke("getTimbreCfdiTest", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetTimbreCfdiTest(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getTimbreCfdiTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        Me.getTimbreCfdiTestAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getTimbreCfdiTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        If (Me.getTimbreCfdiTestOperationCompleted Is Nothing) Then
            Me.getTimbreCfdiTestOperationCompleted = AddressOf Me.OngetTimbreCfdiTestOperationCompleted
        End If
        ' The operation name string here must match the synchronous method name getTimbreCfdiTest,
        ' since InvokeAsync reads that method's attributes to build the request.
        Me.InvokeAsync("getTimbreCfdiTest", New Object() {user, password, file}, Me.getTimbreCfdiTestOperationCompleted, userState)
    End Sub
    
    Private Sub OngetTimbreCfdiTestOperationCompleted(ByVal arg As Object)
        If (Not (Me.getTimbreCfdiTestCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Raised on the context captured at InvokeAsync time, with the test operation's own
            ' event arguments type.
            RaiseEvent getTimbreCfdiTestCompleted(Me, New getTimbreCfdiTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getCfdiTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiTestReturn", DataType:="base64Binary")> Byte()
        ' Mirrors getCfdi under a different operation name: the file goes out base64-encoded and
        ' the reply bytes come back decoded.
        Dim results() As Object = Me.Invoke("getCfdiTest", New Object() {user, password, file})
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BegingetCfdiTest(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("getCfdiTest", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetCfdiTest(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getCfdiTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        Me.getCfdiTestAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getCfdiTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        If (Me.getCfdiTestOperationCompleted Is Nothing) Then
            Me.getCfdiTestOperationCompleted = AddressOf Me.OngetCfdiTestOperationCompleted
        End If
        ' Reuses the cached getCfdiTest delegate, so every pending getCfdiTestAsync call completes
        ' through OngetCfdiTestOperationCompleted.
        Me.InvokeAsync("getCfdiTest", New Object() {user, password, file}, Me.getCfdiTestOperationCompleted, userState)
    End Sub
    
    Private Sub OngetCfdiTestOperationCompleted(ByVal arg As Object)
        If (Not (Me.getCfdiTestCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Only subscribers of getCfdiTestCompleted are notified; getCfdiCompleted handlers are
            ' not, because each operation has its own event.
            RaiseEvent getCfdiTestCompleted(Me, New getCfdiTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getCfdiRetencionesTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiRetencionesTestReturn", DataType:="base64Binary")> Byte()
        ' Sends the file under the getCfdiRetencionesTest operation name and returns the decoded
        ' reply bytes.
        Dim results() As Object = Me.Invoke("getCfdiRetencionesTest", New Object() {user, password, file})
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' Its SoapDocumentMethod attribute supplies the request and response namespaces and the
    ''' literal, wrapped style that Invoke uses for this method, as it does for every operation
    ''' here.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function cancelaCFDiRetenciones(ByVal user As String, ByVal password As String, ByVal rfc As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal pfx() As Byte, ByVal pfxPassword As String) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiRetencionesReturn")> CancelaResponse
        ' Six arguments in parameter order: user, password, rfc, the uuid list as repeated uuid
        ' elements, the pfx bytes as base64, and pfxPassword. The certificate file and its
        ' password go out with each call and are not kept by this class.
        Dim results() As Object = Me.Invoke("cancelaCFDiRetenciones", New Object() {user, password, rfc, uuid, pfx, pfxPassword})
        ' The reply is deserialized into the same CancelaResponse type that cancelaCFDi and
        ' cancelaCFDiSigned return.
        Return CType(results(0),CancelaResponse)
    End Function
    
    '''<remarks/>
    Public Function BegincancelaCFDiRetenciones(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The IAsyncResult returned here is what EndInvoke needs to retrieve this operation's
        ' CancelaResponse.
        Return Me.BeginInvoke("cancelaCFDiRetenciones", New Object() {user, password, rfc, uuid, pfx, pfxPassword}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function BegingetCfdiRetencionesTest(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Non-blocking start of getCfdiRetencionesTest; pair it with EndgetCfdiRetencionesTest.
        Return Me.BeginInvoke("getCfdiRetencionesTest", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetCfdiRetencionesTest(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        Me.getCfdiRetencionesTestAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        If (Me.getCfdiRetencionesTestOperationCompleted Is Nothing) Then
            Me.getCfdiRetencionesTestOperationCompleted = AddressOf Me.OngetCfdiRetencionesTestOperationCompleted
        End If
        ' The completion posts to OngetCfdiRetencionesTestOperationCompleted through the context
        ' captured on this call.
        Me.InvokeAsync("getCfdiRetencionesTest", New Object() {user, password, file}, Me.getCfdiRetencionesTestOperationCompleted, userState)
    End Sub
    
    Private Sub OngetCfdiRetencionesTestOperationCompleted(ByVal arg As Object)
        If (Not (Me.getCfdiRetencionesTestCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getCfdiRetencionesTestCompleted(Me, New getCfdiRetencionesTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getTimbreCfdiRetencionesTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiRetencionesTestReturn", DataType:="base64Binary")> Byte()
        ' Same arguments and result type as getTimbreCfdiRetenciones, sent under the test
        ' operation name.
        Dim results() As Object = Me.Invoke("getTimbreCfdiRetencionesTest", New Object() {user, password, file})
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BegingetTimbreCfdiRetencionesTest(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("getTimbreCfdiRetencionesTest", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetTimbreCfdiRetencionesTest(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getTimbreCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        Me.getTimbreCfdiRetencionesTestAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getTimbreCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        If (Me.getTimbreCfdiRetencionesTestOperationCompleted Is Nothing) Then
            Me.getTimbreCfdiRetencionesTestOperationCompleted = AddressOf Me.OngetTimbreCfdiRetencionesTestOperationCompleted
        End If
        ' One shared delegate serves every pending getTimbreCfdiRetencionesTestAsync call;
        ' userState is what separates them.
        Me.InvokeAsync("getTimbreCfdiRetencionesTest", New Object() {user, password, file}, Me.getTimbreCfdiRetencionesTestOperationCompleted, userState)
    End Sub
    
    Private Sub OngetTimbreCfdiRetencionesTestOperationCompleted(ByVal arg As Object)
        If (Not (Me.getTimbreCfdiRetencionesTestCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getTimbreCfdiRetencionesTestCompleted(Me, New getTimbreCfdiRetencionesTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getTimbreCfdi(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiReturn", DataType:="base64Binary")> Byte()
        ' The file is sent base64-encoded under getTimbreCfdi, and the getTimbreCfdiReturn bytes
        ' are decoded before being returned. This is a blocking call bounded by Timeout.
        Dim results() As Object = Me.Invoke("getTimbreCfdi", New Object() {user, password, file})
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BegingetTimbreCfdi(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Non-blocking start; the caller's thread is free while the request runs, and
        ' EndgetTimbreCfdi collects the bytes.
        Return Me.BeginInvoke("getTimbreCfdi", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetTimbreCfdi(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getTimbreCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        Me.getTimbreCfdiAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getTimbreCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        If (Me.getTimbreCfdiOperationCompleted Is Nothing) Then
            Me.getTimbreCfdiOperationCompleted = AddressOf Me.OngetTimbreCfdiOperationCompleted
        End If
        ' The caller's thread returns immediately, and the bytes arrive through
        ' getTimbreCfdiCompleted on the captured context.
        Me.InvokeAsync("getTimbreCfdi", New Object() {user, password, file}, Me.getTimbreCfdiOperationCompleted, userState)
    End Sub
    
    Private Sub OngetTimbreCfdiOperationCompleted(ByVal arg As Object)
        If (Not (Me.getTimbreCfdiCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' As with every handler here, an exception from the request is carried in Error rather
            ' than thrown.
            RaiseEvent getTimbreCfdiCompleted(Me, New getTimbreCfdiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getUUIDTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getUUIDTestReturn")> String
        ' Same as getUUID under the getUUIDTest operation name; the reply is a String, not bytes.
        Dim results() As Object = Me.Invoke("getUUIDTest", New Object() {user, password, file})
        ' If results(0) is Nothing, the cast returns Nothing.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BegingetUUIDTest(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("getUUIDTest", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetUUIDTest(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub getUUIDTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        Me.getUUIDTestAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getUUIDTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        If (Me.getUUIDTestOperationCompleted Is Nothing) Then
            Me.getUUIDTestOperationCompleted = AddressOf Me.OngetUUIDTestOperationCompleted
        End If
        ' Completions go to OngetUUIDTestOperationCompleted, and from there to
        ' getUUIDTestCompleted subscribers.
        Me.InvokeAsync("getUUIDTest", New Object() {user, password, file}, Me.getUUIDTestOperationCompleted, userState)
    End Sub
    
    Private Sub OngetUUIDTestOperationCompleted(ByVal arg As Object)
        If (Not (Me.getUUIDTestCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getUUIDTestCompleted(Me, New getUUIDTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getTimbreCfdiRetenciones(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiRetencionesReturn", DataType:="base64Binary")> Byte()
        ' Sends the file under getTimbreCfdiRetenciones and returns the decoded
        ' getTimbreCfdiRetencionesReturn bytes.
        Dim results() As Object = Me.Invoke("getTimbreCfdiRetenciones", New Object() {user, password, file})
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BegingetTimbreCfdiRetenciones(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("getTimbreCfdiRetenciones", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetTimbreCfdiRetenciones(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getTimbreCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        Me.getTimbreCfdiRetencionesAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getTimbreCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        If (Me.getTimbreCfdiRetencionesOperationCompleted Is Nothing) Then
            Me.getTimbreCfdiRetencionesOperationCompleted = AddressOf Me.OngetTimbreCfdiRetencionesOperationCompleted
        End If
        ' The delegate stored above routes the completion to
        ' OngetTimbreCfdiRetencionesOperationCompleted.
        Me.InvokeAsync("getTimbreCfdiRetenciones", New Object() {user, password, file}, Me.getTimbreCfdiRetencionesOperationCompleted, userState)
    End Sub
    
    Private Sub OngetTimbreCfdiRetencionesOperationCompleted(ByVal arg As Object)
        If (Not (Me.getTimbreCfdiRetencionesCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getTimbreCfdiRetencionesCompleted(Me, New getTimbreCfdiRetencionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function cancelaCFDi(ByVal user As String, ByVal password As String, ByVal rfc As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal pfx() As Byte, ByVal pfxPassword As String) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiReturn")> CancelaResponse
        ' Like cancelaCFDiRetenciones: rfc, the uuid list as repeated uuid elements, the pfx bytes
        ' as base64 and pfxPassword follow the credentials in this exact order. The reply is a
        ' CancelaResponse.
        Dim results() As Object = Me.Invoke("cancelaCFDi", New Object() {user, password, rfc, uuid, pfx, pfxPassword})
        Return CType(results(0),CancelaResponse)
    End Function
    
    '''<remarks/>
    Public Function BegincancelaCFDi(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' All six values are captured in the argument array before this returns; the
        ' CancelaResponse is collected with EndcancelaCFDi.
        Return Me.BeginInvoke("cancelaCFDi", New Object() {user, password, rfc, uuid, pfx, pfxPassword}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndcancelaCFDi(ByVal asyncResult As System.IAsyncResult) As CancelaResponse
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),CancelaResponse)
    End Function
    
    '''<remarks/>
    Public Overloads Sub cancelaCFDiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String)
        ' The only overload family here with six payload arguments. Forwarding with Nothing leaves
        ' UserState empty in cancelaCFDiCompleted.
        Me.cancelaCFDiAsync(user, password, rfc, uuid, pfx, pfxPassword, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub cancelaCFDiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal userState As Object)
        If (Me.cancelaCFDiOperationCompleted Is Nothing) Then
            Me.cancelaCFDiOperationCompleted = AddressOf Me.OncancelaCFDiOperationCompleted
        End If
        ' Sends the same six-element array as the synchronous call, so the order must stay aligned
        ' with cancelaCFDi's parameter list.
        Me.InvokeAsync("cancelaCFDi", New Object() {user, password, rfc, uuid, pfx, pfxPassword}, Me.cancelaCFDiOperationCompleted, userState)
    End Sub
    
    Private Sub OncancelaCFDiOperationCompleted(ByVal arg As Object)
        If (Not (Me.cancelaCFDiCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Subscribers receive the CancelaResponse, or the error, through
            ' cancelaCFDiCompletedEventArgs.
            RaiseEvent cancelaCFDiCompleted(Me, New cancelaCFDiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getCfdiFromUUID(ByVal user As String, ByVal password As String, ByVal rfc As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String) As <System.Xml.Serialization.XmlElementAttribute("getCfdiFromUUIDReturn", DataType:="base64Binary")> Byte()
        ' Sends rfc once, followed by each uuid entry as its own uuid element; the reply is a
        ' single base64 payload decoded into one Byte array, whatever the number of uuids.
        Dim results() As Object = Me.Invoke("getCfdiFromUUID", New Object() {user, password, rfc, uuid})
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BegingetCfdiFromUUID(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The argument order user, password, rfc, uuid must match getCfdiFromUUID, whose
        ' attributes BeginInvoke reads.
        Return Me.BeginInvoke("getCfdiFromUUID", New Object() {user, password, rfc, uuid}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetCfdiFromUUID(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getCfdiFromUUIDAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String)
        Me.getCfdiFromUUIDAsync(user, password, rfc, uuid, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getCfdiFromUUIDAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal userState As Object)
        If (Me.getCfdiFromUUIDOperationCompleted Is Nothing) Then
            Me.getCfdiFromUUIDOperationCompleted = AddressOf Me.OngetCfdiFromUUIDOperationCompleted
        End If
        ' Four-element argument array, in the same order as the synchronous call; completion goes
        ' to OngetCfdiFromUUIDOperationCompleted.
        Me.InvokeAsync("getCfdiFromUUID", New Object() {user, password, rfc, uuid}, Me.getCfdiFromUUIDOperationCompleted, userState)
    End Sub
    
    Private Sub OngetCfdiFromUUIDOperationCompleted(ByVal arg As Object)
        If (Not (Me.getCfdiFromUUIDCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getCfdiFromUUIDCompleted(Me, New getCfdiFromUUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getCfdiRetenciones(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiRetencionesReturn", DataType:="base64Binary")> Byte()
        ' Sends the file under getCfdiRetenciones and returns the decoded getCfdiRetencionesReturn
        ' bytes.
        Dim results() As Object = Me.Invoke("getCfdiRetenciones", New Object() {user, password, file})
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BegingetCfdiRetenciones(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("getCfdiRetenciones", New Object() {user, password, file}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndgetCfdiRetenciones(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub getCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
        Me.getCfdiRetencionesAsync(user, password, file, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
        If (Me.getCfdiRetencionesOperationCompleted Is Nothing) Then
            Me.getCfdiRetencionesOperationCompleted = AddressOf Me.OngetCfdiRetencionesOperationCompleted
        End If
        ' Captures the synchronization context of the calling thread; the completion is posted
        ' back to it.
        Me.InvokeAsync("getCfdiRetenciones", New Object() {user, password, file}, Me.getCfdiRetencionesOperationCompleted, userState)
    End Sub
    
    Private Sub OngetCfdiRetencionesOperationCompleted(ByVal arg As Object)
        If (Not (Me.getCfdiRetencionesCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getCfdiRetencionesCompleted(Me, New getCfdiRetencionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function exportCfdi(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date) As <System.Xml.Serialization.XmlElementAttribute("exportCfdiReturn", DataType:="base64Binary")> Byte()
        ' iniDate and endDate are written as xsd:dateTime. A Date whose Kind is Unspecified is
        ' written without a time-zone offset, so the server applies whatever zone it assumes.
        ' Nothing here checks that iniDate precedes endDate; any such rule is enforced by the
        ' server.
        Dim results() As Object = Me.Invoke("exportCfdi", New Object() {user, password, rfc, iniDate, endDate})
        ' The export comes back as one base64 payload, so its whole size is held in memory as a
        ' Byte array once decoded.
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Function BeginexportCfdi(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Date values are boxed into the argument array at this point, so the request uses the
        ' dates as they are when this is called.
        Return Me.BeginInvoke("exportCfdi", New Object() {user, password, rfc, iniDate, endDate}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndexportCfdi(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    '''<remarks/>
    Public Overloads Sub exportCfdiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date)
        Me.exportCfdiAsync(user, password, rfc, iniDate, endDate, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub exportCfdiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date, ByVal userState As Object)
        If (Me.exportCfdiOperationCompleted Is Nothing) Then
            Me.exportCfdiOperationCompleted = AddressOf Me.OnexportCfdiOperationCompleted
        End If
        ' The five-element array must keep the same order as exportCfdi's parameters; userState is
        ' passed through to exportCfdiCompleted.
        Me.InvokeAsync("exportCfdi", New Object() {user, password, rfc, iniDate, endDate}, Me.exportCfdiOperationCompleted, userState)
    End Sub
    
    Private Sub OnexportCfdiOperationCompleted(ByVal arg As Object)
        If (Not (Me.exportCfdiCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Subscribers receive the exported bytes, or the error, through
            ' exportCfdiCompletedEventArgs.
            RaiseEvent exportCfdiCompleted(Me, New exportCfdiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' Shadows re-exposes the base class's protected CancelAsync as a public member. It cancels
        ' the pending Async call that was started with the same userState, and that call's
        ' completed event then reports Cancelled as True.
        MyBase.CancelAsync(userState)
    End Sub
End Class
