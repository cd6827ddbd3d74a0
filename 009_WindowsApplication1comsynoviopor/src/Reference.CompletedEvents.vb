' Carries the outcomes of asynchronous web service calls back to the code that subscribed to them,
' as one handler delegate plus one completion-argument class per operation. Each argument class is
' built from an object array of return values together with the exception, cancelled flag and user
' state that the base AsyncCompletedEventArgs keeps. Each public property first calls
' RaiseExceptionIfNecessary and only then casts one slot of that array, so reading a result
' rethrows any failure or cancellation of the call. Handlers that want to avoid that throw should
' check Error and Cancelled before touching Result.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' Handler signature for the GetJobsTypes completion; the sender comes first and the args object
''' holds the String result plus the error and cancellation state.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub GetJobsTypesCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobsTypesCompletedEventArgs)

''' <summary>
''' Unlike most handlers here, its args class exposes an Integer result rather than a String.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub MaximumSubActionStepCompletedEventHandler(ByVal sender As Object, ByVal e As MaximumSubActionStepCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub GetUsersFromAuditCompletedEventHandler(ByVal sender As Object, ByVal e As GetUsersFromAuditCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub GetAuditInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAuditInfoCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub GetAuditRecordsAndStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetAuditRecordsAndStatusCompletedEventArgs)

''' <summary>
''' Its args class is the only one here that exposes two values, Result and Duplicate.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub AddJobCompletedEventHandler(ByVal sender As Object, ByVal e As AddJobCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub GetComputersFromAuditCompletedEventHandler(ByVal sender As Object, ByVal e As GetComputersFromAuditCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub GetAuditRecordsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAuditRecordsCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub GetCurrentJobsCompletedEventHandler(ByVal sender As Object, ByVal e As GetCurrentJobsCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
Public Delegate Sub GetJobTypesFromAuditCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobTypesFromAuditCompletedEventArgs)

''' <summary>
''' Wraps the AddJob reply, which has two return values read from separate slots of one array.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class AddJobCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Return values in reply order: slot 0 feeds Result and slot 1 feeds Duplicate. The array is
    ''' kept by reference as passed in.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in the same assembly can build these; the base class keeps the
    ''' exception, cancelled flag and user state.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Integer
        Get
            ' Throws a TargetInvocationException wrapping Error when the call failed, or an
            ' InvalidOperationException when it was cancelled, so no value is read from a call
            ' that did not finish.
            Me.RaiseExceptionIfNecessary
            ' Goes through VB conversion rules, so an empty slot reads as 0 rather than throwing.
            Return CType(Me.results(0),Integer)
        End Get
    End Property
    
    ''' <summary>
    ''' Second value of the AddJob reply, kept apart from the Integer Result.
    ''' </summary>
    Public ReadOnly Property Duplicate() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Needs the array to hold at least two entries; a one-entry array throws
            ' IndexOutOfRangeException here.
            Return CType(Me.results(1),String)
        End Get
    End Property
End Class

''' <summary>
''' Holds the single String reply of GetAuditInfo in slot 0.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetAuditInfoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Rethrows the stored failure or cancellation before the value is read.
            Me.RaiseExceptionIfNecessary
            ' A Nothing slot yields Nothing, not an empty string.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Same single-String pattern, for the GetUsersFromAudit reply.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetUsersFromAuditCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Any error or cancellation surfaces here, on first access to Result.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Single-String wrapper for the GetComputersFromAudit reply.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetComputersFromAuditCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Reading Result on a failed call throws instead of returning a value.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Single-String wrapper for the GetJobTypesFromAudit reply.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetJobTypesFromAuditCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Same guard as the other classes: a failure or cancellation is rethrown before the
            ' value is read.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Single-String wrapper for the GetAuditRecords reply.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetAuditRecordsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Reading Result more than once rethrows the same stored error each time.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Single-String wrapper for the GetAuditRecordsAndStatus reply; status and records arrive together
''' in that one string, not in separate slots.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetAuditRecordsAndStatusCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Guard first, so a cancelled call is reported as an exception rather than as a
            ' Nothing result.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Single-String wrapper for the GetCurrentJobs reply.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetCurrentJobsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Raises the stored error before the cast, as the other classes do.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Single-String wrapper for the GetJobsTypes reply.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetJobsTypesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' A failure or cancellation surfaces here before slot 0 is touched.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Wraps the Integer reply of MaximumSubActionStep, the second Integer-result class besides AddJob.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class MaximumSubActionStepCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Integer
        Get
            ' The error check runs before the cast, so a failed call throws its exception rather
            ' than reading as 0.
            Me.RaiseExceptionIfNecessary
            ' An empty slot converts to 0, which cannot be told apart from a genuine zero reply.
            Return CType(Me.results(0),Integer)
        End Get
    End Property
End Class
