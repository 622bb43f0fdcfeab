' A SOAP client for one remote operation, DynTT, which sends a single XML element and returns a
' string result along with an output XML element. Callers can use the blocking call, the Begin/End
' pair, or DynTTAsync. DynTTAsync sends its completion through OnDynTTOperationCompleted to the
' DynTTCompleted event, which carries a DynTTCompletedEventArgs. The Url and UseDefaultCredentials
' properties share a flag that records whether credentials were chosen explicitly. While that flag
' is unset, a localhost endpoint on a port of 1024 or above turns default credentials on, and
' moving Url away from such an endpoint turns them off.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DynTTSrvc
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DynTTObj", [Namespace]:="urn:DynTTSvc")>  _
    Public Class DynTTService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first DynTTAsync call and reused for every later call.
        ''' </summary>
        Private DynTTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by the UseDefaultCredentials setter. The Url setter reads it to decide whether it
        ''' may reset credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' localhost on port 8080 passes the check below (8080 ≥ 1024), so a new proxy starts
            ' with default credentials on.
            Me.Url = "http://localhost:8080/wsa/wsa1"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The setter call just above set the flag to true, so it is reset here to mark
                ' those credentials as automatic rather than caller-chosen.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three hold: the old URL was local, the
                ' caller never set credentials, and the new URL is not local. For example, moving
                ' from localhost:8080 to a remote host turns them off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once set, the flag stays true, so later Url changes leave the caller's choice
                ' alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event DynTTCompleted As DynTTCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:DynTTSvc:DynTT", ResponseNamespace:="urn:DynTTSvc:DynTT", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DynTT(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tthIN As System.Xml.XmlElement, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByRef tthOUT As System.Xml.XmlElement) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> String
            ' Only tthIN is sent. Index 0 of the reply holds the return value and index 1 holds
            ' the ByRef tthOUT value.
            Dim results() As Object = Me.Invoke("DynTT", New Object() {tthIN})
            tthOUT = CType(results(1),System.Xml.XmlElement)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginDynTT(ByVal tthIN As System.Xml.XmlElement, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DynTT", New Object() {tthIN}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDynTT(ByVal asyncResult As System.IAsyncResult, ByRef tthOUT As System.Xml.XmlElement) As String
            ' EndInvoke gives back the same two-slot array as Invoke, so the same indexes apply.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            tthOUT = CType(results(1),System.Xml.XmlElement)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DynTTAsync(ByVal tthIN As System.Xml.XmlElement)
            Me.DynTTAsync(tthIN, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DynTTAsync(ByVal tthIN As System.Xml.XmlElement, ByVal userState As Object)
            If (Me.DynTTOperationCompleted Is Nothing) Then
                Me.DynTTOperationCompleted = AddressOf Me.OnDynTTOperationCompleted
            End If
            ' userState is handed back in the completion event, and CancelAsync uses it to pick
            ' out this call.
            Me.InvokeAsync("DynTT", New Object() {tthIN}, Me.DynTTOperationCompleted, userState)
        End Sub
        
        Private Sub OnDynTTOperationCompleted(ByVal arg As Object)
            ' DynTTCompletedEvent is the event's backing delegate. If no handler is attached, the
            ' completion is dropped without building event args.
            If (Not (Me.DynTTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DynTTCompleted(Me, New DynTTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns true only for a URL whose host matches "localhost" in any letter case and whose
        ''' port is 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns false here, before it can reach the Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws on a string it cannot parse as an absolute URI, and the
            ' exception goes up to the caller.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DynTTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Expects results in the same order as Invoke: index 0 is the result string and index 1 is
        ''' tthOUT.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so results is never read after an
                ' unsuccessful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property tthOUT() As System.Xml.XmlElement
            Get
                Me.RaiseExceptionIfNecessary
                ' Uses the same index as tthOUT in the synchronous DynTT call.
                Return CType(Me.results(1),System.Xml.XmlElement)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DynTTCompletedEventHandler(ByVal sender As Object, ByVal e As DynTTCompletedEventArgs)
    
End Namespace
