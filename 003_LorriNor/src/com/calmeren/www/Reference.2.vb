' Acts as a SOAP client proxy for a web service that exposes three parameterless operations, each
' returning one string. Each operation has a blocking call that goes through Invoke and reads the
' first result. It also has an asynchronous pair that calls InvokeAsync with a completion callback
' created on first use; that callback wraps the outcome in an operation-specific event-args object
' and raises the matching Completed event. The constructor reads the endpoint from application
' settings. The shadowed Url and UseDefaultCredentials properties share a flag, so default
' credentials switched on automatically for a local endpoint are switched off again when the
' endpoint moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.calmeren.www
    
    ''' <summary>
    ''' The binding name and XML namespace here, and the SOAP action and namespaces on each method,
    ''' have to match what the service expects for requests to be understood.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LorriNorSoap", [Namespace]:="http://www.calmeren.com/")>  _
    Public Class LorriNor
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each completion callback is created on the first asynchronous call of its operation and
        ''' reused after that.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLatestVersionNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDownloadPathOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True once the caller chooses UseDefaultCredentials, or from the start when the
        ''' initial endpoint is not local. While it is False, the Url setter may turn default
        ''' credentials off on its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.LorriNor_com_calmeren_www_LorriNor
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials setter, which
                ' marks the choice as explicit. The next line must follow it to undo that mark, so
                ' the credentials count as switched on automatically.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting endpoint, the credential setting is treated as the
                ' caller's own from the outset, so later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are turned off only when moving from a local endpoint to a
                ' non-local one after they were switched on automatically. For example, the
                ' constructor sets a localhost endpoint on port 8080 and a caller then sets a
                ' remote host. A move from local to local, a move from a non-local endpoint, or an
                ' explicit caller choice leaves them as they are.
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
                ' Any assignment, even of the current value, counts as explicit and stops the Url
                ' setter from changing credentials later.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLatestVersionNumberCompleted As GetLatestVersionNumberCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDownloadPathCompleted As GetDownloadPathCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calmeren.com/HelloWorld", RequestNamespace:="http://www.calmeren.com/", ResponseNamespace:="http://www.calmeren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an empty argument array, since the operation takes no
            ' parameters. The reply's single return value arrives as results(0). Invoke blocks
            ' until the reply arrives and raises a SOAP fault or transport error as an exception.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' CType gives Nothing rather than throwing when the service returns no value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' userState comes back in the completed event args, which lets a caller tell
            ' overlapping calls apart. It is also the key CancelAsync uses to find this call.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden delegate field that Visual Basic creates
            ' behind the event. When no handler is attached, the result is dropped without being
            ' read.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' The base class passes the completion data as Object, so it is cast back here to
                ' reach Results, Error, Cancelled and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calmeren.com/GetLatestVersionNumber", RequestNamespace:="http://www.calmeren.com/", ResponseNamespace:="http://www.calmeren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestVersionNumber() As String
            Dim results() As Object = Me.Invoke("GetLatestVersionNumber", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLatestVersionNumberAsync()
            Me.GetLatestVersionNumberAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLatestVersionNumberAsync(ByVal userState As Object)
            If (Me.GetLatestVersionNumberOperationCompleted Is Nothing) Then
                Me.GetLatestVersionNumberOperationCompleted = AddressOf Me.OnGetLatestVersionNumberOperationCompleted
            End If
            Me.InvokeAsync("GetLatestVersionNumber", New Object(-1) {}, Me.GetLatestVersionNumberOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLatestVersionNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLatestVersionNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Same forwarding as the HelloWorld callback. Results is passed through unread, so
                ' any failure surfaces only when a handler reads Result.
                RaiseEvent GetLatestVersionNumberCompleted(Me, New GetLatestVersionNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calmeren.com/GetDownloadPath", RequestNamespace:="http://www.calmeren.com/", ResponseNamespace:="http://www.calmeren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDownloadPath() As String
            Dim results() As Object = Me.Invoke("GetDownloadPath", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDownloadPathAsync()
            Me.GetDownloadPathAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDownloadPathAsync(ByVal userState As Object)
            If (Me.GetDownloadPathOperationCompleted Is Nothing) Then
                Me.GetDownloadPathOperationCompleted = AddressOf Me.OnGetDownloadPathOperationCompleted
            End If
            Me.InvokeAsync("GetDownloadPath", New Object(-1) {}, Me.GetDownloadPathOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDownloadPathOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDownloadPathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDownloadPathCompleted(Me, New GetDownloadPathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call that was started with this same userState
            ' object.
            MyBase.CancelAsync(userState)
        End Sub
        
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values the call returned; Result reads only the first.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the proxy's completion callback, can
        ''' build these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so handlers should check Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLatestVersionNumberCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Follows the same rule as HelloWorldCompletedEventArgs.Result: the exception
                ' check runs before the first returned value is cast to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDownloadPathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast runs only after RaiseExceptionIfNecessary, so a failed or cancelled
                ' call never reaches the results array.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetLatestVersionNumberCompletedEventHandler(ByVal sender As Object, ByVal e As GetLatestVersionNumberCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetDownloadPathCompletedEventHandler(ByVal sender As Object, ByVal e As GetDownloadPathCompletedEventArgs)
    
End Namespace
