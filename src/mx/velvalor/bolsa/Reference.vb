' A SOAP client for one web service, with one method group per remote operation. Each blocking
' function sends the operation name and its arguments through Invoke and casts the first returned
' value to String. The async overloads go through InvokeAsync with a callback that is created once
' and cached in a field. That callback raises a typed Completed event whose argument object keeps
' the raw results and rethrows any failure only when Result is read. Url and UseDefaultCredentials
' are shadowed so they can track whether credentials were chosen by the caller, which lets a move
' from a localhost endpoint to a remote one turn off default credentials.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.velvalor.bolsa
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="EmployeeBankWSSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EmployeeBankWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for HelloWorldAsync. It stays Nothing until the first async call
        ''' creates it, and every later call reuses the same delegate. The other OperationCompleted
        ''' fields below follow this pattern for their own operations.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRecordsBorrarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRecordsPersonalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRecordsPersonalStudiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRecordsPersonallanguajesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRecordsPersonalKnowledgeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRecordsPersonalExperienceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRecordsPersonalTrajectoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteRecordPersonalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the constructor itself has turned on default credentials for a
        ''' localhost endpoint. Any write through the shadowed UseDefaultCredentials property sets
        ''' it to True, and then the Url setter stops resetting credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from the application settings and decides the initial credential
        ''' mode. The assignment goes through the shadowed Url setter, which checks the old base
        ''' URL. IsLocalFileSystemWebService returns False for Nothing or empty, so while the base
        ''' URL is still unset no reset happens there.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.Solicitudes.My.MySettings.Default.Solicitudes_mx_velvalor_bolsa_EmployeeBankWS
            ' Local means a localhost host on port 1024 or above, for example localhost:8080. A
            ' localhost URL on port 80 is not local by this test.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed property, which sets the explicit flag
                ' to True. That is why the next line has to run after it and put the flag back to
                ' False. Swapping the two lines would leave the flag True and disable the later
                ' reset in the Url setter.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credential mode counts as explicit, so later Url
                ' changes never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also drop default credentials the
        ''' constructor turned on itself.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, the credentials were
                ' not set by the caller, and the new URL is not local. Example: the current URL is
                ' localhost:8080 with the flag False, and the new URL is a remote host, so default
                ' credentials are switched off. Moving from localhost:8080 to localhost:9090 keeps
                ' them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to the base property directly so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the check, because the check has to look at the
                ' old URL in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any caller assignment is recorded as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Even assigning the value the property already has marks it explicit. After that,
                ' the Url setter never clears credentials again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised from the matching On...OperationCompleted callback when an async
        ''' call finishes. Handlers receive the typed args, whose Result property rethrows a failure
        ''' or cancellation.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event GetRecordsBorrarCompleted As GetRecordsBorrarCompletedEventHandler
        
        Public Event GetRecordsPersonalCompleted As GetRecordsPersonalCompletedEventHandler
        
        Public Event GetRecordsPersonalStudiesCompleted As GetRecordsPersonalStudiesCompletedEventHandler
        
        Public Event GetRecordsPersonallanguajesCompleted As GetRecordsPersonallanguajesCompletedEventHandler
        
        Public Event GetRecordsPersonalKnowledgeCompleted As GetRecordsPersonalKnowledgeCompletedEventHandler
        
        Public Event GetRecordsPersonalExperienceCompleted As GetRecordsPersonalExperienceCompletedEventHandler
        
        Public Event GetRecordsPersonalTrajectoryCompleted As GetRecordsPersonalTrajectoryCompletedEventHandler
        
        Public Event DeleteRecordPersonalCompleted As DeleteRecordPersonalCompletedEventHandler
        
        ''' <summary>
        ''' The attribute sets the SOAPAction and the request and response namespaces, and uses
        ''' document/literal wrapped style. These must match the service's contract for the message
        ''' to be accepted.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an empty array, so the request carries no parameters. Invoke
            ' returns the response values in order, and index 0 is the operation's return value.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' With Option Strict Off, CType turns whatever the response held at index 0 into a
            ' String. A Nothing response value gives Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that sends Nothing as the userState, so the completed event cannot
        ''' tell this call apart by state.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The delegate is created on first use and cached, so repeated async calls do not
            ' allocate a new callback each time.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' userState is carried through to the completed event args, and it is the same object
            ' CancelAsync takes to name this call.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync completes and turns the untyped callback argument into the typed
        ''' HelloWorldCompleted event.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the event's hidden backing delegate. When nothing has
            ' subscribed, the result, including any error, is dropped without notice.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' The callback argument is the InvokeCompletedEventArgs that InvokeAsync produced
                ' for this operation.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args. An error
                ' is not thrown here; it is held until a handler reads Result.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding settings as HelloWorld, with the GetRecordsBorrar action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRecordsBorrar", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRecordsBorrar() As String
            ' No parameters are sent; the reply's first value is returned as a String.
            Dim results() As Object = Me.Invoke("GetRecordsBorrar", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRecordsBorrarAsync()
            Me.GetRecordsBorrarAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback pattern as HelloWorldAsync, for GetRecordsBorrar.
        ''' </summary>
        Public Overloads Sub GetRecordsBorrarAsync(ByVal userState As Object)
            If (Me.GetRecordsBorrarOperationCompleted Is Nothing) Then
                Me.GetRecordsBorrarOperationCompleted = AddressOf Me.OnGetRecordsBorrarOperationCompleted
            End If
            Me.InvokeAsync("GetRecordsBorrar", New Object(-1) {}, Me.GetRecordsBorrarOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRecordsBorrarOperationCompleted(ByVal arg As Object)
            ' Without subscribers to GetRecordsBorrarCompleted, the outcome is ignored.
            If (Not (Me.GetRecordsBorrarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRecordsBorrarCompleted(Me, New GetRecordsBorrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRecordsPersonal", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRecordsPersonal(ByVal PersonalId As Integer, ByVal WebKey As String) As String
            ' The array holds the Integer boxed along with the string. Swapping the two entries
            ' would not compile-check and would fail at serialization or on the server.
            Dim results() As Object = Me.Invoke("GetRecordsPersonal", New Object() {PersonalId, WebKey})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRecordsPersonalAsync(ByVal PersonalId As Integer, ByVal WebKey As String)
            Me.GetRecordsPersonalAsync(PersonalId, WebKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetRecordsPersonal. The arguments are packed in the same order as in the
        ''' blocking call.
        ''' </summary>
        Public Overloads Sub GetRecordsPersonalAsync(ByVal PersonalId As Integer, ByVal WebKey As String, ByVal userState As Object)
            If (Me.GetRecordsPersonalOperationCompleted Is Nothing) Then
                Me.GetRecordsPersonalOperationCompleted = AddressOf Me.OnGetRecordsPersonalOperationCompleted
            End If
            ' The positional array here must stay in step with the blocking version's array above.
            Me.InvokeAsync("GetRecordsPersonal", New Object() {PersonalId, WebKey}, Me.GetRecordsPersonalOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRecordsPersonalOperationCompleted(ByVal arg As Object)
            ' The typed event fires only when a handler is attached; otherwise the result is
            ' discarded.
            If (Not (Me.GetRecordsPersonalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRecordsPersonalCompleted(Me, New GetRecordsPersonalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRecordsPersonalStudies", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRecordsPersonalStudies(ByVal PersonalId As Integer) As String
            ' Sends the single Integer PersonalId. The reply value at index 0 is cast to String.
            Dim results() As Object = Me.Invoke("GetRecordsPersonalStudies", New Object() {PersonalId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRecordsPersonalStudiesAsync(ByVal PersonalId As Integer)
            Me.GetRecordsPersonalStudiesAsync(PersonalId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates and reuses the completion callback, then starts the call with the
        ''' caller's userState.
        ''' </summary>
        Public Overloads Sub GetRecordsPersonalStudiesAsync(ByVal PersonalId As Integer, ByVal userState As Object)
            If (Me.GetRecordsPersonalStudiesOperationCompleted Is Nothing) Then
                Me.GetRecordsPersonalStudiesOperationCompleted = AddressOf Me.OnGetRecordsPersonalStudiesOperationCompleted
            End If
            Me.InvokeAsync("GetRecordsPersonalStudies", New Object() {PersonalId}, Me.GetRecordsPersonalStudiesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRecordsPersonalStudiesOperationCompleted(ByVal arg As Object)
            ' Without a GetRecordsPersonalStudiesCompleted subscriber, errors from this call go
            ' unseen.
            If (Not (Me.GetRecordsPersonalStudiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRecordsPersonalStudiesCompleted(Me, New GetRecordsPersonalStudiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRecordsPersonallanguajes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRecordsPersonallanguajes(ByVal PersonalId As Integer) As String
            ' Sends PersonalId only and returns the first reply value as a String.
            Dim results() As Object = Me.Invoke("GetRecordsPersonallanguajes", New Object() {PersonalId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRecordsPersonallanguajesAsync(ByVal PersonalId As Integer)
            Me.GetRecordsPersonallanguajesAsync(PersonalId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same async pattern: the cached delegate, a one-element argument array, and userState
        ''' passed through.
        ''' </summary>
        Public Overloads Sub GetRecordsPersonallanguajesAsync(ByVal PersonalId As Integer, ByVal userState As Object)
            If (Me.GetRecordsPersonallanguajesOperationCompleted Is Nothing) Then
                Me.GetRecordsPersonallanguajesOperationCompleted = AddressOf Me.OnGetRecordsPersonallanguajesOperationCompleted
            End If
            Me.InvokeAsync("GetRecordsPersonallanguajes", New Object() {PersonalId}, Me.GetRecordsPersonallanguajesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRecordsPersonallanguajesOperationCompleted(ByVal arg As Object)
            ' The event fires only when a handler is attached.
            If (Not (Me.GetRecordsPersonallanguajesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRecordsPersonallanguajesCompleted(Me, New GetRecordsPersonallanguajesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRecordsPersonalKnowledge", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRecordsPersonalKnowledge(ByVal PersonalId As Integer) As String
            ' A single Integer argument; index 0 of the reply is the return value.
            Dim results() As Object = Me.Invoke("GetRecordsPersonalKnowledge", New Object() {PersonalId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRecordsPersonalKnowledgeAsync(ByVal PersonalId As Integer)
            Me.GetRecordsPersonalKnowledgeAsync(PersonalId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the completion delegate on first use, then queues the call.
        ''' </summary>
        Public Overloads Sub GetRecordsPersonalKnowledgeAsync(ByVal PersonalId As Integer, ByVal userState As Object)
            If (Me.GetRecordsPersonalKnowledgeOperationCompleted Is Nothing) Then
                Me.GetRecordsPersonalKnowledgeOperationCompleted = AddressOf Me.OnGetRecordsPersonalKnowledgeOperationCompleted
            End If
            Me.InvokeAsync("GetRecordsPersonalKnowledge", New Object() {PersonalId}, Me.GetRecordsPersonalKnowledgeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRecordsPersonalKnowledgeOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the completed result is dropped.
            If (Not (Me.GetRecordsPersonalKnowledgeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRecordsPersonalKnowledgeCompleted(Me, New GetRecordsPersonalKnowledgeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRecordsPersonalExperience", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRecordsPersonalExperience(ByVal PersonalId As Integer) As String
            ' Sends PersonalId and returns the reply's first value as a String.
            Dim results() As Object = Me.Invoke("GetRecordsPersonalExperience", New Object() {PersonalId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRecordsPersonalExperienceAsync(ByVal PersonalId As Integer)
            Me.GetRecordsPersonalExperienceAsync(PersonalId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async path reuses the cached callback across calls.
        ''' </summary>
        Public Overloads Sub GetRecordsPersonalExperienceAsync(ByVal PersonalId As Integer, ByVal userState As Object)
            If (Me.GetRecordsPersonalExperienceOperationCompleted Is Nothing) Then
                Me.GetRecordsPersonalExperienceOperationCompleted = AddressOf Me.OnGetRecordsPersonalExperienceOperationCompleted
            End If
            Me.InvokeAsync("GetRecordsPersonalExperience", New Object() {PersonalId}, Me.GetRecordsPersonalExperienceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRecordsPersonalExperienceOperationCompleted(ByVal arg As Object)
            ' The typed args are built only when a handler is present.
            If (Not (Me.GetRecordsPersonalExperienceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRecordsPersonalExperienceCompleted(Me, New GetRecordsPersonalExperienceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRecordsPersonalTrajectory", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRecordsPersonalTrajectory(ByVal PersonalId As Integer) As String
            ' Sends PersonalId; the reply value at index 0 is cast to String.
            Dim results() As Object = Me.Invoke("GetRecordsPersonalTrajectory", New Object() {PersonalId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRecordsPersonalTrajectoryAsync(ByVal PersonalId As Integer)
            Me.GetRecordsPersonalTrajectoryAsync(PersonalId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy callback setup before InvokeAsync.
        ''' </summary>
        Public Overloads Sub GetRecordsPersonalTrajectoryAsync(ByVal PersonalId As Integer, ByVal userState As Object)
            If (Me.GetRecordsPersonalTrajectoryOperationCompleted Is Nothing) Then
                Me.GetRecordsPersonalTrajectoryOperationCompleted = AddressOf Me.OnGetRecordsPersonalTrajectoryOperationCompleted
            End If
            Me.InvokeAsync("GetRecordsPersonalTrajectory", New Object() {PersonalId}, Me.GetRecordsPersonalTrajectoryOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRecordsPersonalTrajectoryOperationCompleted(ByVal arg As Object)
            ' The event fires only when it has subscribers.
            If (Not (Me.GetRecordsPersonalTrajectoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRecordsPersonalTrajectoryCompleted(Me, New GetRecordsPersonalTrajectoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteRecordPersonal", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteRecordPersonal(ByVal userPersonalId As Integer) As String
            ' Sends userPersonalId and returns the service's string reply. Failures from Invoke
            ' surface as exceptions in the caller.
            Dim results() As Object = Me.Invoke("DeleteRecordPersonal", New Object() {userPersonalId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteRecordPersonalAsync(ByVal userPersonalId As Integer)
            Me.DeleteRecordPersonalAsync(userPersonalId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async delete. The outcome reaches callers only through DeleteRecordPersonalCompleted.
        ''' </summary>
        Public Overloads Sub DeleteRecordPersonalAsync(ByVal userPersonalId As Integer, ByVal userState As Object)
            If (Me.DeleteRecordPersonalOperationCompleted Is Nothing) Then
                Me.DeleteRecordPersonalOperationCompleted = AddressOf Me.OnDeleteRecordPersonalOperationCompleted
            End If
            Me.InvokeAsync("DeleteRecordPersonal", New Object() {userPersonalId}, Me.DeleteRecordPersonalOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteRecordPersonalOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, a failed delete passes without notice.
            If (Not (Me.DeleteRecordPersonalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteRecordPersonalCompleted(Me, New DeleteRecordPersonalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes straight to the base. userState has to be the same object given to the matching
        ''' ...Async call to pick that call out.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for a localhost host on port 1024 or higher, and False for Nothing or
        ''' an empty string.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes this constructor throw. The exception
            ' then leaves the Url setter or the class constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw response values from the async call; index 0 holds the operation's return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, here the completion callback, creates these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws before any value is read. A call that failed gives a
                ' TargetInvocationException wrapping the error, and a cancelled call gives an
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Casts the first response value to String. It is reached only when the call
                ' neither failed nor was cancelled.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetRecordsBorrarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The response values for GetRecordsBorrar, with the return value at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the results and passes the error, cancel flag and userState to the
        ''' AsyncCompletedEventArgs base.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result after a failed or cancelled call throws here rather than
                ' returning Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetRecordsPersonalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The response values for GetRecordsPersonal; only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Builds the args from the pieces OnGetRecordsPersonalOperationCompleted pulls from
        ''' InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows the async failure, or signals cancellation, at the point where the
                ' result is requested.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetRecordsPersonalStudiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The response values for GetRecordsPersonalStudies; Result reads index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the results array as given and passes the completion status to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Result throws instead of returning when the call failed or was cancelled, so
                ' handlers should check Error and Cancelled first.
                Me.RaiseExceptionIfNecessary
                ' The first response value, cast to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
