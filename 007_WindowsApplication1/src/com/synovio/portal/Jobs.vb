' Wraps a remote SOAP service for jobs and audit data in a client with a blocking method and an
' event-based asynchronous pair for each operation. Each blocking method calls Invoke with the
' operation name and an argument array, then casts the first element of the results. Each async
' call lazily caches a callback delegate and calls InvokeAsync; when the call finishes, a private
' handler repackages the outcome and raises that operation's Completed event. The constructor
' takes the endpoint from application settings. The shadowed Url and UseDefaultCredentials
' properties share a flag so that default credentials turned on automatically for a localhost
' endpoint are turned off when the client is moved to another host.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.synovio.portal
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding and its namespace, which must match the service
    ''' description for requests to be accepted. DebuggerStepThrough makes the debugger step over
    ''' these members, and the designer category makes the IDE open the class as code rather than in
    ''' a visual designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="JobsSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Jobs
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these callback fields holds the delegate for one operation's completion handler.
        ''' It stays Nothing until that operation is first started asynchronously and is then
        ''' reused, so repeated async calls don't build a new delegate each time.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddJobOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAuditInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUsersFromAuditOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetComputersFromAuditOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetJobTypesFromAuditOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAuditRecordsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAuditRecordsAndStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCurrentJobsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetJobsTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MaximumSubActionStepOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the current UseDefaultCredentials value counts as a deliberate choice.
        ''' It is False only after the constructor has enabled default credentials for a localhost
        ''' URL. Any assignment through the shadowed property, or a non-local URL at construction,
        ''' sets it True. The Url setter reads it before deciding to clear credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url setter runs its credential check against the base
            ' URL held before this assignment. At this point the flag still has its default value,
            ' False.
            Me.Url = Global.WindowsApplication1.My.MySettings.Default.WindowsApplication2_com_synovio_portal_Jobs
            ' For a localhost URL on port 1024 or higher, for example port 8080, default
            ' credentials are switched on automatically and recorded as not chosen by the caller.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which sets the flag to True. The next
                ' line must come after it to put the flag back to False; swapping the two lines
                ' would make the automatic choice look deliberate.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a non-local endpoint the current credential setting is treated as
                ' deliberate, so a later change of Url never clears it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows is not virtual, so code that sets Url through a reference typed as the base
        ''' protocol class skips this credential logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when all three conditions hold: the old URL
                ' is local, the credentials were enabled automatically, and the new URL is not
                ' local. Moving from localhost:8080 to a remote host clears them. Moving from
                ' localhost:8080 to localhost:9090 keeps them, and so does any move after the
                ' caller has set the property directly.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing the base property rather than the shadowed one leaves the flag
                    ' False, so the setting is still treated as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The URL is stored only after the check, because the check has to read the old
                ' value through MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here, even one that repeats the current value, marks the credentials as
        ''' deliberate, and from then on the Url setter never changes them.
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
        ''' These events are raised only from the private completion handlers below, once for each
        ''' finished async call, with the operation's outcome wrapped in event arguments.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event AddJobCompleted As AddJobCompletedEventHandler
        
        Public Event GetAuditInfoCompleted As GetAuditInfoCompletedEventHandler
        
        Public Event GetUsersFromAuditCompleted As GetUsersFromAuditCompletedEventHandler
        
        Public Event GetComputersFromAuditCompleted As GetComputersFromAuditCompletedEventHandler
        
        Public Event GetJobTypesFromAuditCompleted As GetJobTypesFromAuditCompletedEventHandler
        
        Public Event GetAuditRecordsCompleted As GetAuditRecordsCompletedEventHandler
        
        Public Event GetAuditRecordsAndStatusCompleted As GetAuditRecordsAndStatusCompletedEventHandler
        
        Public Event GetCurrentJobsCompleted As GetCurrentJobsCompletedEventHandler
        
        Public Event GetJobsTypesCompleted As GetJobsTypesCompletedEventHandler
        
        Public Event MaximumSubActionStepCompleted As MaximumSubActionStepCompletedEventHandler
        
        ''' <summary>
        ''' The action and namespaces here must match the service. With document-literal wrapped
        ''' style, the method's parameter names become the child element names of the request, so
        ''' renaming a parameter changes the message sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is a zero-length array, the argument list for an operation with no
            ' parameters. The return value comes back as element 0 of results.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state, so completion handlers cannot tell this
        ''' call apart from other calls started the same way.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The completion delegate is created on the first async call and reused on later ones.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' InvokeAsync returns at once, and the outcome arrives later through the cached
            ' callback.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs passed in by the base class.
        ''' HelloWorldCompletedEvent is the backing field Visual Basic creates for the event, and it
        ''' is Nothing when no handler is attached. In that case the result, including any error, is
        ''' dropped without notice.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array, the error, the cancelled flag and the caller's user state
                ' are passed on unchanged to the operation-specific event arguments.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddJob(ByVal JobType As Integer, ByVal Properties As String, ByRef Duplicate As String) As Integer
            ' The results array holds the return value first, then the ByRef values in declaration
            ' order. That is why element 1 is read back into Duplicate and element 0 is the job
            ' result. A Nothing in element 0 casts to 0.
            Dim results() As Object = Me.Invoke("AddJob", New Object() {JobType, Properties, Duplicate})
            Duplicate = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Duplicate is passed ByVal in the async form, so the caller's variable is never updated.
        ''' The returned value is available only inside the Results array given to the completion
        ''' event.
        ''' </summary>
        Public Overloads Sub AddJobAsync(ByVal JobType As Integer, ByVal Properties As String, ByVal Duplicate As String)
            Me.AddJobAsync(JobType, Properties, Duplicate, Nothing)
        End Sub
        
        Public Overloads Sub AddJobAsync(ByVal JobType As Integer, ByVal Properties As String, ByVal Duplicate As String, ByVal userState As Object)
            If (Me.AddJobOperationCompleted Is Nothing) Then
                Me.AddJobOperationCompleted = AddressOf Me.OnAddJobOperationCompleted
            End If
            Me.InvokeAsync("AddJob", New Object() {JobType, Properties, Duplicate}, Me.AddJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddJobOperationCompleted(ByVal arg As Object)
            ' The same subscriber check applies here, so an AddJob call finished with no handler
            ' attached leaves no trace on the client.
            If (Not (Me.AddJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddJobCompleted(Me, New AddJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAuditInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAuditInfo(ByVal JobID As Integer) As String
            ' JobID is sent as an integer here, while GetAuditRecordsAndStatus takes its JobID as
            ' a string. Each must keep the type the service expects.
            Dim results() As Object = Me.Invoke("GetAuditInfo", New Object() {JobID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetAuditInfoAsync(ByVal JobID As Integer)
            Me.GetAuditInfoAsync(JobID, Nothing)
        End Sub
        
        Public Overloads Sub GetAuditInfoAsync(ByVal JobID As Integer, ByVal userState As Object)
            If (Me.GetAuditInfoOperationCompleted Is Nothing) Then
                Me.GetAuditInfoOperationCompleted = AddressOf Me.OnGetAuditInfoOperationCompleted
            End If
            Me.InvokeAsync("GetAuditInfo", New Object() {JobID}, Me.GetAuditInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAuditInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAuditInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAuditInfoCompleted(Me, New GetAuditInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetUsersFromAudit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUsersFromAudit() As String
            ' The service's answer is returned as one string. This client does no parsing of it,
            ' so callers must interpret its format.
            Dim results() As Object = Me.Invoke("GetUsersFromAudit", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetUsersFromAuditAsync()
            Me.GetUsersFromAuditAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetUsersFromAuditAsync(ByVal userState As Object)
            If (Me.GetUsersFromAuditOperationCompleted Is Nothing) Then
                Me.GetUsersFromAuditOperationCompleted = AddressOf Me.OnGetUsersFromAuditOperationCompleted
            End If
            Me.InvokeAsync("GetUsersFromAudit", New Object(-1) {}, Me.GetUsersFromAuditOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUsersFromAuditOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUsersFromAuditCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUsersFromAuditCompleted(Me, New GetUsersFromAuditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetComputersFromAudit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetComputersFromAudit() As String
            ' Like the other parameterless queries, this sends an empty argument array and returns
            ' the single string result as is.
            Dim results() As Object = Me.Invoke("GetComputersFromAudit", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetComputersFromAuditAsync()
            Me.GetComputersFromAuditAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetComputersFromAuditAsync(ByVal userState As Object)
            If (Me.GetComputersFromAuditOperationCompleted Is Nothing) Then
                Me.GetComputersFromAuditOperationCompleted = AddressOf Me.OnGetComputersFromAuditOperationCompleted
            End If
            Me.InvokeAsync("GetComputersFromAudit", New Object(-1) {}, Me.GetComputersFromAuditOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetComputersFromAuditOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetComputersFromAuditCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetComputersFromAuditCompleted(Me, New GetComputersFromAuditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetJobTypesFromAudit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetJobTypesFromAudit() As String
            ' Has the same shape as GetUsersFromAudit, but under its own operation name and
            ' action.
            Dim results() As Object = Me.Invoke("GetJobTypesFromAudit", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetJobTypesFromAuditAsync()
            Me.GetJobTypesFromAuditAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetJobTypesFromAuditAsync(ByVal userState As Object)
            If (Me.GetJobTypesFromAuditOperationCompleted Is Nothing) Then
                Me.GetJobTypesFromAuditOperationCompleted = AddressOf Me.OnGetJobTypesFromAuditOperationCompleted
            End If
            Me.InvokeAsync("GetJobTypesFromAudit", New Object(-1) {}, Me.GetJobTypesFromAuditOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetJobTypesFromAuditOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetJobTypesFromAuditCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetJobTypesFromAuditCompleted(Me, New GetJobTypesFromAuditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAuditRecords", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAuditRecords(ByVal User As String, ByVal Computer As String, ByVal JobTypeName As String) As String
            ' The three filters are sent as elements named User, Computer and JobTypeName. A
            ' Nothing argument is handed to the serializer like any other value, and the client
            ' adds no filtering of its own.
            Dim results() As Object = Me.Invoke("GetAuditRecords", New Object() {User, Computer, JobTypeName})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetAuditRecordsAsync(ByVal User As String, ByVal Computer As String, ByVal JobTypeName As String)
            Me.GetAuditRecordsAsync(User, Computer, JobTypeName, Nothing)
        End Sub
        
        Public Overloads Sub GetAuditRecordsAsync(ByVal User As String, ByVal Computer As String, ByVal JobTypeName As String, ByVal userState As Object)
            If (Me.GetAuditRecordsOperationCompleted Is Nothing) Then
                Me.GetAuditRecordsOperationCompleted = AddressOf Me.OnGetAuditRecordsOperationCompleted
            End If
            ' The filter values are copied into the argument array when the call starts, so later
            ' changes to the caller's variables do not affect a request already in flight.
            Me.InvokeAsync("GetAuditRecords", New Object() {User, Computer, JobTypeName}, Me.GetAuditRecordsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAuditRecordsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAuditRecordsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAuditRecordsCompleted(Me, New GetAuditRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAuditRecordsAndStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAuditRecordsAndStatus(ByVal JobID As String) As String
            ' JobID is a string for this operation, so whatever text the caller passes is sent
            ' without a numeric check.
            Dim results() As Object = Me.Invoke("GetAuditRecordsAndStatus", New Object() {JobID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetAuditRecordsAndStatusAsync(ByVal JobID As String)
            Me.GetAuditRecordsAndStatusAsync(JobID, Nothing)
        End Sub
        
        Public Overloads Sub GetAuditRecordsAndStatusAsync(ByVal JobID As String, ByVal userState As Object)
            If (Me.GetAuditRecordsAndStatusOperationCompleted Is Nothing) Then
                Me.GetAuditRecordsAndStatusOperationCompleted = AddressOf Me.OnGetAuditRecordsAndStatusOperationCompleted
            End If
            Me.InvokeAsync("GetAuditRecordsAndStatus", New Object() {JobID}, Me.GetAuditRecordsAndStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAuditRecordsAndStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAuditRecordsAndStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAuditRecordsAndStatusCompleted(Me, New GetAuditRecordsAndStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCurrentJobs", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCurrentJobs(ByVal Source As String) As String
            ' Source is the only argument, and the returned string is handed back unchanged.
            Dim results() As Object = Me.Invoke("GetCurrentJobs", New Object() {Source})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetCurrentJobsAsync(ByVal Source As String)
            Me.GetCurrentJobsAsync(Source, Nothing)
        End Sub
        
        Public Overloads Sub GetCurrentJobsAsync(ByVal Source As String, ByVal userState As Object)
            If (Me.GetCurrentJobsOperationCompleted Is Nothing) Then
                Me.GetCurrentJobsOperationCompleted = AddressOf Me.OnGetCurrentJobsOperationCompleted
            End If
            ' As with the other async methods, any failure shows up in the event arguments' Error
            ' value, not as an exception from this call.
            Me.InvokeAsync("GetCurrentJobs", New Object() {Source}, Me.GetCurrentJobsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCurrentJobsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCurrentJobsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCurrentJobsCompleted(Me, New GetCurrentJobsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetJobsTypes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetJobsTypes() As String
            ' This operation name is distinct from GetJobTypesFromAudit, and each maps to its own
            ' service action.
            Dim results() As Object = Me.Invoke("GetJobsTypes", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetJobsTypesAsync()
            Me.GetJobsTypesAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetJobsTypesAsync(ByVal userState As Object)
            If (Me.GetJobsTypesOperationCompleted Is Nothing) Then
                Me.GetJobsTypesOperationCompleted = AddressOf Me.OnGetJobsTypesOperationCompleted
            End If
            Me.InvokeAsync("GetJobsTypes", New Object(-1) {}, Me.GetJobsTypesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetJobsTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetJobsTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetJobsTypesCompleted(Me, New GetJobsTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MaximumSubActionStep", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MaximumSubActionStep(ByVal JobType As String) As Integer
            Dim results() As Object = Me.Invoke("MaximumSubActionStep", New Object() {JobType})
            ' The result is cast to Integer, so a missing value becomes 0 and a non-numeric one
            ' throws an invalid cast exception.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub MaximumSubActionStepAsync(ByVal JobType As String)
            Me.MaximumSubActionStepAsync(JobType, Nothing)
        End Sub
        
        Public Overloads Sub MaximumSubActionStepAsync(ByVal JobType As String, ByVal userState As Object)
            If (Me.MaximumSubActionStepOperationCompleted Is Nothing) Then
                Me.MaximumSubActionStepOperationCompleted = AddressOf Me.OnMaximumSubActionStepOperationCompleted
            End If
            ' JobType is a string here, while AddJob takes an integer JobType. Each call has to
            ' pass the form its operation declares.
            Me.InvokeAsync("MaximumSubActionStep", New Object() {JobType}, Me.MaximumSubActionStepOperationCompleted, userState)
        End Sub
        
        Private Sub OnMaximumSubActionStepOperationCompleted(ByVal arg As Object)
            ' The same subscriber check as the other handlers applies, so results with no listener
            ' are discarded.
            If (Not (Me.MaximumSubActionStepCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MaximumSubActionStepCompleted(Me, New MaximumSubActionStepCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes the user state straight to the base class, which cancels the pending async call
        ''' started with that same state object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Used by the constructor and the Url setter to decide whether default credentials were
        ''' applied automatically and may be cleared.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL, or one that is the String.Empty instance itself, counts as non-local
            ' without being parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw, so assigning such a
            ' value to Url fails here before the URL is stored.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
