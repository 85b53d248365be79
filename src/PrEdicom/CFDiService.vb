Namespace PrEdicom
    
    ''' <summary>
    ''' Acts as a SOAP client proxy. Each remote operation has three parts: a blocking Function that
    ''' sends the request and waits for the reply, a pair of Async Subs that start the same request
    ''' in the background, and a private callback that raises the matching Completed event. The
    ''' binding attribute ties every operation to one binding name and namespace.
    ''' DebuggerStepThrough makes the debugger step over this class's code, and the designer
    ''' category opens the file in the code view.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CFDiSoapBinding", [Namespace]:="http://cfdi.service.ediwinws.edicom.com")>  _
    Public Class CFDiService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one cached callback per operation, created on the first background call of that
        ''' operation and reused after it. It stays Nothing until then.
        ''' </summary>
        Private getTimbreCfdiRetencionesTestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like the field above, this one is filled by the seven-argument
        ''' cancelaCFDiRetencionesAsync overload and points at
        ''' OncancelaCFDiRetencionesOperationCompleted.
        ''' </summary>
        Private cancelaCFDiRetencionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelaCFDiRetencionesSignedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The operation's own name ends in Async. This field still follows the same pattern and is
        ''' filled only by cancelCFDiAsyncAsync, never by the blocking cancelCFDiAsync function.
        ''' </summary>
        Private cancelCFDiAsyncOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCfdiRetencionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTimbreCfdiRetencionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCfdiRetencionesTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCFDiStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field likewise serves the operation whose name ends in Async. It is filled by
        ''' cancelCFDiSignedAsyncAsync and is never touched by the blocking cancelCFDiSignedAsync.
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
        
        ''' <summary>
        ''' Each of these fields belongs to one proxy instance, so two CFDiService objects never
        ''' share a callback delegate, even for the same operation.
        ''' </summary>
        Private changePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is True once a caller has assigned UseDefaultCredentials or the constructor found a
        ''' non-local endpoint. While it is False, moving Url from a local to a non-local endpoint
        ''' turns default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The setting is read once, here. Later edits to the setting do not reach a proxy that
        ''' already exists; that proxy keeps its Url until a caller assigns a new one.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The setting is assigned through the shadowed Url setter. The base URL is not yet
            ' local at this point, so the setter changes no credentials. A configured value that
            ' is not an absolute URI throws on the next line.
            Me.Url = My.MySettings.Default.ZalraDor_PrEdicom_CFDiService
            ' Only an address that IsLocalFileSystemWebService accepts takes this branch. Any
            ' other configured endpoint, including any https or remote host, takes the Else
            ' branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The UseDefaultCredentials assignment above goes through the shadowed setter,
                ' which marks the value as chosen by the caller. Clearing the flag here, after
                ' that call, lets a later change of Url to a non-local host turn the credentials
                ' off again. Swapping these two lines would leave them on for good.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credential setting counts as chosen from the start,
                ' so later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property only for callers holding a CFDiService reference. Code
        ''' that sets Url through a SoapHttpClientProtocol or WebClientProtocol reference reaches
        ''' the base setter directly and skips the credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads go straight to the base class, so the getter returns exactly what the
                ' setter last stored, with no normalization.
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are dropped only when all three conditions hold. The current
                ' endpoint must be local, no caller may have assigned UseDefaultCredentials, and
                ' the new endpoint must not be local. AndAlso short-circuits, so the new value is
                ' parsed only when the first two conditions hold.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property so the explicit flag stays False. Going
                    ' through Me.UseDefaultCredentials would mark the value as caller-chosen and
                    ' stop future Url changes from resetting it.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new value is stored only after the check, because the check must read the
                ' previous URL through MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This shadows the base property only to record that the caller made a choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Only the setter is tracked. Reading this property never marks the credential
                ' choice as made by the caller.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' An assignment made through a base-class reference writes the value but skips the
                ' flag below, so a later change of Url from local to non-local can still turn it
                ' off.
                MyBase.UseDefaultCredentials = value
                ' The flag is set on every assignment, even one that repeats the current value.
                ' After that, Url changes leave the credentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' The completion events fire only for calls started through the matching Async Sub.
        ''' Blocking calls return or throw directly.
        ''' </summary>
        Public Event getTimbreCfdiRetencionesTestCompleted As getTimbreCfdiRetencionesTestCompletedEventHandler
        
        ''' <summary>
        ''' A handler attached after the reply has arrived misses that call, because the callback
        ''' checks for handlers only at the moment the result comes back.
        ''' </summary>
        Public Event cancelaCFDiRetencionesCompleted As cancelaCFDiRetencionesCompletedEventHandler
        
        Public Event cancelaCFDiRetencionesSignedCompleted As cancelaCFDiRetencionesSignedCompletedEventHandler
        
        ''' <summary>
        ''' This event is raised only by OncancelCFDiAsyncOperationCompleted, for calls started
        ''' through cancelCFDiAsyncAsync. The blocking cancelCFDiAsync function never raises it.
        ''' </summary>
        Public Event cancelCFDiAsyncCompleted As cancelCFDiAsyncCompletedEventHandler
        
        Public Event getCfdiRetencionesCompleted As getCfdiRetencionesCompletedEventHandler
        
        Public Event getTimbreCfdiRetencionesCompleted As getTimbreCfdiRetencionesCompletedEventHandler
        
        Public Event getCfdiRetencionesTestCompleted As getCfdiRetencionesTestCompletedEventHandler
        
        Public Event getCFDiStatusCompleted As getCFDiStatusCompletedEventHandler
        
        ''' <summary>
        ''' This event works the same way for cancelCFDiSignedAsyncAsync. The operation name and the
        ''' background suffix together make the doubled Async.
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
        
        ''' <summary>
        ''' The events are independent of each other. A handler on one operation never sees the
        ''' results of another, even though all background calls go through the same base
        ''' InvokeAsync.
        ''' </summary>
        Public Event changePasswordCompleted As changePasswordCompletedEventHandler
        
        ''' <summary>
        ''' The parameters are wrapped in an element named after the operation, in the request
        ''' namespace. Each parameter name becomes an element name unless an XmlElementAttribute
        ''' overrides it, so renaming a parameter changes what the service receives. The SOAPAction
        ''' is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTimbreCfdiRetencionesTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiRetencionesTestReturn", DataType:="base64Binary")> Byte()
            ' Invoke finds the method of this class by the name in the string and serializes the
            ' array by position against that method's parameters. The string must match the method
            ' name, and the array order must match the signature. A SOAP fault from the service
            ' surfaces here as an exception, and results(0) holds the single return element.
            Dim results() As Object = Me.Invoke("getTimbreCfdiRetencionesTest", New Object() {user, password, file})
            ' CType only converts the object reference, because XmlSerializer has already decoded
            ' the base64 text into a Byte array. A reply that lacks the return element yields
            ' Nothing here, so callers need to test for Nothing before reading Length.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Without a userState, CancelAsync has nothing to single this call out by.
        ''' </summary>
        Public Overloads Sub getTimbreCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getTimbreCfdiRetencionesTestAsync(user, password, file, Nothing)
        End Sub
        
        ''' <summary>
        ''' This overload does the real work, and the three-argument one forwards here. The name
        ''' string passed below refers to the blocking Function, whose attributes shape the request
        ''' on this path as well. Renaming that Function without changing the string breaks both
        ''' paths.
        ''' </summary>
        Public Overloads Sub getTimbreCfdiRetencionesTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            ' The delegate is created on first use and then shared by every later background call
            ' of this operation.
            If (Me.getTimbreCfdiRetencionesTestOperationCompleted Is Nothing) Then
                Me.getTimbreCfdiRetencionesTestOperationCompleted = AddressOf Me.OngetTimbreCfdiRetencionesTestOperationCompleted
            End If
            ' This returns at once. The completion callback is posted through the synchronization
            ' context captured here, so in Windows Forms a call started on the UI thread reports
            ' back on that thread. A userState already held by a pending call is rejected, so
            ' concurrent calls each need their own state object.
            Me.InvokeAsync("getTimbreCfdiRetencionesTest", New Object() {user, password, file}, Me.getTimbreCfdiRetencionesTestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs once for each finished background call of this operation, whether the call
        ''' succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OngetTimbreCfdiRetencionesTestOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result is discarded and nothing is thrown, even when
            ' it carries an error or a cancellation. A background call whose failure matters needs
            ' a handler attached before it starts.
            If (Not (Me.getTimbreCfdiRetencionesTestCompletedEvent) Is Nothing) Then
                ' The argument comes from InvokeAsync as InvokeCompletedEventArgs, which is the
                ' only place this callback is handed.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged. When Error is
                ' set, Results does not hold a usable reply.
                RaiseEvent getTimbreCfdiRetencionesTestCompleted(Me, New getTimbreCfdiRetencionesTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The message is document/literal wrapped like the others, but richer. The uuid array
        ''' carries an XmlElementAttribute naming its items, so the strings go out as sibling uuid
        ''' elements inside the wrapper, with no outer array element. The pfx bytes go out as base64
        ''' text. The reply is read into a CancelaResponse from the element
        ''' cancelaCFDiRetencionesReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelaCFDiRetenciones(ByVal user As String, ByVal password As String, ByVal rfc As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal pfx() As Byte, ByVal pfxPassword As String) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiRetencionesReturn")> CancelaResponse
            ' Six values are passed in parameter order: user, password, rfc, uuid, pfx,
            ' pfxPassword. A uuid array of Nothing and an empty uuid array both produce no uuid
            ' elements, so the service cannot tell the two apart. An array of two strings produces
            ' two sibling elements.
            Dim results() As Object = Me.Invoke("cancelaCFDiRetenciones", New Object() {user, password, rfc, uuid, pfx, pfxPassword})
            ' The cast is to a reference type, so a reply without the return element gives Nothing
            ' rather than an exception.
            Return CType(results(0),CancelaResponse)
        End Function
        
        Public Overloads Sub cancelaCFDiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String)
            ' The seven-argument overload below receives these six values unchanged, plus a
            ' Nothing state.
            Me.cancelaCFDiRetencionesAsync(user, password, rfc, uuid, pfx, pfxPassword, Nothing)
        End Sub
        
        Public Overloads Sub cancelaCFDiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal userState As Object)
            ' The delegate is set up once and lazily, as for every operation. Each operation uses
            ' its own field, so the callbacks of different operations never mix.
            If (Me.cancelaCFDiRetencionesOperationCompleted Is Nothing) Then
                Me.cancelaCFDiRetencionesOperationCompleted = AddressOf Me.OncancelaCFDiRetencionesOperationCompleted
            End If
            ' The certificate bytes and their password travel in the same SOAP body as the other
            ' values. Nothing here reads or checks them before sending.
            Me.InvokeAsync("cancelaCFDiRetenciones", New Object() {user, password, rfc, uuid, pfx, pfxPassword}, Me.cancelaCFDiRetencionesOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelaCFDiRetencionesOperationCompleted(ByVal arg As Object)
            ' In VB, RaiseEvent already does nothing when no handler is attached. Testing the
            ' hidden cancelaCFDiRetencionesCompletedEvent backing field first also skips building
            ' the args object.
            If (Not (Me.cancelaCFDiRetencionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over, not only element 0 as the blocking
                ' Function takes.
                RaiseEvent cancelaCFDiRetencionesCompleted(Me, New cancelaCFDiRetencionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes one prebuilt byte payload named sign instead of the certificate and
        ''' password pair. It returns the same CancelaResponse type as cancelaCFDiRetenciones.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelaCFDiRetencionesSigned(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal sign() As Byte) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiRetencionesSignedReturn")> CancelaResponse
            ' Three values are passed: user, password, sign. On the wire sign is base64, so every
            ' 3 bytes become 4 characters. For example, a 300-byte payload adds 400 characters to
            ' the body.
            Dim results() As Object = Me.Invoke("cancelaCFDiRetencionesSigned", New Object() {user, password, sign})
            Return CType(results(0),CancelaResponse)
        End Function
        
        Public Overloads Sub cancelaCFDiRetencionesSignedAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte)
            ' This forwards with a Nothing state, so a call started here has no userState that
            ' CancelAsync could target.
            Me.cancelaCFDiRetencionesSignedAsync(user, password, sign, Nothing)
        End Sub
        
        Public Overloads Sub cancelaCFDiRetencionesSignedAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte, ByVal userState As Object)
            If (Me.cancelaCFDiRetencionesSignedOperationCompleted Is Nothing) Then
                Me.cancelaCFDiRetencionesSignedOperationCompleted = AddressOf Me.OncancelaCFDiRetencionesSignedOperationCompleted
            End If
            ' The name string is the same as on the blocking path. Only the callback field and the
            ' userState differ from that path.
            Me.InvokeAsync("cancelaCFDiRetencionesSigned", New Object() {user, password, sign}, Me.cancelaCFDiRetencionesSignedOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelaCFDiRetencionesSignedOperationCompleted(ByVal arg As Object)
            ' The check reads the backing field that VB generates for the
            ' cancelaCFDiRetencionesSignedCompleted event.
            If (Not (Me.cancelaCFDiRetencionesSignedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelaCFDiRetencionesSignedCompleted(Me, New cancelaCFDiRetencionesSignedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' There are eleven parameters, mixing strings, a Double, bytes and a Boolean. Value types
        ''' cannot be Nothing, so total and test are always written. A reference value left as
        ''' Nothing is left out of the message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelCFDiAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal motivo As String, ByVal sustitucion As String, ByVal test As Boolean) As <System.Xml.Serialization.XmlElementAttribute("cancelCFDiAsyncReturn")> CancelData
            ' Double values are written with invariant formatting, so a total of 1234.5 goes out
            ' as 1234.5 whatever the thread culture. The Boolean test goes out as true or false.
            Dim results() As Object = Me.Invoke("cancelCFDiAsync", New Object() {user, password, rfcE, rfcR, uuid, total, pfx, pfxPassword, motivo, sustitucion, test})
            ' This returns a CancelData, which is a different type from the CancelaResponse
            ' returned by the cancela operations.
            Return CType(results(0),CancelData)
        End Function
        
        ''' <summary>
        ''' Both Async suffixes are needed: the first belongs to the operation name, and the second
        ''' marks the background form.
        ''' </summary>
        Public Overloads Sub cancelCFDiAsyncAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal motivo As String, ByVal sustitucion As String, ByVal test As Boolean)
            ' The eleven values are forwarded in the same order, with Nothing appended as the
            ' state.
            Me.cancelCFDiAsyncAsync(user, password, rfcE, rfcR, uuid, total, pfx, pfxPassword, motivo, sustitucion, test, Nothing)
        End Sub
        
        Public Overloads Sub cancelCFDiAsyncAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal motivo As String, ByVal sustitucion As String, ByVal test As Boolean, ByVal userState As Object)
            If (Me.cancelCFDiAsyncOperationCompleted Is Nothing) Then
                Me.cancelCFDiAsyncOperationCompleted = AddressOf Me.OncancelCFDiAsyncOperationCompleted
            End If
            ' The array repeats the blocking call's order exactly. If total and test were swapped,
            ' each value would meet a parameter of the wrong type and could not be serialized
            ' under its element.
            Me.InvokeAsync("cancelCFDiAsync", New Object() {user, password, rfcE, rfcR, uuid, total, pfx, pfxPassword, motivo, sustitucion, test}, Me.cancelCFDiAsyncOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelCFDiAsyncOperationCompleted(ByVal arg As Object)
            ' The check reads the backing field that VB generates for the cancelCFDiAsyncCompleted
            ' event. It is not the operation name.
            If (Not (Me.cancelCFDiAsyncCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelCFDiAsyncCompleted(Me, New cancelCFDiAsyncCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The message has the same shape as getTimbreCfdiRetencionesTest: bytes in and bytes out,
        ''' both as base64. Only the operation name and the return element name differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiRetenciones(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiRetencionesReturn", DataType:="base64Binary")> Byte()
            ' Three values are passed: user, password, file. A file of Nothing sends no file
            ' element at all, which is different from sending an empty one.
            Dim results() As Object = Me.Invoke("getCfdiRetenciones", New Object() {user, password, file})
            ' A missing getCfdiRetencionesReturn element leaves results(0) as Nothing, and the
            ' cast passes that on unchanged.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getCfdiRetencionesAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getCfdiRetencionesOperationCompleted Is Nothing) Then
                Me.getCfdiRetencionesOperationCompleted = AddressOf Me.OngetCfdiRetencionesOperationCompleted
            End If
            ' This call returns before any network work is done, so its failures appear only as
            ' Error in the Completed event args.
            Me.InvokeAsync("getCfdiRetenciones", New Object() {user, password, file}, Me.getCfdiRetencionesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiRetencionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiRetencionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed in the same order the args constructor
                ' takes them, for every operation in this class.
                RaiseEvent getCfdiRetencionesCompleted(Me, New getCfdiRetencionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is one more bytes-in, bytes-out operation. The return element is
        ''' getTimbreCfdiRetencionesReturn, and its base64 text is decoded before the cast below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTimbreCfdiRetenciones(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiRetencionesReturn", DataType:="base64Binary")> Byte()
            ' While Invoke waits for the reply, the calling thread is blocked up to the base
            ' Timeout. A timeout or connection failure surfaces as a WebException rather than a
            ' SOAP fault.
            Dim results() As Object = Me.Invoke("getTimbreCfdiRetenciones", New Object() {user, password, file})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getTimbreCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            ' This forwards to the four-argument overload with a Nothing state.
            Me.getTimbreCfdiRetencionesAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getTimbreCfdiRetencionesAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getTimbreCfdiRetencionesOperationCompleted Is Nothing) Then
                Me.getTimbreCfdiRetencionesOperationCompleted = AddressOf Me.OngetTimbreCfdiRetencionesOperationCompleted
            End If
            ' The userState goes through untouched and comes back in the Completed args, which
            ' lets a handler match a reply to the call that started it.
            Me.InvokeAsync("getTimbreCfdiRetenciones", New Object() {user, password, file}, Me.getTimbreCfdiRetencionesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTimbreCfdiRetencionesOperationCompleted(ByVal arg As Object)
            ' Without a handler attached, a background call of this operation leaves no trace,
            ' successful or not.
            If (Not (Me.getTimbreCfdiRetencionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTimbreCfdiRetencionesCompleted(Me, New getTimbreCfdiRetencionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same three-parameter shape as getCfdiRetenciones, under its own operation
        ''' name and return element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiRetencionesTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiRetencionesTestReturn", DataType:="base64Binary")> Byte()
            ' The name string must match getCfdiRetencionesTest exactly. Invoke finds the method
            ' by that string, and a mismatch fails before any request is sent.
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
            ' The values are the same three as in the blocking call, with the cached callback for
            ' this operation.
            Me.InvokeAsync("getCfdiRetencionesTest", New Object() {user, password, file}, Me.getCfdiRetencionesTestOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiRetencionesTestOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiRetencionesTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiRetencionesTestCompleted(Me, New getCfdiRetencionesTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes the rfcE, rfcR, uuid, total and test values that cancelCFDiAsync
        ''' also takes, without any certificate. The reply is a CancelQueryData.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCFDiStatus(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean) As <System.Xml.Serialization.XmlElementAttribute("getCFDiStatusReturn")> CancelQueryData
            ' Here uuid is a single String, not an array, so it becomes exactly one uuid element,
            ' or none when it is Nothing.
            Dim results() As Object = Me.Invoke("getCFDiStatus", New Object() {user, password, rfcE, rfcR, uuid, total, test})
            ' The cast gives Nothing when the reply has no getCFDiStatusReturn element.
            Return CType(results(0),CancelQueryData)
        End Function
        
        Public Overloads Sub getCFDiStatusAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean)
            ' This forwards the seven values, plus a Nothing state, to the overload below.
            Me.getCFDiStatusAsync(user, password, rfcE, rfcR, uuid, total, test, Nothing)
        End Sub
        
        Public Overloads Sub getCFDiStatusAsync(ByVal user As String, ByVal password As String, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean, ByVal userState As Object)
            If (Me.getCFDiStatusOperationCompleted Is Nothing) Then
                Me.getCFDiStatusOperationCompleted = AddressOf Me.OngetCFDiStatusOperationCompleted
            End If
            ' The argument order matches the blocking function: user, password, rfcE, rfcR, uuid,
            ' total, test.
            Me.InvokeAsync("getCFDiStatus", New Object() {user, password, rfcE, rfcR, uuid, total, test}, Me.getCFDiStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCFDiStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCFDiStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCFDiStatusCompleted(Me, New getCFDiStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is like cancelCFDiAsync, except that the certificate, its password, motivo and
        ''' sustitucion are replaced by one sign byte array placed third. rfcE, rfcR, uuid, total
        ''' and test follow in the same relative order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelCFDiSignedAsync(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal sign() As Byte, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean) As <System.Xml.Serialization.XmlElementAttribute("cancelCFDiSignedAsyncReturn")> CancelData
            ' Eight values are passed. Unlike cancelCFDiAsync, the byte payload comes before the
            ' identifiers here.
            Dim results() As Object = Me.Invoke("cancelCFDiSignedAsync", New Object() {user, password, sign, rfcE, rfcR, uuid, total, test})
            ' This returns the same CancelData type as cancelCFDiAsync.
            Return CType(results(0),CancelData)
        End Function
        
        Public Overloads Sub cancelCFDiSignedAsyncAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean)
            ' This forwards the eight values unchanged, plus a Nothing state.
            Me.cancelCFDiSignedAsyncAsync(user, password, sign, rfcE, rfcR, uuid, total, test, Nothing)
        End Sub
        
        Public Overloads Sub cancelCFDiSignedAsyncAsync(ByVal user As String, ByVal password As String, ByVal sign() As Byte, ByVal rfcE As String, ByVal rfcR As String, ByVal uuid As String, ByVal total As Double, ByVal test As Boolean, ByVal userState As Object)
            If (Me.cancelCFDiSignedAsyncOperationCompleted Is Nothing) Then
                Me.cancelCFDiSignedAsyncOperationCompleted = AddressOf Me.OncancelCFDiSignedAsyncOperationCompleted
            End If
            ' The array order matches the signature above: sign third, then rfcE, rfcR, uuid,
            ' total and test.
            Me.InvokeAsync("cancelCFDiSignedAsync", New Object() {user, password, sign, rfcE, rfcR, uuid, total, test}, Me.cancelCFDiSignedAsyncOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelCFDiSignedAsyncOperationCompleted(ByVal arg As Object)
            ' The check reads the backing field that VB generates for the
            ' cancelCFDiSignedAsyncCompleted event.
            If (Not (Me.cancelCFDiSignedAsyncCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelCFDiSignedAsyncCompleted(Me, New cancelCFDiSignedAsyncCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is another bytes-in, bytes-out operation, with the return element
        ''' getTimbreCfdiReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTimbreCfdi(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getTimbreCfdiReturn", DataType:="base64Binary")> Byte()
            ' The three values map by position to user, password and file. Swapping user and
            ' password would still serialize, because both are strings, but the two values would
            ' arrive under the wrong element names.
            Dim results() As Object = Me.Invoke("getTimbreCfdi", New Object() {user, password, file})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getTimbreCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getTimbreCfdiAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getTimbreCfdiAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getTimbreCfdiOperationCompleted Is Nothing) Then
                Me.getTimbreCfdiOperationCompleted = AddressOf Me.OngetTimbreCfdiOperationCompleted
            End If
            ' The name string here must stay equal to the blocking function's name. A typo would
            ' make InvokeAsync fail to find the method information.
            Me.InvokeAsync("getTimbreCfdi", New Object() {user, password, file}, Me.getTimbreCfdiOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTimbreCfdiOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTimbreCfdiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTimbreCfdiCompleted(Me, New getTimbreCfdiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The message has the same shape as cancelaCFDiRetenciones, including the repeated uuid
        ''' elements and the base64 pfx. Only the operation name and the return element name differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelaCFDi(ByVal user As String, ByVal password As String, ByVal rfc As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal pfx() As Byte, ByVal pfxPassword As String) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiReturn")> CancelaResponse
            ' These are the same six values in the same order as cancelaCFDiRetenciones.
            Dim results() As Object = Me.Invoke("cancelaCFDi", New Object() {user, password, rfc, uuid, pfx, pfxPassword})
            ' A reply without cancelaCFDiReturn yields Nothing, not an empty CancelaResponse.
            Return CType(results(0),CancelaResponse)
        End Function
        
        Public Overloads Sub cancelaCFDiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String)
            Me.cancelaCFDiAsync(user, password, rfc, uuid, pfx, pfxPassword, Nothing)
        End Sub
        
        Public Overloads Sub cancelaCFDiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal uuid() As String, ByVal pfx() As Byte, ByVal pfxPassword As String, ByVal userState As Object)
            If (Me.cancelaCFDiOperationCompleted Is Nothing) Then
                Me.cancelaCFDiOperationCompleted = AddressOf Me.OncancelaCFDiOperationCompleted
            End If
            ' The whole uuid array is sent as one message. This method does not split it into
            ' separate calls.
            Me.InvokeAsync("cancelaCFDi", New Object() {user, password, rfc, uuid, pfx, pfxPassword}, Me.cancelaCFDiOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelaCFDiOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelaCFDiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelaCFDiCompleted(Me, New cancelaCFDiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a bytes-in, bytes-out operation with the return element getCfdiTestReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiTestReturn", DataType:="base64Binary")> Byte()
            ' A SOAP fault raised by the service comes out of Invoke as a SoapException, so this
            ' line throws before results is assigned.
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
            ' This path passes the same three values as the blocking call.
            Me.InvokeAsync("getCfdiTest", New Object() {user, password, file}, Me.getCfdiTestOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiTestOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiTestCompleted(Me, New getCfdiTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same shape as getTimbreCfdi, with its own operation name and the return
        ''' element getTimbreCfdiTestReturn.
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
            ' Each call builds a new argument array, so changing file after this line returns does
            ' not change the array already queued. The bytes themselves are not copied here.
            Me.InvokeAsync("getTimbreCfdiTest", New Object() {user, password, file}, Me.getTimbreCfdiTestOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTimbreCfdiTestOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTimbreCfdiTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTimbreCfdiTestCompleted(Me, New getTimbreCfdiTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This returns a String, not bytes, so the reply text is not base64-decoded. An empty
        ''' return element gives an empty string, and a missing one gives Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUUIDTest(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getUUIDTestReturn")> String
            Dim results() As Object = Me.Invoke("getUUIDTest", New Object() {user, password, file})
            ' The cast only checks the type, because the serializer has already produced a String.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getUUIDTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte)
            Me.getUUIDTestAsync(user, password, file, Nothing)
        End Sub
        
        Public Overloads Sub getUUIDTestAsync(ByVal user As String, ByVal password As String, ByVal file() As Byte, ByVal userState As Object)
            If (Me.getUUIDTestOperationCompleted Is Nothing) Then
                Me.getUUIDTestOperationCompleted = AddressOf Me.OngetUUIDTestOperationCompleted
            End If
            ' The same three values are sent, and the string result later arrives inside the
            ' Completed args.
            Me.InvokeAsync("getUUIDTest", New Object() {user, password, file}, Me.getUUIDTestOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUUIDTestOperationCompleted(ByVal arg As Object)
            If (Not (Me.getUUIDTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getUUIDTestCompleted(Me, New getUUIDTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same shape as cancelaCFDiRetencionesSigned: one sign byte array in, a
        ''' CancelaResponse back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelaCFDiSigned(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal sign() As Byte) As <System.Xml.Serialization.XmlElementAttribute("cancelaCFDiSignedReturn")> CancelaResponse
            ' Three values are passed: user, password, sign.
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
            ' This call returns at once. A failure to reach the service shows up later as Error in
            ' the cancelaCFDiSignedCompleted args.
            Me.InvokeAsync("cancelaCFDiSigned", New Object() {user, password, sign}, Me.cancelaCFDiSignedOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelaCFDiSignedOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelaCFDiSignedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelaCFDiSignedCompleted(Me, New cancelaCFDiSignedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes only identifiers. The uuid array becomes repeated uuid elements, and the
        ''' reply comes back as base64 bytes in getCfdiAckReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiAck(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String) As <System.Xml.Serialization.XmlElementAttribute("getCfdiAckReturn", DataType:="base64Binary")> Byte()
            ' Three values are passed: user, password, uuid. An empty or Nothing uuid array sends
            ' a request with no uuid elements at all.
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
            ' The uuid array reference goes into the argument array as it is, so its contents at
            ' send time are what get serialized.
            Me.InvokeAsync("getCfdiAck", New Object() {user, password, uuid}, Me.getCfdiAckOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiAckOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiAckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiAckCompleted(Me, New getCfdiAckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a bytes-in, bytes-out operation with the return element getCfdiReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdi(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getCfdiReturn", DataType:="base64Binary")> Byte()
            ' Three values are passed: user, password, file.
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
            ' This mirrors the blocking getCfdi call, with this operation's cached callback.
            Me.InvokeAsync("getCfdi", New Object() {user, password, file}, Me.getCfdiOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiCompleted(Me, New getCfdiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This adds rfc before the uuid array, four values in all. The reply is base64 bytes in
        ''' getCfdiFromUUIDReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCfdiFromUUID(ByVal user As String, ByVal password As String, ByVal rfc As String, <System.Xml.Serialization.XmlElementAttribute("uuid")> ByVal uuid() As String) As <System.Xml.Serialization.XmlElementAttribute("getCfdiFromUUIDReturn", DataType:="base64Binary")> Byte()
            ' The order is user, password, rfc, uuid. The array still turns into sibling uuid
            ' elements after rfc.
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
            ' The four values go in the same order as in the blocking function.
            Me.InvokeAsync("getCfdiFromUUID", New Object() {user, password, rfc, uuid}, Me.getCfdiFromUUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCfdiFromUUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCfdiFromUUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCfdiFromUUIDCompleted(Me, New getCfdiFromUUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The two Date parameters go out as xsd:dateTime text. The Kind of each value decides the
        ''' zone marker: a Utc date ends in Z, a Local one carries the machine's offset, and an
        ''' Unspecified one carries none.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function exportCfdi(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date) As <System.Xml.Serialization.XmlElementAttribute("exportCfdiReturn", DataType:="base64Binary")> Byte()
            ' Nothing checks the order of iniDate and endDate. Both are sent exactly as given.
            Dim results() As Object = Me.Invoke("exportCfdi", New Object() {user, password, rfc, iniDate, endDate})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub exportCfdiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date)
            Me.exportCfdiAsync(user, password, rfc, iniDate, endDate, Nothing)
        End Sub
        
        Public Overloads Sub exportCfdiAsync(ByVal user As String, ByVal password As String, ByVal rfc As String, ByVal iniDate As Date, ByVal endDate As Date, ByVal userState As Object)
            If (Me.exportCfdiOperationCompleted Is Nothing) Then
                Me.exportCfdiOperationCompleted = AddressOf Me.OnexportCfdiOperationCompleted
            End If
            ' Dates are value types, so both are always present in the request, even when left at
            ' their default value.
            Me.InvokeAsync("exportCfdi", New Object() {user, password, rfc, iniDate, endDate}, Me.exportCfdiOperationCompleted, userState)
        End Sub
        
        Private Sub OnexportCfdiOperationCompleted(ByVal arg As Object)
            If (Not (Me.exportCfdiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent exportCfdiCompleted(Me, New exportCfdiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same shape as getUUIDTest: bytes in, a plain String back in getUUIDReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUUID(ByVal user As String, ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal file() As Byte) As <System.Xml.Serialization.XmlElementAttribute("getUUIDReturn")> String
            ' Three values are passed: user, password, file.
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
            ' This path passes the same three values, and the String reply arrives through the
            ' getUUIDCompleted args.
            Me.InvokeAsync("getUUID", New Object() {user, password, file}, Me.getUUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.getUUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getUUIDCompleted(Me, New getUUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This sends the current password and the new one as plain string elements in one request.
        ''' The reply is a Boolean in changePasswordReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://cfdi.service.ediwinws.edicom.com", ResponseNamespace:="http://cfdi.service.ediwinws.edicom.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function changePassword(ByVal user As String, ByVal password As String, ByVal newPassword As String) As <System.Xml.Serialization.XmlElementAttribute("changePasswordReturn")> Boolean
            ' Three values are passed: user, password, newPassword. A newPassword of Nothing
            ' leaves its element out of the message.
            Dim results() As Object = Me.Invoke("changePassword", New Object() {user, password, newPassword})
            ' A missing return element reads as False, which cannot be told apart from a False
            ' reply.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub changePasswordAsync(ByVal user As String, ByVal password As String, ByVal newPassword As String)
            ' This forwards with a Nothing state, like every short overload.
            Me.changePasswordAsync(user, password, newPassword, Nothing)
        End Sub
        
        Public Overloads Sub changePasswordAsync(ByVal user As String, ByVal password As String, ByVal newPassword As String, ByVal userState As Object)
            If (Me.changePasswordOperationCompleted Is Nothing) Then
                Me.changePasswordOperationCompleted = AddressOf Me.OnchangePasswordOperationCompleted
            End If
            ' This path sends the same three strings as the blocking call.
            Me.InvokeAsync("changePassword", New Object() {user, password, newPassword}, Me.changePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnchangePasswordOperationCompleted(ByVal arg As Object)
            ' The check reads the backing field that VB generates for the changePasswordCompleted
            ' event.
            If (Not (Me.changePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent changePasswordCompleted(Me, New changePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This cancels only the pending background call started with the same userState, and that
        ''' call is then reported as cancelled. Calls started without a userState cannot be targeted
        ''' this way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Declaring it Public with Shadows makes the protected base method callable from
            ' outside. The body only forwards.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Local means the host name equals "localhost" in any letter case and the port is 1024 or
        ''' above. For example, localhost on port 8080 counts as local. Localhost on the default
        ''' port 80 does not, and neither does a numeric loopback address, because only the host
        ''' text is compared.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before any parsing, so an unset base Url never throws here.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' This throws UriFormatException for text that is not an absolute URI, whether it
            ' comes from the constructor or from the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other host or port falls through to False, so the Url setter treats that
            ' address as non-local.
            Return false
        End Function
    End Class
    
End Namespace
