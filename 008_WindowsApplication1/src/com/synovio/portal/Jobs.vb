' Client proxy for a SOAP web service offering job and audit operations. Each operation has a
' blocking method that sends its arguments through Invoke and converts the first element of the
' returned array. Each also has a pair of async overloads that start InvokeAsync and later raise a
' matching Completed event. On the async path, control goes from the XxxAsync overload to the base
' class, then back into a private OnXxxOperationCompleted callback, which wraps the base class's
' completion data in an operation-specific event-args object. The endpoint is read from
' application settings at construction. The shadowed Url and UseDefaultCredentials properties
' share a flag that decides whether moving the endpoint should turn default credentials off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.synovio.portal
    
    ''' <summary>
    ''' The binding name and namespace here, together with the SoapAction and namespaces on each
    ''' method, fix the SOAP action header and XML element names that go on the wire, so they must
    ''' agree with what the service expects. DebuggerStepThrough makes the debugger step over this
    ''' class's members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="JobsSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Jobs
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation. Each is created on the first async call of its
        ''' operation, cached here and reused for every later call, and points at the matching
        ''' private OnXxxOperationCompleted method.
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
        ''' False only when the constructor applied the automatic localhost default. While it stays
        ''' False, moving Url from a localhost endpoint to a remote one switches default credentials
        ''' back off. Once True, nothing in this class sets it False again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter below. Its check sees the base
            ' URL as it was before this assignment, with the flag still at its default of False.
            Me.Url = Global.WindowsApplication1.My.MySettings.Default.WindowsApplication2_com_synovio_portal_Jobs
            ' For a localhost endpoint on port 1024 or above, the current user's Windows
            ' credentials are sent automatically. Writing Me.UseDefaultCredentials sets the flag
            ' to True, so the flag must be cleared after it, on the next line; otherwise a later
            ' move to a remote Url would keep sending those credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other endpoint leaves the credential setting untouched and marks the choice
                ' as explicit. From then on, Url changes never alter UseDefaultCredentials for
                ' this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the current URL is a localhost URL on port 8080, the caller never set
                ' credentials, and the new value names a remote host. All three tests pass, so
                ' default credentials are switched off. The first test reads MyBase.Url, so this
                ' check must run before the assignment below replaces it.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly rather than the shadowed one, so the flag
                    ' stays False and a later move back to localhost and away again repeats the
                    ' same rule.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment by the caller, True or False, marks the choice as explicit and stops the
        ''' Url setter from overriding it afterwards.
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
        ''' The Completed events are raised only from the private callbacks, so only async calls
        ''' raise them; the blocking methods return their result directly.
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
        ''' Document/literal wrapped style: the request element is named after the operation and
        ''' wraps the parameters as child elements, and the response is unwrapped the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' The empty Object array means the operation sends no parameters. results(0) holds the
            ' single return value read from the response.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state. Callers that need to tell overlapping calls apart in
        ''' the event, or to cancel one of them, should use the overload that takes userState.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' Builds the delegate only on first use. Later calls reuse the cached instance instead
            ' of allocating a new one.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Returns at once. The base class performs the request and later calls the cached
            ' callback, handing userState back unchanged.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async request ends, whether it succeeded, failed or was cancelled. arg is
        ''' the base class's InvokeCompletedEventArgs, so the cast on the next line holds.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden delegate field Visual Basic declares behind
            ' the HelloWorldCompleted event. When nobody has subscribed, no event args are built,
            ' and the outcome of the call, including any error, goes unreported.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through as they are. A failed
                ' call therefore surfaces through the event's Error value rather than as an
                ' exception thrown here.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddJob(ByVal JobType As Integer, ByVal Properties As String, ByRef Duplicate As String) As Integer
            Dim results() As Object = Me.Invoke("AddJob", New Object() {JobType, Properties, Duplicate})
            ' Assigning to the ByRef parameter writes the server's value back into the caller's
            ' variable, replacing what was passed in.
            Duplicate = CType(results(1),String)
            ' With Option Strict Off, CType converts the Object to Integer at run time. A value
            ' that can't be converted throws InvalidCastException to the caller.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Here Duplicate is ByVal, so the server's returned value is not written back to any
        ''' caller variable. It reaches the caller, if at all, through the full Results array handed
        ''' to AddJobCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub AddJobAsync(ByVal JobType As Integer, ByVal Properties As String, ByVal Duplicate As String)
            Me.AddJobAsync(JobType, Properties, Duplicate, Nothing)
        End Sub
        
        Public Overloads Sub AddJobAsync(ByVal JobType As Integer, ByVal Properties As String, ByVal Duplicate As String, ByVal userState As Object)
            If (Me.AddJobOperationCompleted Is Nothing) Then
                Me.AddJobOperationCompleted = AddressOf Me.OnAddJobOperationCompleted
            End If
            ' The argument order must match the AddJob signature, because the base class
            ' serializes this array by position against that method's parameters.
            Me.InvokeAsync("AddJob", New Object() {JobType, Properties, Duplicate}, Me.AddJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddJobOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddJobCompleted(Me, New AddJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAuditInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAuditInfo(ByVal JobID As Integer) As String
            ' JobID is sent as an Integer. The reply comes back as one string, and this method
            ' does not parse any structure inside it.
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
            ' Takes no arguments, so every call sends the same request. The returned string is
            ' passed to the caller without being checked or parsed.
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
            ' Same request shape as GetUsersFromAudit under a different SOAP action. The reply is
            ' returned as a single unparsed string.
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
            ' Not the same operation as GetJobsTypes further down: each uses its own action name
            ' and method name.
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
        Public Function GetAuditRecords(ByVal [User] As String, ByVal Computer As String, ByVal JobTypeName As String, ByVal Days As Integer) As String
            ' The four filters are sent in this exact order. The brackets around [User] only
            ' escape the Visual Basic keyword; the parameter, and so the element sent, is still
            ' named User.
            Dim results() As Object = Me.Invoke("GetAuditRecords", New Object() {[User], Computer, JobTypeName, Days})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetAuditRecordsAsync(ByVal [User] As String, ByVal Computer As String, ByVal JobTypeName As String, ByVal Days As Integer)
            Me.GetAuditRecordsAsync([User], Computer, JobTypeName, Days, Nothing)
        End Sub
        
        Public Overloads Sub GetAuditRecordsAsync(ByVal [User] As String, ByVal Computer As String, ByVal JobTypeName As String, ByVal Days As Integer, ByVal userState As Object)
            If (Me.GetAuditRecordsOperationCompleted Is Nothing) Then
                Me.GetAuditRecordsOperationCompleted = AddressOf Me.OnGetAuditRecordsOperationCompleted
            End If
            ' The argument array is built fresh on each call from ByVal copies. Changing the
            ' caller's variables after this line does not affect a request already started.
            Me.InvokeAsync("GetAuditRecords", New Object() {[User], Computer, JobTypeName, Days}, Me.GetAuditRecordsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAuditRecordsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAuditRecordsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAuditRecordsCompleted(Me, New GetAuditRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAuditRecordsAndStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAuditRecordsAndStatus(ByVal JobID As String) As String
            ' JobID is a String here, unlike the Integer JobID of GetAuditInfo. Any numeric
            ' formatting of the id is the caller's responsibility.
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
            ' Source is forwarded as the single request element without any checking. An empty or
            ' Nothing value is sent as given.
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
            ' Parameterless request. The reply is a single string that this method hands back
            ' without parsing.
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
            ' Returns an Integer. As in AddJob, CType converts results(0) at run time under Option
            ' Strict Off.
            Dim results() As Object = Me.Invoke("MaximumSubActionStep", New Object() {JobType})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub MaximumSubActionStepAsync(ByVal JobType As String)
            Me.MaximumSubActionStepAsync(JobType, Nothing)
        End Sub
        
        Public Overloads Sub MaximumSubActionStepAsync(ByVal JobType As String, ByVal userState As Object)
            If (Me.MaximumSubActionStepOperationCompleted Is Nothing) Then
                Me.MaximumSubActionStepOperationCompleted = AddressOf Me.OnMaximumSubActionStepOperationCompleted
            End If
            ' The completed event delivers the Integer inside the Results array, which
            ' MaximumSubActionStepCompletedEventArgs receives unconverted.
            Me.InvokeAsync("MaximumSubActionStep", New Object() {JobType}, Me.MaximumSubActionStepOperationCompleted, userState)
        End Sub
        
        Private Sub OnMaximumSubActionStepOperationCompleted(ByVal arg As Object)
            If (Not (Me.MaximumSubActionStepCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MaximumSubActionStepCompleted(Me, New MaximumSubActionStepCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending async call started with this same
        ''' userState object. The Completed event for that call then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as a local web server, for the credential default
        ''' applied in the constructor and undone in the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or String.Empty returns False before any parsing, so an unset URL never
            ' reaches the Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw
            ' UriFormatException. That exception propagates out of the constructor or the Url
            ' setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must hold. For a localhost URL on port 8080, Port is 8080 and the host
            ' matches ignoring case, so the result is True. On port 80, or for an http URL with no
            ' port (where Port reports 80), the result is False. A numeric loopback host also
            ' gives False, because only the host name is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
