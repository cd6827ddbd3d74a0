' Wraps a SOAP web service for jobs and audit queries behind one client class, with a
' completion-arguments type for its greeting call. Each operation has a blocking method that
' passes its arguments to Invoke and casts entries of the returned results array. Each also has an
' async pair that lazily caches a callback delegate and calls InvokeAsync. That callback converts
' the framework's completion arguments into a per-operation arguments object and raises the
' matching event, but only when a handler is attached. The Url and UseDefaultCredentials
' properties share a flag so that credentials turned on for a localhost endpoint are dropped when
' the URL later moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' The binding attribute names the SOAP binding the service methods belong to, and
''' DebuggerStepThrough makes the debugger step over these members instead of into them.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="JobsSoap", [Namespace]:="http://tempuri.org/"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class Jobs
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Each of these callback fields stays Nothing until the first async call of its operation,
    ''' then holds one delegate that every later call of that operation reuses.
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
    ''' Holds False only after the constructor itself enabled default credentials for a localhost
    ''' endpoint. Any explicit set of UseDefaultCredentials, or a non-local starting URL, makes it
    ''' True, and then the Url setter no longer touches credentials.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    Public Sub New()
        MyBase.New
        ' Assigns through the shadowed Url property below, not the base one, so the endpoint read
        ' from application settings passes through the credential check in that setter.
        Me.Url = My.MySettings.Default.WindowsApplication2_com_synovio_portal_Jobs
        ' Example: a setting with host localhost on port 8080 passes the check and turns default
        ' credentials on, while the same host on port 80 does not, because the port is below 1024.
        If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
            Me.UseDefaultCredentials = true
            ' Left False to mark the credentials as set automatically, which lets the Url setter
            ' switch them off again later.
            Me.useDefaultCredentialsSetExplicitly = false
        Else
            ' A non-local starting endpoint counts as explicit, so later URL changes never alter
            ' credentials on their own.
            Me.useDefaultCredentialsSetExplicitly = true
        End If
    End Sub
    
    ''' <summary>
    ''' Hides the base Url so each assignment can first decide whether automatically enabled
    ''' credentials should be withdrawn.
    ''' </summary>
    Public Shadows Property Url() As String
        Get
            Return MyBase.Url
        End Get
        Set
            ' All three conditions must hold. The current URL is local, credentials were not set
            ' by the caller, and the new URL is not local. Example: moving from localhost:8080 to
            ' a remote host clears default credentials, while moving between two local ports keeps
            ' them.
            If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                        AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                        AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                ' Writes the base property directly so the explicit-set flag stays False and the
                ' shadowed setter's side effect is avoided.
                MyBase.UseDefaultCredentials = false
            End If
            ' The URL is stored only after the check, because the check must still read the old
            ' value through MyBase.Url.
            MyBase.Url = value
        End Set
    End Property
    
    ''' <summary>
    ''' Hides the base property only to record that the caller chose the credential setting.
    ''' </summary>
    Public Shadows Property UseDefaultCredentials() As Boolean
        Get
            Return MyBase.UseDefaultCredentials
        End Get
        Set
            MyBase.UseDefaultCredentials = value
            ' Once True, the Url setter stops overriding the caller's choice for the rest of this
            ' instance's life.
            Me.useDefaultCredentialsSetExplicitly = true
        End Set
    End Property
    
    ''' <summary>
    ''' Each event fires once per finished async call of its operation, carrying the result, any
    ''' error, the cancelled flag and the caller's userState.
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
    ''' Document/literal wrapped style serializes the parameters by name inside an element named
    ''' after the operation. Invoke locates this attribute through the method name string, so the
    ''' string must stay equal to the method's own name.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function HelloWorld() As String
        ' New Object(-1) {} is a zero-length array, meaning the request carries no parameters.
        Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
        ' Index 0 of the results array is always the operation's return value; later indexes hold
        ' ByRef outputs.
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Supplies Nothing as userState, which suits callers that run only one call of this operation
    ''' at a time.
    ''' </summary>
    Public Overloads Sub HelloWorldAsync()
        Me.HelloWorldAsync(Nothing)
    End Sub
    
    ''' <summary>
    ''' userState is handed back in the completion event and is also the key that CancelAsync uses
    ''' to identify the call.
    ''' </summary>
    Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
        If (Me.HelloWorldOperationCompleted Is Nothing) Then
            ' The delegate is created once and cached in its field, so repeated async calls do not
            ' allocate a new callback.
            Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
        End If
        Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Runs when the async call finishes. InvokeAsync routes the callback through the
    ''' synchronization context captured at the start, so handlers run where that context directs.
    ''' </summary>
    Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
        ' HelloWorldCompletedEvent is the hidden backing field of the HelloWorldCompleted event.
        ' Testing it skips the cast and the allocation when no handler is attached.
        If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The results array is passed whole, and the arguments object rethrows any error or
            ' cancellation when Result is read.
            RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function AddJob(ByVal JobType As Integer, ByVal Properties As String, ByRef Duplicate As String) As Integer
        ' The array order must match the method's parameter order, because the serializer pairs
        ' each value with the parameter in the same position.
        Dim results() As Object = Me.Invoke("AddJob", New Object() {JobType, Properties, Duplicate})
        Duplicate = CType(results(1),String)
        Return CType(results(0),Integer)
    End Function
    
    ''' <summary>
    ''' This overload and the next take Duplicate ByVal, so an async call can never update the
    ''' caller's variable.
    ''' </summary>
    Public Overloads Sub AddJobAsync(ByVal JobType As Integer, ByVal Properties As String, ByVal Duplicate As String)
        Me.AddJobAsync(JobType, Properties, Duplicate, Nothing)
    End Sub
    
    Public Overloads Sub AddJobAsync(ByVal JobType As Integer, ByVal Properties As String, ByVal Duplicate As String, ByVal userState As Object)
        If (Me.AddJobOperationCompleted Is Nothing) Then
            Me.AddJobOperationCompleted = AddressOf Me.OnAddJobOperationCompleted
        End If
        ' Passes the same three values as the blocking form, including Duplicate, so the service
        ' receives identical input.
        Me.InvokeAsync("AddJob", New Object() {JobType, Properties, Duplicate}, Me.AddJobOperationCompleted, userState)
    End Sub
    
    Private Sub OnAddJobOperationCompleted(ByVal arg As Object)
        If (Not (Me.AddJobCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Passing the full results array lets the completion arguments reach both the return
            ' value at index 0 and the echoed Duplicate at index 1.
            RaiseEvent AddJobCompleted(Me, New AddJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAuditInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetAuditInfo(ByVal JobID As Integer) As String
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
        ' Takes no parameters and returns whatever string the service builds. The client does no
        ' parsing, so the text format is set entirely by the server.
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
        ' Works like GetUsersFromAudit: no parameters and a single string taken from results(0).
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
        ' Another parameterless string query. Keep it distinct from GetJobsTypes further down,
        ' which is a separate service operation with its own action name.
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
    Public Function GetAuditRecords(ByVal User As String, ByVal Computer As String, ByVal JobTypeName As String, ByVal Days As Integer) As String
        ' Reordering these four values without reordering the signature would send each one under
        ' the wrong parameter name.
        Dim results() As Object = Me.Invoke("GetAuditRecords", New Object() {User, Computer, JobTypeName, Days})
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetAuditRecordsAsync(ByVal User As String, ByVal Computer As String, ByVal JobTypeName As String, ByVal Days As Integer)
        Me.GetAuditRecordsAsync(User, Computer, JobTypeName, Days, Nothing)
    End Sub
    
    Public Overloads Sub GetAuditRecordsAsync(ByVal User As String, ByVal Computer As String, ByVal JobTypeName As String, ByVal Days As Integer, ByVal userState As Object)
        If (Me.GetAuditRecordsOperationCompleted Is Nothing) Then
            Me.GetAuditRecordsOperationCompleted = AddressOf Me.OnGetAuditRecordsOperationCompleted
        End If
        ' The async call sends the same four values in the same order as the blocking one.
        Me.InvokeAsync("GetAuditRecords", New Object() {User, Computer, JobTypeName, Days}, Me.GetAuditRecordsOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetAuditRecordsOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetAuditRecordsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetAuditRecordsCompleted(Me, New GetAuditRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAuditRecordsAndStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetAuditRecordsAndStatus(ByVal JobID As String) As String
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
        ' Parameterless like GetJobTypesFromAudit, but it targets its own action name.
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
        ' With Option Strict Off, CType converts late. A reply object that cannot convert throws
        ' InvalidCastException at this point.
        Return CType(results(0),Integer)
    End Function
    
    Public Overloads Sub MaximumSubActionStepAsync(ByVal JobType As String)
        Me.MaximumSubActionStepAsync(JobType, Nothing)
    End Sub
    
    Public Overloads Sub MaximumSubActionStepAsync(ByVal JobType As String, ByVal userState As Object)
        If (Me.MaximumSubActionStepOperationCompleted Is Nothing) Then
            Me.MaximumSubActionStepOperationCompleted = AddressOf Me.OnMaximumSubActionStepOperationCompleted
        End If
        ' The completion arguments later receive the integer reply in results(0).
        Me.InvokeAsync("MaximumSubActionStep", New Object() {JobType}, Me.MaximumSubActionStepOperationCompleted, userState)
    End Sub
    
    Private Sub OnMaximumSubActionStepOperationCompleted(ByVal arg As Object)
        If (Not (Me.MaximumSubActionStepCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent MaximumSubActionStepCompleted(Me, New MaximumSubActionStepCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Cancels the pending async call that was started with this same userState. Its event then
    ''' reports Cancelled, and reading its result throws.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
    ''' <summary>
    ''' Decides whether an endpoint counts as local. It requires the host name localhost, compared
    ''' case-insensitively, and a port of 1024 or higher.
    ''' </summary>
    Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
        ' Nothing, or the String.Empty instance, returns False before any parsing, so an unset URL
        ' is never treated as local.
        If ((url Is Nothing)  _
                    OrElse (url Is String.Empty)) Then
            Return false
        End If
        ' System.Uri throws for a string that is not an absolute URI, so a malformed URL fails
        ' here, in the constructor or in the Url setter.
        Dim wsUri As System.Uri = New System.Uri(url)
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            Return true
        End If
        Return false
    End Function
End Class

''' <summary>
''' Carries the outcome of one async HelloWorld call to HelloWorldCompleted handlers.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class HelloWorldCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Holds the raw response array. Only index 0, the string reply, is read.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend keeps construction inside this assembly. OnHelloWorldOperationCompleted is the place
    ''' in this code that creates it.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Throws before the value is read: a TargetInvocationException wrapping Error when the
            ' call failed, or an InvalidOperationException when it was cancelled.
            Me.RaiseExceptionIfNecessary
            ' This line is reached only on success, so results is present and index 0 holds the
            ' reply.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
