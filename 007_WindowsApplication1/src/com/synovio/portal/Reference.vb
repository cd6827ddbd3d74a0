' Holds the results of asynchronous web service calls and hands them to callers once each call
' finishes. Each class keeps the raw object array for one operation, and passes the error, the
' cancelled flag and the caller's state object to AsyncCompletedEventArgs. Every typed getter
' first lets the base class throw for a failed or cancelled call, and only then reads and converts
' a fixed slot of the array. Each delegate at the end is the handler signature for one operation's
' completion event and receives the matching arguments class.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Namespace com.synovio.portal
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw values returned by the call, kept in reply order. The getters below read slot 0, so
        ''' the array must hold at least one element whenever the call succeeded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build these arguments; the public side can
        ''' only read them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the error, the cancelled flag and the user state, and uses the
            ' first two later to decide whether reading a result must throw.
            MyBase.New(exception, cancelled, userState)
            ' Only the array reference is stored, not a copy, so later changes to the caller's
            ' array show through the getter.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Runs before the array is touched: a call that failed or was cancelled then
                ' throws here, instead of causing an indexing or conversion error on results that
                ' may be incomplete.
                Me.RaiseExceptionIfNecessary
                ' CType on a Nothing slot returns Nothing, so a call that returned nothing gives a
                ' null string rather than an error.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddJobCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds two values for this operation: slot 0 is read as an Integer and slot 1 as a
        ''' String.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same contract as the other constructors; the array must have at least two slots for
        ''' Duplicate to be readable.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Shared by Result and Duplicate, so both views always come from one reply.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Both getters repeat this check, so reading Duplicate alone still raises a stored
                ' error.
                Me.RaiseExceptionIfNecessary
                ' CType of a Nothing slot gives 0, and a boxed numeric string such as "7" converts
                ' to 7, while text that is not numeric throws InvalidCastException. Example:
                ' results {42, "x"} gives Result 42.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Duplicate() As String
            Get
                ' Checked separately from Result, since a caller may read only this property.
                Me.RaiseExceptionIfNecessary
                ' Second slot of the reply; with results {42, "x"} this returns "x", and with a
                ' one-element array it throws IndexOutOfRangeException.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAuditInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' One-element reply whose only value is read as a String.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and passes status to the base class, following the same pattern as
        ''' every other arguments class here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A stored error is rethrown here, wrapped by the base class, before any result is
                ' read.
                Me.RaiseExceptionIfNecessary
                ' The whole string is returned as received; any parsing of its contents is left to
                ' the handler.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUsersFromAuditCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array; slot 0 carries the string result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Called once per completed call; the instance is then passed to the handler unchanged.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' On cancellation this throws InvalidOperationException, so handlers should test
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 converted to String, with Nothing passed through as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetComputersFromAuditCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for this call, read only through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Error, cancelled flag and state go to the base class; only the values stay here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as the other getters: status is checked before data.
                Me.RaiseExceptionIfNecessary
                ' Returns slot 0 as a String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetJobTypesFromAuditCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array; one string value is expected in slot 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The same construction order as the other classes: the base is set up first, then the
        ''' reply is kept.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure before the reply is read.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 as a String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAuditRecordsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array holding a single string value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores a reference to the reply for the Result getter.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for an error or cancellation before touching the reply.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 returned as a String, unchanged.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAuditRecordsAndStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array; only slot 0 is exposed, even though the operation name mentions status.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same pattern: status to the base class, values kept here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The status check comes first, so a faulted call never reaches the indexing
                ' below.
                Me.RaiseExceptionIfNecessary
                ' Returns slot 0 as a String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCurrentJobsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for this operation, read through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Builds the arguments from one completed call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 converted to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetJobsTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array; slot 0 holds the string result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and forwards status to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The guard runs on every read, not just the first.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 as a String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MaximumSubActionStepCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array whose slot 0 is read as an Integer.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same contract as the other constructors: the array needs at least one element when the
        ''' call succeeds.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Raises a stored error or the cancellation before the conversion.
                Me.RaiseExceptionIfNecessary
                ' Converted with CType, so Nothing gives 0; a caller therefore cannot tell a
                ' missing value from a real 0. Example: results {3} gives 3.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub AddJobCompletedEventHandler(ByVal sender As Object, ByVal e As AddJobCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub GetAuditInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAuditInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub GetUsersFromAuditCompletedEventHandler(ByVal sender As Object, ByVal e As GetUsersFromAuditCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub GetComputersFromAuditCompletedEventHandler(ByVal sender As Object, ByVal e As GetComputersFromAuditCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub GetJobTypesFromAuditCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobTypesFromAuditCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub GetAuditRecordsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAuditRecordsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub GetAuditRecordsAndStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetAuditRecordsAndStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub GetCurrentJobsCompletedEventHandler(ByVal sender As Object, ByVal e As GetCurrentJobsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub GetJobsTypesCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobsTypesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")>  _
    Public Delegate Sub MaximumSubActionStepCompletedEventHandler(ByVal sender As Object, ByVal e As MaximumSubActionStepCompletedEventArgs)
    
End Namespace
