' A SOAP client for an order-information service exposes each remote operation three ways: a
' blocking call, a Begin/End pair, and an Async overload that reports through a Completed event.
' All three routes hand the operation name and an argument array to the base class, which builds
' the message from the method's SOAP attributes and posts it to Url. Connect_OrderInfo receives an
' OrderInfoID header into OrderInfoIDValue, and every other operation sends that value back, so
' the property holds the session across calls. CreatePO_CustomerOrder also receives a
' CustomerOrderID header into CustomerOrderIDValue. Url and UseDefaultCredentials are shadowed so
' that leaving a local endpoint drops default credentials unless the caller set them.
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
    ''' Inheriting SoapHttpClientProtocol supplies Invoke, BeginInvoke, EndInvoke, InvokeAsync and
    ''' CancelAsync, which find each method's SOAP attributes by the operation name passed in, so
    ''' that string must match the method name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="OrderInfoObj", [Namespace]:="urn:OrderInfoSvc")>  _
    Public Class OrderInfoObj
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for the session header: written by the framework from the
        ''' Connect_OrderInfo response (Direction Out), then sent in the request of
        ''' Release_OrderInfo, CreatePO_CustomerOrder, AddCustomer and both FindCustomer operations,
        ''' whose header attributes use the default direction.
        ''' </summary>
        Private orderInfoIDValueField As OrderInfoID
        
        ''' <summary>
        ''' Completion delegates like this one start as Nothing and are created on the first Async
        ''' call of their operation, then reused by later calls.
        ''' </summary>
        Private Connect_OrderInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Release_OrderInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled only from the CreatePO_CustomerOrder response header; no operation here sends it
        ''' back to the server.
        ''' </summary>
        Private customerOrderIDValueField As CustomerOrderID
        
        Private CreatePO_CustomerOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindCustomerByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindCustomerByNumOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor itself chose default credentials for a local endpoint;
        ''' while it stays False, the Url setter may switch default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The Url assignment below goes through the shadowed setter, so its credential check
            ' runs against the base URL as it stands before the first assignment.
            MyBase.New
            Me.Url = "http://localhost:8080/wsa/wsa1"
            ' The built-in endpoint is on localhost with a port of 1024 or more, so this branch is
            ' taken unless the check changes.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed property, which sets the flag to True,
                ' so the next line must come after it; in the other order the flag would stay True
                ' and a later Url change would never reset the credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint counts as an explicit choice, so later Url changes
                ' leave the credentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The header attributes name this property as a string, so renaming it requires the same
        ''' change in every SoapHeaderAttribute that refers to it.
        ''' </summary>
        Public Property OrderInfoIDValue() As OrderInfoID
            Get
                Return Me.orderInfoIDValueField
            End Get
            Set
                Me.orderInfoIDValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Named by the Out header on CreatePO_CustomerOrder; the framework sets it when that
        ''' response arrives.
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
        ''' The check compares the old base URL with the new value before storing it. Moving from a
        ''' local URL to a remote one with the flag False turns default credentials off; local to
        ''' local, remote to anything, or any move after an explicit credential setting leaves them
        ''' unchanged.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' IsLocalFileSystemWebService builds a Uri from both URLs, so a relative or
                ' malformed value raises a UriFormatException here and the new URL is not stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, True or False, marks the choice as explicit, after which the Url setter
        ''' never changes it.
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
        
        '''<remarks/>
        Public Event Connect_OrderInfoCompleted As Connect_OrderInfoCompletedEventHandler
        
        '''<remarks/>
        Public Event Release_OrderInfoCompleted As Release_OrderInfoCompletedEventHandler
        
        '''<remarks/>
        Public Event CreatePO_CustomerOrderCompleted As CreatePO_CustomerOrderCompletedEventHandler
        
        '''<remarks/>
        Public Event AddCustomerCompleted As AddCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event FindCustomerByNameCompleted As FindCustomerByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event FindCustomerByNumCompleted As FindCustomerByNumCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:OrderInfo", ResponseNamespace:="urn:OrderInfoSvc:OrderInfo", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("OrderInfoIDValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Sub Connect_OrderInfo(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal userId As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal appServerInfo As String)
            ' Arguments go in the declared parameter order; IsNullable makes a Nothing argument
            ' travel as a nil element rather than being left out. There is no return value, and
            ' the OrderInfoID reply header lands in OrderInfoIDValue; a SOAP fault surfaces as an
            ' exception from Invoke.
            Me.Invoke("Connect_OrderInfo", New Object() {userId, password, appServerInfo})
        End Sub
        
        '''<remarks/>
        Public Function BeginConnect_OrderInfo(ByVal userId As String, ByVal password As String, ByVal appServerInfo As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The reply header is applied when EndConnect_OrderInfo completes the call, so
            ' OrderInfoIDValue is not set before then.
            Return Me.BeginInvoke("Connect_OrderInfo", New Object() {userId, password, appServerInfo}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Sub EndConnect_OrderInfo(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Connect_OrderInfoAsync(ByVal userId As String, ByVal password As String, ByVal appServerInfo As String)
            ' Passes Nothing as the user state, so this call cannot be singled out later through
            ' CancelAsync.
            Me.Connect_OrderInfoAsync(userId, password, appServerInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Connect_OrderInfoAsync(ByVal userId As String, ByVal password As String, ByVal appServerInfo As String, ByVal userState As Object)
            ' Lazy creation keeps one delegate per operation instead of allocating one on every
            ' call.
            If (Me.Connect_OrderInfoOperationCompleted Is Nothing) Then
                Me.Connect_OrderInfoOperationCompleted = AddressOf Me.OnConnect_OrderInfoOperationCompleted
            End If
            Me.InvokeAsync("Connect_OrderInfo", New Object() {userId, password, appServerInfo}, Me.Connect_OrderInfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs through the SendOrPostCallback handed to InvokeAsync, with the
        ''' InvokeCompletedEventArgs for the finished call as its argument.
        ''' </summary>
        Private Sub OnConnect_OrderInfoOperationCompleted(ByVal arg As Object)
            ' Connect_OrderInfoCompletedEvent is the backing field the language creates for the
            ' event; when no handler is attached, the outcome, including any error, is dropped.
            If (Not (Me.Connect_OrderInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The operation returns nothing, so only the error, cancel flag and user state are
                ' passed on, in the plain AsyncCompletedEventArgs.
                RaiseEvent Connect_OrderInfoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:OrderInfo", ResponseNamespace:="urn:OrderInfoSvc:OrderInfo", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("OrderInfoIDValue")>  _
        Public Sub Release_OrderInfo()
            ' An array with upper bound -1 has zero elements: the operation takes no body
            ' parameters and sends only the OrderInfoID header.
            Me.Invoke("Release_OrderInfo", New Object(-1) {})
        End Sub
        
        '''<remarks/>
        Public Function BeginRelease_OrderInfo(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Release_OrderInfo", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Sub EndRelease_OrderInfo(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Release_OrderInfoAsync()
            Me.Release_OrderInfoAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Release_OrderInfoAsync(ByVal userState As Object)
            If (Me.Release_OrderInfoOperationCompleted Is Nothing) Then
                Me.Release_OrderInfoOperationCompleted = AddressOf Me.OnRelease_OrderInfoOperationCompleted
            End If
            ' Same lazy-delegate path as Connect_OrderInfoAsync, with an empty argument array.
            Me.InvokeAsync("Release_OrderInfo", New Object(-1) {}, Me.Release_OrderInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnRelease_OrderInfoOperationCompleted(ByVal arg As Object)
            ' With no handler attached, a failed release goes unreported.
            If (Not (Me.Release_OrderInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Release_OrderInfoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:OrderInfo", ResponseNamespace:="urn:OrderInfoSvc:OrderInfo", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("OrderInfoIDValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("CustomerOrderIDValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CreatePO_CustomerOrder(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal custNum As System.Nullable(Of Integer)) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> String
            ' custNum is nullable, so Nothing is sent as a nil element. results(0) is the element
            ' named result; the OrderInfoID header goes out and the CustomerOrderID header comes
            ' back into CustomerOrderIDValue.
            Dim results() As Object = Me.Invoke("CreatePO_CustomerOrder", New Object() {custNum})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginCreatePO_CustomerOrder(ByVal custNum As System.Nullable(Of Integer), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The CustomerOrderID header and the result string are only available after
            ' EndCreatePO_CustomerOrder.
            Return Me.BeginInvoke("CreatePO_CustomerOrder", New Object() {custNum}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreatePO_CustomerOrder(ByVal asyncResult As System.IAsyncResult) As String
            ' Takes the same slot as the blocking call: index 0 holds the result string.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreatePO_CustomerOrderAsync(ByVal custNum As System.Nullable(Of Integer))
            Me.CreatePO_CustomerOrderAsync(custNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreatePO_CustomerOrderAsync(ByVal custNum As System.Nullable(Of Integer), ByVal userState As Object)
            If (Me.CreatePO_CustomerOrderOperationCompleted Is Nothing) Then
                Me.CreatePO_CustomerOrderOperationCompleted = AddressOf Me.OnCreatePO_CustomerOrderOperationCompleted
            End If
            ' The result string reaches subscribers through
            ' CreatePO_CustomerOrderCompletedEventArgs, built from the whole results array.
            Me.InvokeAsync("CreatePO_CustomerOrder", New Object() {custNum}, Me.CreatePO_CustomerOrderOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreatePO_CustomerOrderOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreatePO_CustomerOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The full Results array is handed over, and the result string is read from it by
                ' the event args type.
                RaiseEvent CreatePO_CustomerOrderCompleted(Me, New CreatePO_CustomerOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:OrderInfo", ResponseNamespace:="urn:OrderInfoSvc:OrderInfo", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("OrderInfoIDValue")>  _
        Public Function AddCustomer(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal NAME As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal phone As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal email As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByRef CustomerNumber As System.Nullable(Of Integer)) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> String
            ' Only the three input values are sent; CustomerNumber is output only, so whatever it
            ' held on entry is never transmitted. Replies come back as return value then outputs:
            ' a results array of a text value and 42 gives CustomerNumber = 42 and returns the
            ' text.
            Dim results() As Object = Me.Invoke("AddCustomer", New Object() {NAME, phone, email})
            ' CType to Nullable(Of Integer) turns a nil reply element, held as Nothing, into a
            ' Nullable without a value instead of failing.
            CustomerNumber = CType(results(1),System.Nullable(Of Integer))
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginAddCustomer(ByVal NAME As String, ByVal phone As String, ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin side takes only the inputs; the customer number is delivered later through
            ' EndAddCustomer's ByRef parameter.
            Return Me.BeginInvoke("AddCustomer", New Object() {NAME, phone, email}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndAddCustomer(ByVal asyncResult As System.IAsyncResult, ByRef CustomerNumber As System.Nullable(Of Integer)) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same index layout as the blocking call: 1 for the customer number, 0 for the result.
            CustomerNumber = CType(results(1),System.Nullable(Of Integer))
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddCustomerAsync(ByVal NAME As String, ByVal phone As String, ByVal email As String)
            Me.AddCustomerAsync(NAME, phone, email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddCustomerAsync(ByVal NAME As String, ByVal phone As String, ByVal email As String, ByVal userState As Object)
            If (Me.AddCustomerOperationCompleted Is Nothing) Then
                Me.AddCustomerOperationCompleted = AddressOf Me.OnAddCustomerOperationCompleted
            End If
            ' Subscribers read the customer number and result from AddCustomerCompletedEventArgs,
            ' which receives the same two-slot results array.
            Me.InvokeAsync("AddCustomer", New Object() {NAME, phone, email}, Me.AddCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddCustomerOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps index 0 as the result string and index 1 as the customer number.
                RaiseEvent AddCustomerCompleted(Me, New AddCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:OrderInfo", ResponseNamespace:="urn:OrderInfoSvc:OrderInfo", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("OrderInfoIDValue")>  _
        Public Function FindCustomerByName(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal NAME As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByRef CustomerNumber As System.Nullable(Of Integer)) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> String
            ' NAME is the only input; CustomerNumber is output only and is overwritten from
            ' results(1) even when the reply carries a nil value.
            Dim results() As Object = Me.Invoke("FindCustomerByName", New Object() {NAME})
            CustomerNumber = CType(results(1),System.Nullable(Of Integer))
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginFindCustomerByName(ByVal NAME As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The matching customer number is read back through EndFindCustomerByName.
            Return Me.BeginInvoke("FindCustomerByName", New Object() {NAME}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFindCustomerByName(ByVal asyncResult As System.IAsyncResult, ByRef CustomerNumber As System.Nullable(Of Integer)) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' A nil number in the reply yields a Nullable without a value, which callers should
            ' check before use.
            CustomerNumber = CType(results(1),System.Nullable(Of Integer))
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FindCustomerByNameAsync(ByVal NAME As String)
            Me.FindCustomerByNameAsync(NAME, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FindCustomerByNameAsync(ByVal NAME As String, ByVal userState As Object)
            If (Me.FindCustomerByNameOperationCompleted Is Nothing) Then
                Me.FindCustomerByNameOperationCompleted = AddressOf Me.OnFindCustomerByNameOperationCompleted
            End If
            ' The event args built on completion hold the number at index 1 and the result at
            ' index 0.
            Me.InvokeAsync("FindCustomerByName", New Object() {NAME}, Me.FindCustomerByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindCustomerByNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.FindCustomerByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindCustomerByNameCompleted(Me, New FindCustomerByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:services-progress-com:samples:OrderInfo", RequestNamespace:="urn:OrderInfoSvc:OrderInfo", ResponseNamespace:="urn:OrderInfoSvc:OrderInfo", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("OrderInfoIDValue")>  _
        Public Function FindCustomerByNum(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CustomerNumber As System.Nullable(Of Integer), <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByRef CustomerName As String) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> String
            ' The reverse of FindCustomerByName: the number goes in and the name comes back in
            ' results(1), which may be Nothing when the reply element is nil.
            Dim results() As Object = Me.Invoke("FindCustomerByNum", New Object() {CustomerNumber})
            CustomerName = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginFindCustomerByNum(ByVal CustomerNumber As System.Nullable(Of Integer), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The customer name comes back through EndFindCustomerByNum's ByRef parameter.
            Return Me.BeginInvoke("FindCustomerByNum", New Object() {CustomerNumber}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFindCustomerByNum(ByVal asyncResult As System.IAsyncResult, ByRef CustomerName As String) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Index 1 is the customer name and index 0 the result string, matching the blocking
            ' call.
            CustomerName = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FindCustomerByNumAsync(ByVal CustomerNumber As System.Nullable(Of Integer))
            Me.FindCustomerByNumAsync(CustomerNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FindCustomerByNumAsync(ByVal CustomerNumber As System.Nullable(Of Integer), ByVal userState As Object)
            If (Me.FindCustomerByNumOperationCompleted Is Nothing) Then
                Me.FindCustomerByNumOperationCompleted = AddressOf Me.OnFindCustomerByNumOperationCompleted
            End If
            ' Completion goes through OnFindCustomerByNumOperationCompleted, which wraps the
            ' two-slot results array.
            Me.InvokeAsync("FindCustomerByNum", New Object() {CustomerNumber}, Me.FindCustomerByNumOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindCustomerByNumOperationCompleted(ByVal arg As Object)
            If (Not (Me.FindCustomerByNumCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindCustomerByNumCompleted(Me, New FindCustomerByNumCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which matches the pending call by the userState object
            ' given to an Async overload, so calls started with Nothing cannot be targeted here.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only when the host is localhost in any letter case and the port is 1024 or
        ''' above; other loopback forms, such as a numeric address, return False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing URL counts as non-local, so the constructor's first setter pass and
                ' unset URLs never trigger the credential reset.
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port falls back to the scheme default when no port is written: localhost with no
            ' port under http gives 80, which is below 1024 and returns False, while the same host
            ' on port 8080 returns True.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Connect_OrderInfoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Release_OrderInfoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CreatePO_CustomerOrderCompletedEventHandler(ByVal sender As Object, ByVal e As CreatePO_CustomerOrderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AddCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As AddCustomerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub FindCustomerByNameCompletedEventHandler(ByVal sender As Object, ByVal e As FindCustomerByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub FindCustomerByNumCompletedEventHandler(ByVal sender As Object, ByVal e As FindCustomerByNumCompletedEventArgs)
    
End Namespace
