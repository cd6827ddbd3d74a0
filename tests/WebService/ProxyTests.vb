Option Strict Off

' 009's Jobs proxy calling the served web service. 008 holds a class of the same full name, so 009 is loaded
' from its own build output and called late bound.
Public Class ProxyTests
    Private Shared Function NewProxy() As Object
        Dim library As String = Path.Combine(TestServers.PartFolder("009_WindowsApplication1comsynoviopor"), "src", "bin", "Debug", "net48", "WindowsApplication1comsynoviopor.dll")
        ' The assembly is loaded by path with LoadFrom and the proxy is created by full type name.
        ' Option Strict Off lets Url and the calls below bind at run time.
        Dim proxy As Object = Activator.CreateInstance(Reflection.Assembly.LoadFrom(library).GetType("WindowsApplication1.com.synovio.portal.Jobs"))
        proxy.Url = TestServers.EnsureWebService()
        Return proxy
    End Function

    <Fact>
    Public Sub BlockingCallAnswersFromTheService()
        Assert.Equal("Hello World", NewProxy().HelloWorld())
    End Sub

    <Fact>
    Public Sub AsyncCallRaisesItsCompletedEvent()
        Dim proxy As Object = NewProxy()
        Dim answer As Object = Nothing
        Dim completed As New Threading.ManualResetEvent(False)
        Dim handler As Action(Of Object, Object) = Sub(sender, e)
                                                       answer = e
                                                       completed.Set()
                                                   End Sub
        Dim completedEvent As Reflection.EventInfo = proxy.GetType().GetEvent("HelloWorldCompleted")
        ' The lambda takes two Objects, so CreateDelegate can bind its Target and Method to the
        ' event's own handler type, whose sender and argument types it accepts.
        completedEvent.AddEventHandler(proxy, [Delegate].CreateDelegate(completedEvent.EventHandlerType, handler.Target, handler.Method))
        proxy.HelloWorldAsync("state")
        ' Waits up to 60 seconds. answer then holds the event arguments, whose UserState echoes
        ' the "state" passed to HelloWorldAsync.
        Assert.True(completed.WaitOne(60000))
        Assert.Null(answer.Error)
        Assert.Equal("state", answer.UserState)
        Assert.Equal("Hello World", answer.Result)
    End Sub
End Class
