' Sends order-information requests to a SOAP web service through a client proxy class built on
' SoapHttpClientProtocol, and defines the XML-serialized header, row and completion-argument types
' those calls use. CustomerOrderObj exposes four operations, each in three forms: a blocking call,
' a Begin/End pair around IAsyncResult, and an event-based Async call. The Async path caches a
' SendOrPostCallback per operation; on completion a private handler wraps the raw results in a
' typed event-args object and raises a public event. The CustomerOrderIDValue header travels with
' every operation. The Url and UseDefaultCredentials overrides together keep automatic default
' credentials only while the endpoint is a local address the caller has not overridden.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace OrderService

    ''' <summary>
    ''' The base protocol handles serialization, HTTP transport and async dispatch; this class only
    ''' declares the operations and their SOAP shape through attributes, which the base reads by
    ''' reflection.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CustomerOrderObj", [Namespace]:="urn:OrderInfoSvc")>  _
    Public Class CustomerOrderObj
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Backs the header that every operation sends; the SoapHeader attributes locate it by the
        ''' property name CustomerOrderIDValue, so renaming that property breaks header binding for
        ''' all calls.
        ''' </summary>
        Private customerOrderIDValueField As CustomerOrderID

        ''' <summary>
        ''' The completion delegates are created on the first Async call of their operation and then
        ''' reused, so repeated calls do not allocate new delegates.
        ''' </summary>
        Private Release_CustomerOrderOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTotalOrdersByDollarOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTotalOrdersByNumberOperationCompleted As System.Threading.SendOrPostCallback

        Private GetOrderDetailsOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once the caller has chosen credentials itself, or when the starting address was not
        ''' local; while it is false, the Url setter may switch default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' With the built-in address, IsLocalFileSystemWebService sees host localhost on port 8080,
        ''' which is at least 1024, so it returns true and default credentials are turned on.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Url = "http://localhost:8080/wsa/wsa1"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which sets the explicit flag to true, so
                ' the next line must run after it to mark the choice as automatic rather than the
                ' caller's.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' When the starting address is not local, the flag is set so that later Url
                ' changes never touch credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Set this before calling an operation; its value is serialized into the outgoing SOAP
        ''' header of each request.
        ''' </summary>
        Public Property CustomerOrderIDValue() As CustomerOrderID
            Get
                Return Me.customerOrderIDValueField
            End Get
            Set
                Me.customerOrderIDValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base Url so that moving the endpoint can undo credentials the constructor
        ''' enabled on its own.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' AndAlso short-circuits, so the new value is parsed only when the old URL was
                ' local and credentials were automatic; a malformed value throws from the Uri
                ' constructor before the assignment, and only in that case. Example: from
                ' localhost on port 8080 to a remote host on port 80, the three tests give true,
                ' true, true, and credentials are dropped.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is used here, not Me, so the explicit flag stays false and a later
                    ' move back to a local address is still treated as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned last because the test above reads the old address from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment through this property counts as the caller's choice, which stops the Url
        ''' setter from changing it afterward.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' These events fire only for the Async variants; the blocking and Begin/End forms report
        ''' through return values and exceptions instead.
        ''' </summary>
        Public Event Release_CustomerOrderCompleted As Release_CustomerOrderCompletedEventHandler

        Public Event GetTotalOrdersByDollarCompleted As GetTotalOrdersByDollarCompletedEventHandler

        Public Event GetTotalOrdersByNumberCompleted As GetTotalOrdersByNumberCompletedEventHandler

        Public Event GetOrderDetailsCompleted As GetOrderDetailsCompletedEventHandler

        ''' <summary>
        ''' Document/literal wrapped style with the given request and response namespaces; the first
        ''' argument is the SOAPAction value, and the header attribute makes the base send
        ''' CustomerOrderIDValue.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("CustomerOrderIDValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:CustomerOrder", ResponseNamespace:="urn:OrderInfoSvc:CustomerOrder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Release_CustomerOrder()
            ' The base looks up this method's attributes by the name string, so the string must
            ' match the method name exactly; the empty array means no body parameters, and any
            ' result is discarded.
            Me.Invoke("Release_CustomerOrder", New Object(-1) {})
        End Sub

        Public Function BeginRelease_CustomerOrder(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Each Begin call must be paired with the matching End call on the returned
            ' IAsyncResult; only End surfaces faults and results.
            Return Me.BeginInvoke("Release_CustomerOrder", New Object(-1) {}, callback, asyncState)
        End Function

        Public Sub EndRelease_CustomerOrder(ByVal asyncResult As System.IAsyncResult)
            ' Rethrows any SOAP fault or transport error raised during the call.
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub Release_CustomerOrderAsync()
            ' Passes Nothing as user state; that same state is what CancelAsync must receive to
            ' target this call.
            Me.Release_CustomerOrderAsync(Nothing)
        End Sub

        Public Overloads Sub Release_CustomerOrderAsync(ByVal userState As Object)
            If (Me.Release_CustomerOrderOperationCompleted Is Nothing) Then
                Me.Release_CustomerOrderOperationCompleted = AddressOf Me.OnRelease_CustomerOrderOperationCompleted
            End If
            ' Completion is posted through the callback to the context captured when the call
            ' starts, so the handler normally runs on the caller's synchronization context.
            Me.InvokeAsync("Release_CustomerOrder", New Object(-1) {}, Me.Release_CustomerOrderOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when the Async call finishes; if no handler is attached, the outcome, including any
        ''' error, is dropped without notice.
        ''' </summary>
        Private Sub OnRelease_CustomerOrderOperationCompleted(ByVal arg As Object)
            If (Not (Me.Release_CustomerOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs is enough because this operation returns no value.
                RaiseEvent Release_CustomerOrderCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A Threshold of Nothing is sent as a nil element because IsNullable is true; the reply's
        ''' value is read from the element named result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("CustomerOrderIDValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:CustomerOrder", ResponseNamespace:="urn:OrderInfoSvc:CustomerOrder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTotalOrdersByDollar(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Threshold As System.Nullable(Of Decimal)) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> System.Nullable(Of Decimal)
            ' The base returns one slot per return or out value; slot 0 holds the return value.
            Dim results() As Object = Me.Invoke("GetTotalOrdersByDollar", New Object() {Threshold})
            ' A nil result in the reply comes back as an empty Nullable rather than zero.
            Return CType(results(0),System.Nullable(Of Decimal))
        End Function

        Public Function BeginGetTotalOrdersByDollar(ByVal Threshold As System.Nullable(Of Decimal), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTotalOrdersByDollar", New Object() {Threshold}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Fails on the asyncResult of a different operation's Begin call; the result shape matches
        ''' GetTotalOrdersByDollar.
        ''' </summary>
        Public Function EndGetTotalOrdersByDollar(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Decimal)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Decimal))
        End Function

        Public Overloads Sub GetTotalOrdersByDollarAsync(ByVal Threshold As System.Nullable(Of Decimal))
            Me.GetTotalOrdersByDollarAsync(Threshold, Nothing)
        End Sub

        Public Overloads Sub GetTotalOrdersByDollarAsync(ByVal Threshold As System.Nullable(Of Decimal), ByVal userState As Object)
            If (Me.GetTotalOrdersByDollarOperationCompleted Is Nothing) Then
                Me.GetTotalOrdersByDollarOperationCompleted = AddressOf Me.OnGetTotalOrdersByDollarOperationCompleted
            End If
            ' The threshold is boxed into the argument array in the same order as the synchronous
            ' method's parameters, which the serializer relies on.
            Me.InvokeAsync("GetTotalOrdersByDollar", New Object() {Threshold}, Me.GetTotalOrdersByDollarOperationCompleted, userState)
        End Sub

        Private Sub OnGetTotalOrdersByDollarOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTotalOrdersByDollarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array is handed over unread; the event args unpack slot 0 only
                ' when Result is read.
                RaiseEvent GetTotalOrdersByDollarCompleted(Me, New GetTotalOrdersByDollarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends a Decimal threshold but receives an Integer count, so the two nullable types
        ''' differ between request and reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("CustomerOrderIDValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:CustomerOrder", ResponseNamespace:="urn:OrderInfoSvc:CustomerOrder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTotalOrdersByNumber(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Threshold As System.Nullable(Of Decimal)) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> System.Nullable(Of Integer)
            Dim results() As Object = Me.Invoke("GetTotalOrdersByNumber", New Object() {Threshold})
            ' As with the dollar total, a nil reply yields an empty Nullable(Of Integer).
            Return CType(results(0),System.Nullable(Of Integer))
        End Function

        Public Function BeginGetTotalOrdersByNumber(ByVal Threshold As System.Nullable(Of Decimal), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTotalOrdersByNumber", New Object() {Threshold}, callback, asyncState)
        End Function

        Public Function EndGetTotalOrdersByNumber(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Integer)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Integer))
        End Function

        Public Overloads Sub GetTotalOrdersByNumberAsync(ByVal Threshold As System.Nullable(Of Decimal))
            Me.GetTotalOrdersByNumberAsync(Threshold, Nothing)
        End Sub

        Public Overloads Sub GetTotalOrdersByNumberAsync(ByVal Threshold As System.Nullable(Of Decimal), ByVal userState As Object)
            If (Me.GetTotalOrdersByNumberOperationCompleted Is Nothing) Then
                Me.GetTotalOrdersByNumberOperationCompleted = AddressOf Me.OnGetTotalOrdersByNumberOperationCompleted
            End If
            ' Shares the same pattern as the dollar variant, with its own cached delegate so the
            ' two operations' completions never cross.
            Me.InvokeAsync("GetTotalOrdersByNumber", New Object() {Threshold}, Me.GetTotalOrdersByNumberOperationCompleted, userState)
        End Sub

        Private Sub OnGetTotalOrdersByNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTotalOrdersByNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wrapped in the Number-specific args, whose Result casts slot 0 to Nullable(Of
                ' Integer).
                RaiseEvent GetTotalOrdersByNumberCompleted(Me, New GetTotalOrdersByNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' OrderDetails is output only: the argument array sent is empty, so whatever array the
        ''' caller passes in is never transmitted and is replaced on return.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("CustomerOrderIDValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:CustomerOrder", ResponseNamespace:="urn:OrderInfoSvc:CustomerOrder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOrderDetails(<System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByRef OrderDetails() As OrderDetailsRow) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> String
            Dim results() As Object = Me.Invoke("GetOrderDetails", New Object(-1) {})
            ' Slot 1 holds the out parameter and slot 0 the return string; the response order
            ' fixes these indexes, so swapping them breaks both casts.
            OrderDetails = CType(results(1),OrderDetailsRow())
            ' The returned string comes from the result element and may be Nothing, since that
            ' element is nullable.
            Return CType(results(0),String)
        End Function

        Public Function BeginGetOrderDetails(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetOrderDetails", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Mirrors GetOrderDetails: the out array is assigned before the string is returned.
        ''' </summary>
        Public Function EndGetOrderDetails(ByVal asyncResult As System.IAsyncResult, ByRef OrderDetails() As OrderDetailsRow) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            OrderDetails = CType(results(1),OrderDetailsRow())
            Return CType(results(0),String)
        End Function

        Public Overloads Sub GetOrderDetailsAsync()
            Me.GetOrderDetailsAsync(Nothing)
        End Sub

        ''' <summary>
        ''' User state lets a caller tell overlapping GetOrderDetails calls apart in the completion
        ''' event and cancel one of them.
        ''' </summary>
        Public Overloads Sub GetOrderDetailsAsync(ByVal userState As Object)
            If (Me.GetOrderDetailsOperationCompleted Is Nothing) Then
                Me.GetOrderDetailsOperationCompleted = AddressOf Me.OnGetOrderDetailsOperationCompleted
            End If
            Me.InvokeAsync("GetOrderDetails", New Object(-1) {}, Me.GetOrderDetailsOperationCompleted, userState)
        End Sub

        Private Sub OnGetOrderDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetOrderDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args keep both slots, exposing the string as Result and the rows as
                ' OrderDetails.
                RaiseEvent GetOrderDetailsCompleted(Me, New GetOrderDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels a pending Async call identified by its user state; its completion handler then
        ''' reports Cancelled as true.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Returns true only when the host text is localhost in any letter case and the port is
        ''' 1024 or higher. Example: localhost on port 8080 gives true; localhost with no port uses
        ''' the HTTP default of 80 and gives false; a numeric loopback address gives false because
        ''' the host is compared as text.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing is treated as not local, so the Url setter's tests fail harmlessly
                ' before any parsing.
                Return false
            End If
            ' A relative or malformed address throws UriFormatException here rather than returning
            ' false.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' SOAP header with a single UUID string in the OrderInfo namespace; as an anonymous type with
    ''' an XmlRoot, it serializes as a top-level element named after the class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:OrderInfoSvc:OrderInfo"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OrderInfoSvc:OrderInfo", IsNullable:=false)>  _
    Public Class OrderInfoID
        Inherits System.Web.Services.Protocols.SoapHeader

        Private uUIDField As String

        Public Property UUID() As String
            Get
                Return Me.uUIDField
            End Get
            Set
                Me.uUIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One row of GetOrderDetails output; every property is nullable, and an empty value is written
    ''' and read as a nil element rather than being omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:OrderInfoSvc:CustomerOrder")>  _
    Public Class OrderDetailsRow

        Private orderNumField As System.Nullable(Of Integer)

        Private salesRepField As String

        Private orderDateField As System.Nullable(Of Date)

        Private shipDateField As System.Nullable(Of Date)

        Private totalDollarsField As System.Nullable(Of Decimal)

        Private orderStatusField As String

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> _
        Public Property OrderNum() As System.Nullable(Of Integer)
            Get
                Return Me.orderNumField
            End Get
            Set
                Me.orderNumField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> _
        Public Property SalesRep() As String
            Get
                Return Me.salesRepField
            End Get
            Set
                Me.salesRepField = value
            End Set
        End Property

        ''' <summary>
        ''' The xs:date type carries only the calendar date, so any time of day on this value is not
        ''' transmitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)> _
        Public Property OrderDate() As System.Nullable(Of Date)
            Get
                Return Me.orderDateField
            End Get
            Set
                Me.orderDateField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as xs:date in the same way as OrderDate; a missing ship date comes through as
        ''' an empty Nullable.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)> _
        Public Property ShipDate() As System.Nullable(Of Date)
            Get
                Return Me.shipDateField
            End Get
            Set
                Me.shipDateField = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal keeps monetary totals exact across serialization, unlike a floating-point type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> _
        Public Property TotalDollars() As System.Nullable(Of Decimal)
            Get
                Return Me.totalDollarsField
            End Get
            Set
                Me.totalDollarsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> _
        Public Property OrderStatus() As String
            Get
                Return Me.orderStatusField
            End Get
            Set
                Me.orderStatusField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The header type sent by CustomerOrderObj; its namespace matches the request namespace of the
    ''' operations, and UUID is its only content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:OrderInfoSvc:CustomerOrder"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:OrderInfoSvc:CustomerOrder", IsNullable:=false)>  _
    Public Class CustomerOrderID
        Inherits System.Web.Services.Protocols.SoapHeader

        Private uUIDField As String

        Public Property UUID() As String
            Get
                Return Me.uUIDField
            End Get
            Set
                Me.uUIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the raw results array from a completed call; Result checks the outcome first, so
    ''' reading it after a failure or cancellation throws instead of returning a stale value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreatePO_CustomerOrderCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in the same assembly can build these args with a results array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws InvalidOperationException if the call was cancelled, or
                ' TargetInvocationException wrapping the error if it failed; only otherwise is
                ' slot 0 read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Two result slots: the return string at 0 and a nullable customer number at 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property CustomerNumber() As System.Nullable(Of Integer)
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 is the out value; each accessor repeats the outcome check independently.
                Return CType(Me.results(1),System.Nullable(Of Integer))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same two-slot layout as AddCustomerCompletedEventArgs: the return string at 0 and the
    ''' customer number at 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FindCustomerByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property CustomerNumber() As System.Nullable(Of Integer)
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Nullable(Of Integer))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Slot 0 holds the return string and slot 1 the customer name, both read through the outcome
    ''' check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FindCustomerByNumCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property CustomerName() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Delivered by GetTotalOrdersByDollarCompleted; Result unpacks the single Decimal slot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTotalOrdersByDollarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Nullable(Of Decimal)
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Nullable(Of Decimal))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Delivered by GetTotalOrdersByNumberCompleted; Result unpacks an Integer even though the
    ''' request threshold was Decimal.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTotalOrdersByNumberCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Nullable(Of Integer)
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Nullable(Of Integer))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Delivered by GetOrderDetailsCompleted; it carries both the return string and the row array
    ''' from the same results array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetOrderDetailsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property OrderDetails() As OrderDetailsRow()
            Get
                Me.RaiseExceptionIfNecessary
                ' Same slot 1 as the synchronous out parameter; the array may be Nothing when the
                ' reply's container element is nil.
                Return CType(Me.results(1),OrderDetailsRow())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Release_CustomerOrderCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetTotalOrdersByDollarCompletedEventHandler(ByVal sender As Object, ByVal e As GetTotalOrdersByDollarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetTotalOrdersByNumberCompletedEventHandler(ByVal sender As Object, ByVal e As GetTotalOrdersByNumberCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetOrderDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetOrderDetailsCompletedEventArgs)
    
End Namespace
