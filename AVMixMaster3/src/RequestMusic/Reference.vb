' Wraps one SOAP operation, GetOpenRequests, in a SoapHttpClientProtocol client that can call it
' synchronously or asynchronously. The operation takes a target ID string and returns a DataSet.
' The endpoint is read from application settings during construction. The shadowed Url and
' UseDefaultCredentials properties share a flag that records whether credentials were chosen by a
' caller. That way, default credentials switched on automatically for a localhost endpoint are
' switched off again when Url later moves to a non-local host. Async results travel from
' InvokeAsync through a cached callback into the GetOpenRequestsCompleted event.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace RequestMusic
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="RequestServiceSoap", [Namespace]:="http://www.albenor.nl/")>  _
    Public Class RequestService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private GetOpenRequestsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True once UseDefaultCredentials is set through the shadowed property, or when
        ''' the initial endpoint is not local. While it is False, the Url setter may clear default
        ''' credentials on its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Runs through the shadowed Url setter. The base Url is still unset at this point, so
            ' that setter's local check is False and credentials stay untouched.
            Me.Url = My.MySettings.Default.AV_Mix_Master_3_RequestMusic_RequestService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting the shadowed property forces the flag to True, so the next line must
                ' reset it to False afterwards. Swapping the two lines would make the automatic
                ' choice look explicit, and later Url changes would never clear it.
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
                ' Clears credentials only when moving from a local endpoint to a non-local one
                ' while nobody has set them explicitly. For example, moving from localhost on port
                ' 8080 to another host turns them off, while moving from one local endpoint to
                ' another keeps them.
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
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event GetOpenRequestsCompleted As GetOpenRequestsCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.albenor.nl/GetOpenRequests", RequestNamespace:="http://www.albenor.nl/", ResponseNamespace:="http://www.albenor.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOpenRequests(ByVal _TargetID As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetOpenRequests", New Object() {_TargetID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetOpenRequestsAsync(ByVal _TargetID As String)
            Me.GetOpenRequestsAsync(_TargetID, Nothing)
        End Sub
        
        Public Overloads Sub GetOpenRequestsAsync(ByVal _TargetID As String, ByVal userState As Object)
            ' The callback delegate is created on first use and reused by every later async call.
            If (Me.GetOpenRequestsOperationCompleted Is Nothing) Then
                Me.GetOpenRequestsOperationCompleted = AddressOf Me.OnGetOpenRequestsOperationCompleted
            End If
            Me.InvokeAsync("GetOpenRequests", New Object() {_TargetID}, Me.GetOpenRequestsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetOpenRequestsOperationCompleted(ByVal arg As Object)
            ' Builds event args only when a handler is attached. GetOpenRequestsCompletedEvent is
            ' the backing field VB creates for the event.
            If (Not (Me.GetOpenRequestsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetOpenRequestsCompleted(Me, New GetOpenRequestsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Counts only localhost, compared case-insensitively, on port 1024 or higher. Localhost on
        ''' 8080 gives True and on 80 gives False. Nothing gives False, and text that is not an
        ''' absolute URI makes New Uri throw.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetOpenRequestsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws for a failed or cancelled call before slot 0 is cast to a DataSet.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
End Namespace
