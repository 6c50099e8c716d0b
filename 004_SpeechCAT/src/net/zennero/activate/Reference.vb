Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.zennero.activate
    
    ''' <summary>
    ''' SOAP client for the key-activation service: the blocking methods return the server's string
    ''' directly, while the Async methods return at once and report through the matching Completed
    ''' event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ZENREMEXRegisterSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class ZENREMEXRegister
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first AuthenticateKeyAsync call and then reused for every later call.
        ''' </summary>
        Private AuthenticateKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AuthenticateKeyWithCustOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while UseDefaultCredentials was switched on automatically for a localhost
        ''' service, which lets the Url setter switch it off again when the address moves to another
        ''' host.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter while MyBase.Url is still Nothing, so
            ' IsLocalFileSystemWebService returns False there and the credentials are not changed
            ' at this step.
            Me.Url = My.MySettings.Default.SpeechCAT_net_zennero_activate_ZENREMEXRegister
            ' A localhost address on port 1024 or above gets the current Windows credentials
            ' automatically; any other address counts as an explicit choice, so later Url changes
            ' never clear the credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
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
                ' Credentials are dropped only when all three hold: the old address is local, they
                ' were turned on automatically, and the new address is not local. For example,
                ' moving from localhost port 8080 to a remote host clears them, but moving from
                ' one localhost port to another keeps them.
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
                ' Any assignment by a caller, even False, marks the setting as explicit, so the
                ' Url setter will no longer change it.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event AuthenticateKeyCompleted As AuthenticateKeyCompletedEventHandler
        
        '''<remarks/>
        Public Event AuthenticateKeyWithCustCompleted As AuthenticateKeyWithCustCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AuthenticateKey", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AuthenticateKey(ByVal ProductKey As String, ByVal MACAddress As String, ByVal User As String, ByVal HASH As String) As String
            ' The array order must match the web method's parameter order; with the wrapped
            ' literal style, element 0 of the reply holds the method's return value.
            Dim results() As Object = Me.Invoke("AuthenticateKey", New Object() {ProductKey, MACAddress, User, HASH})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AuthenticateKeyAsync(ByVal ProductKey As String, ByVal MACAddress As String, ByVal User As String, ByVal HASH As String)
            ' Passing Nothing as userState means the completion event cannot tell this call apart
            ' from other pending calls.
            Me.AuthenticateKeyAsync(ProductKey, MACAddress, User, HASH, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AuthenticateKeyAsync(ByVal ProductKey As String, ByVal MACAddress As String, ByVal User As String, ByVal HASH As String, ByVal userState As Object)
            If (Me.AuthenticateKeyOperationCompleted Is Nothing) Then
                Me.AuthenticateKeyOperationCompleted = AddressOf Me.OnAuthenticateKeyOperationCompleted
            End If
            ' The userState passed here comes back in the completion event's UserState and is the
            ' same key that CancelAsync uses.
            Me.InvokeAsync("AuthenticateKey", New Object() {ProductKey, MACAddress, User, HASH}, Me.AuthenticateKeyOperationCompleted, userState)
        End Sub
        
        Private Sub OnAuthenticateKeyOperationCompleted(ByVal arg As Object)
            ' AuthenticateKeyCompletedEvent is the hidden delegate field that Visual Basic creates
            ' for the event; when no handler is attached, the completed result is simply
            ' discarded.
            If (Not (Me.AuthenticateKeyCompletedEvent) Is Nothing) Then
                ' Result values, error, cancel flag and user state are copied into the typed event
                ' args, so handlers read a String Result instead of an object array.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AuthenticateKeyCompleted(Me, New AuthenticateKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AuthenticateKeyWithCust", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AuthenticateKeyWithCust(ByVal ProductKey As String, ByVal MACAddress As String, ByVal CustomerID As Integer, ByVal User As String, ByVal HASH As String) As String
            ' Same call as AuthenticateKey with CustomerID inserted as the third value; its
            ' position in the array must stay in step with the server's parameter list.
            Dim results() As Object = Me.Invoke("AuthenticateKeyWithCust", New Object() {ProductKey, MACAddress, CustomerID, User, HASH})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AuthenticateKeyWithCustAsync(ByVal ProductKey As String, ByVal MACAddress As String, ByVal CustomerID As Integer, ByVal User As String, ByVal HASH As String)
            Me.AuthenticateKeyWithCustAsync(ProductKey, MACAddress, CustomerID, User, HASH, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AuthenticateKeyWithCustAsync(ByVal ProductKey As String, ByVal MACAddress As String, ByVal CustomerID As Integer, ByVal User As String, ByVal HASH As String, ByVal userState As Object)
            If (Me.AuthenticateKeyWithCustOperationCompleted Is Nothing) Then
                Me.AuthenticateKeyWithCustOperationCompleted = AddressOf Me.OnAuthenticateKeyWithCustOperationCompleted
            End If
            ' Shares the same pattern as AuthenticateKeyAsync: the callback is created once and
            ' the userState is passed back in the completion event.
            Me.InvokeAsync("AuthenticateKeyWithCust", New Object() {ProductKey, MACAddress, CustomerID, User, HASH}, Me.AuthenticateKeyWithCustOperationCompleted, userState)
        End Sub
        
        Private Sub OnAuthenticateKeyWithCustOperationCompleted(ByVal arg As Object)
            If (Not (Me.AuthenticateKeyWithCustCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AuthenticateKeyWithCustCompleted(Me, New AuthenticateKeyWithCustCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards the userState given to the Async overload so the base class can find the
            ' matching pending call.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for host "localhost", compared without regard to case, on port 1024 or
        ''' higher. Localhost on port 80 gives False, as does Nothing. A malformed or relative
        ''' address makes the Uri constructor throw, and that exception escapes to the Url setter or
        ''' the constructor.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AuthenticateKeyCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateKeyCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AuthenticateKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply values taken from InvokeCompletedEventArgs; element 0 is the web
        ''' method's return string.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only the client class in this assembly builds these args from a finished
        ''' call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of returning when the call failed or was cancelled, so handlers
                ' should check Error or Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AuthenticateKeyWithCustCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateKeyWithCustCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AuthenticateKeyWithCustCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as the AuthenticateKey result: a failed or cancelled call throws
                ' here, and a successful one returns element 0 as a String.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
