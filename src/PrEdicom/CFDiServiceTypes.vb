''' <summary>
''' The types that the three CFDiService proxies exchange with the service: the cancellation
''' replies and, for each operation with an XxxAsync form, its Completed delegate and event
''' arguments. The root proxy and RetEdicom reach them through the project's import of this
''' namespace.
''' </summary>
Namespace PrEdicom

    ''' <summary>
    ''' Reply of cancelaCFDi, cancelaCFDiRetenciones and their Signed forms. ack is the base64
    ''' acuse, uuids the cancelled ones.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://cfdi.service.ediwinws.edicom.com")>  _
    Partial Public Class CancelaResponse

        ''' <summary>
        ''' Backing store for ack; it stays Nothing when a reply has no ack element, so check for
        ''' Nothing before decoding it.
        ''' </summary>
        Private ackField As String

        ''' <summary>
        ''' Backing store for text; like every field here it is Nothing until the serializer or a
        ''' caller sets it.
        ''' </summary>
        Private textField As String

        ''' <summary>
        ''' Nothing when a reply lists no UUIDs at all, rather than an empty array, so loops over
        ''' uuids need a null check first.
        ''' </summary>
        Private uuidsField As String()

        '''<remarks/>
        Public Property ack() As String
            Get
                ' The XML element name comes from the property name, so renaming ack would leave
                ' it unfilled when a reply is read.
                Return Me.ackField
            End Get
            Set
                ' Stores any value unchecked, empty strings and Nothing included.
                Me.ackField = value
            End Set
        End Property

        '''<remarks/>
        Public Property text() As String
            Get
                ' Returns the stored text unchanged; nothing is trimmed or decoded here.
                Return Me.textField
            End Get
            Set
                ' Plain assignment; a reply with no text element never sets it, leaving Nothing.
                Me.textField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("uuids")>  _
        Public Property uuids() As String()
            Get
                ' Returns the stored array itself, so changing an element through the result
                ' changes this object's array as well.
                Return Me.uuidsField
            End Get
            Set
                ' Because of XmlElementAttribute, each UUID is its own sibling uuids element with
                ' no wrapping element: two UUIDs read or write as two uuids elements side by side.
                ' Removing the attribute changes that XML shape.
                Me.uuidsField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Reply of cancelCFDiAsync and cancelCFDiSignedAsync: the request's acuse and status, and
    ''' the document's status in cancelQueryData.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://cfdi.service.ediwinws.edicom.com")>  _
    Partial Public Class CancelData

        ''' <summary>
        ''' Acuse of the cancellation request, held as the reply sends it; Nothing when absent.
        ''' </summary>
        Private ackField As String

        ''' <summary>
        ''' Status of the request itself, apart from cancelQueryData.status, which describes the
        ''' document; nothing here keeps the two in step.
        ''' </summary>
        Private statusField As String

        ''' <summary>
        ''' Kept as text, not a number, so leading zeros or spaces survive and comparisons must be
        ''' string comparisons.
        ''' </summary>
        Private statusCodeField As String

        ''' <summary>
        ''' UUID the request refers to; nothing checks it against the UUID that was sent.
        ''' </summary>
        Private uuidField As String

        ''' <summary>
        ''' Nested reply part; Nothing when no cancelQueryData element arrives, so read
        ''' cancelQueryData.status only after a null check.
        ''' </summary>
        Private cancelQueryDataField As CancelQueryData

        '''<remarks/>
        Public Property ack() As String
            Get
                ' Returns the stored acuse without any conversion.
                Return Me.ackField
            End Get
            Set
                Me.ackField = value
            End Set
        End Property

        '''<remarks/>
        Public Property status() As String
            Get
                Return Me.statusField
            End Get
            Set
                ' Accepted as is; no rule ties status to statusCode inside this class.
                Me.statusField = value
            End Set
        End Property

        '''<remarks/>
        Public Property statusCode() As String
            Get
                Return Me.statusCodeField
            End Get
            Set
                ' Any text, or Nothing, is kept; no parsing takes place.
                Me.statusCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property uuid() As String
            Get
                Return Me.uuidField
            End Get
            Set
                ' Stored unvalidated; its format is not checked here.
                Me.uuidField = value
            End Set
        End Property

        '''<remarks/>
        Public Property cancelQueryData() As CancelQueryData
            Get
                ' Returns the same CancelQueryData instance each time, so changes made through it
                ' are seen by every reader of this CancelData.
                Return Me.cancelQueryDataField
            End Get
            Set
                ' Replaces the nested reference; setting Nothing drops the document status
                ' entirely.
                Me.cancelQueryDataField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Reply of getCFDiStatus: the document's status and its cancellation status.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://cfdi.service.ediwinws.edicom.com")>  _
    Partial Public Class CancelQueryData

        ''' <summary>
        ''' Document status as text; this class is both the Result of
        ''' getCFDiStatusCompletedEventArgs and the nested part of CancelData.
        ''' </summary>
        Private statusField As String

        ''' <summary>
        ''' Code held as text; compare it with string equality, since no numeric form exists here.
        ''' </summary>
        Private statusCodeField As String

        ''' <summary>
        ''' Text rather than Boolean, so the raw value reaches callers unconverted and must be
        ''' tested as a string.
        ''' </summary>
        Private isCancelableField As String

        ''' <summary>
        ''' Cancellation status, kept separate from status; an absent element leaves Nothing.
        ''' </summary>
        Private cancelStatusField As String

        '''<remarks/>
        Public Property status() As String
            Get
                Return Me.statusField
            End Get
            Set
                ' Any string is kept; nothing restricts it to a known set of statuses.
                Me.statusField = value
            End Set
        End Property

        '''<remarks/>
        Public Property statusCode() As String
            Get
                Return Me.statusCodeField
            End Get
            Set
                Me.statusCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property isCancelable() As String
            Get
                ' Returns the raw text; a caller expecting True or False must convert it and
                ' handle any other text.
                Return Me.isCancelableField
            End Get
            Set
                Me.isCancelableField = value
            End Set
        End Property

        '''<remarks/>
        Public Property cancelStatus() As String
            Get
                Return Me.cancelStatusField
            End Get
            Set
                ' Plain assignment with no check against isCancelable or status.
                Me.cancelStatusField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getUUIDCompletedEventHandler(ByVal sender As Object, ByVal e As getUUIDCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getUUIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw return values of the call; only element 0, the String result, is ever read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend restricts construction to this assembly; exception, cancelled and userState go to
        ''' the base class, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is stored without copying or checking, so an empty or Nothing
            ' array fails only later, when Result indexes it.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws rather than returning when the call failed (TargetInvocationException
                ' wrapping Error) or was cancelled (InvalidOperationException); check Error and
                ' Cancelled first to avoid that.
                Me.RaiseExceptionIfNecessary
                ' CType to String gives Nothing when element 0 is Nothing and throws
                ' InvalidCastException when it holds something else.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub changePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As changePasswordCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class changePasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' One slot again; index 0 holds the Boolean outcome.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Same guard: a failed or cancelled call throws here before results is touched.
                Me.RaiseExceptionIfNecessary
                ' Visual Basic converts Nothing to False, so a missing value reads the same as a
                ' False reply.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCfdiCompletedEventHandler(ByVal sender As Object, ByVal e As getCfdiCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getCfdiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Index 0 holds the byte-array result.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored by reference, so the caller keeps access to the same array after
            ' construction.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' Guard first; without it a failed call would be indexed as if it had succeeded.
                Me.RaiseExceptionIfNecessary
                ' The cast keeps the same array object; every reader of Result shares it, so
                ' writing into it affects all of them.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub cancelaCFDiSignedCompletedEventHandler(ByVal sender As Object, ByVal e As cancelaCFDiSignedCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelaCFDiSignedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Index 0 holds a CancelaResponse for the signed cancellation call.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As CancelaResponse
            Get
                ' Throws for an error or cancellation; only a completed call reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' The CancelaResponse may have ack, text and uuids each set to Nothing, so test
                ' the fields before use.
                Return CType(Me.results(0),CancelaResponse)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCfdiAckCompletedEventHandler(ByVal sender As Object, ByVal e As getCfdiAckCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getCfdiAckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Receives the raw results plus the completion state; none of the arguments is validated.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' Reading Result on a cancelled call raises InvalidOperationException even when
                ' results holds a value.
                Me.RaiseExceptionIfNecessary
                ' A Byte() cast lets Nothing stay Nothing, so callers can still tell it apart from
                ' a zero-length array.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getTimbreCfdiTestCompletedEventHandler(ByVal sender As Object, ByVal e As getTimbreCfdiTestCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getTimbreCfdiTestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Result store for getTimbreCfdiTest; element 0 is the byte array.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assigned once here and never changed afterwards, since no member writes results
            ' again.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Throws InvalidCastException if element 0 is not a byte array, and
                ' IndexOutOfRangeException if results is empty.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCfdiTestCompletedEventHandler(ByVal sender As Object, ByVal e As getCfdiTestCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getCfdiTestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Only code in this assembly can build these arguments; code elsewhere just reads them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' Each read of Result re-runs the guard, so reading it twice on a failed call
                ' throws twice.
                Me.RaiseExceptionIfNecessary
                ' No copy is made per read; two reads return the same array.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCfdiRetencionesTestCompletedEventHandler(ByVal sender As Object, ByVal e As getCfdiRetencionesTestCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getCfdiRetencionesTestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same single-slot layout, with a byte array at index 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' With Error set, the guard throws TargetInvocationException whose InnerException
                ' is the original failure; inspect InnerException for the real cause.
                Me.RaiseExceptionIfNecessary
                ' Reached only after the guard passes.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getTimbreCfdiRetencionesTestCompletedEventHandler(ByVal sender As Object, ByVal e As getTimbreCfdiRetencionesTestCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getTimbreCfdiRetencionesTestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' MyBase.New must come first in a Visual Basic constructor, so the completion state exists
        ''' before results is stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' The base checks Error before Cancelled, so a call that both failed and was
                ' cancelled reports the failure.
                Me.RaiseExceptionIfNecessary
                ' Returns element 0 as Byte(); any further elements are ignored.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getTimbreCfdiCompletedEventHandler(ByVal sender As Object, ByVal e As getTimbreCfdiCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getTimbreCfdiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the raw results for getTimbreCfdi; it is private, so Result is the only way to
        ''' reach them.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' To read the bytes without this guard throwing, test that e.Error Is Nothing and
                ' e.Cancelled is False first.
                Me.RaiseExceptionIfNecessary
                ' The conversion is a reference cast; no bytes are copied or re-encoded.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getUUIDTestCompletedEventHandler(ByVal sender As Object, ByVal e As getUUIDTestCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getUUIDTestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Element 0 carries a String, as it does for getUUID.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The stored array is shared with whoever passed it in; a later change to its element
            ' 0 shows up in Result.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Same String rule: Nothing passes through, and any other type raises
                ' InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getTimbreCfdiRetencionesCompletedEventHandler(ByVal sender As Object, ByVal e As getTimbreCfdiRetencionesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getTimbreCfdiRetencionesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Byte-array result at index 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' The guard throws even when results holds a value, so a cancelled call never
                ' yields bytes here.
                Me.RaiseExceptionIfNecessary
                ' An empty results array throws IndexOutOfRangeException here, not a conversion
                ' error.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub cancelaCFDiCompletedEventHandler(ByVal sender As Object, ByVal e As cancelaCFDiCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelaCFDiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Index 0 holds a CancelaResponse, the same reply type used by the Signed and Retenciones
        ''' cancellations.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As CancelaResponse
            Get
                ' Throws before the cast when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Returns the reply object itself; its uuids array is shared, not copied.
                Return CType(Me.results(0),CancelaResponse)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCfdiFromUUIDCompletedEventHandler(ByVal sender As Object, ByVal e As getCfdiFromUUIDCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getCfdiFromUUIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Byte-array result stored at index 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The reference is kept as passed; nothing in the class replaces it.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' Same guard as elsewhere: Error, then Cancelled, then the value.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element yields Nothing, so check the result before reading its Length.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCfdiRetencionesCompletedEventHandler(ByVal sender As Object, ByVal e As getCfdiRetencionesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getCfdiRetencionesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The body follows the same order as every event-argument class here: base state first,
        ''' then the array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' An element holding a String instead of Byte() fails with InvalidCastException;
                ' no text-to-bytes conversion takes place.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub exportCfdiCompletedEventHandler(ByVal sender As Object, ByVal e As exportCfdiCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class exportCfdiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw results; index 0 holds a byte array.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' An exception thrown here propagates out of whatever handler reads Result, so
                ' handle Error before reading.
                Me.RaiseExceptionIfNecessary
                ' Returns the stored array reference, not a copy.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub cancelaCFDiRetencionesCompletedEventHandler(ByVal sender As Object, ByVal e As cancelaCFDiRetencionesCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelaCFDiRetencionesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Index 0 holds a CancelaResponse.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As CancelaResponse
            Get
                ' Failure or cancellation throws here instead of returning a reply.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element gives Nothing, so test the result before reading ack.
                Return CType(Me.results(0),CancelaResponse)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub cancelaCFDiRetencionesSignedCompletedEventHandler(ByVal sender As Object, ByVal e As cancelaCFDiRetencionesSignedCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelaCFDiRetencionesSignedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As CancelaResponse
            Get
                ' The same guard applies; only a completed call gets past it.
                Me.RaiseExceptionIfNecessary
                ' CancelaResponse is also what the cancelaCFDiRetenciones form returns, so one
                ' routine can handle both replies.
                Return CType(Me.results(0),CancelaResponse)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub cancelCFDiAsyncCompletedEventHandler(ByVal sender As Object, ByVal e As cancelCFDiAsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelCFDiAsyncCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Index 0 holds a CancelData, not a CancelaResponse: this operation answers with status
        ''' and nested query data instead of a UUID list.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As CancelData
            Get
                ' Throws for failure or cancellation before the CancelData is read.
                Me.RaiseExceptionIfNecessary
                ' The returned CancelData may carry Nothing in cancelQueryData, so check it before
                ' reading the document status.
                Return CType(Me.results(0),CancelData)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getCFDiStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getCFDiStatusCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getCFDiStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Index 0 holds a CancelQueryData.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As CancelQueryData
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the CancelQueryData directly; isCancelable and the other fields are all
                ' text.
                Return CType(Me.results(0),CancelQueryData)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub cancelCFDiSignedAsyncCompletedEventHandler(ByVal sender As Object, ByVal e As cancelCFDiSignedAsyncCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelCFDiSignedAsyncCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Its result type, CancelData, is the same one cancelCFDiAsync returns.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As CancelData
            Get
                ' A failed signed request surfaces here as a TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Reads element 0 as CancelData; throws InvalidCastException if the element holds
                ' another type.
                Return CType(Me.results(0),CancelData)
            End Get
        End Property
    End Class

End Namespace
