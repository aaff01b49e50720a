' Stands in for Visual Studio's automation objects: DTE and the event objects that the host hands in.
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies

Public Class HostObject
    Inherits RealProxy

    Private ReadOnly Handlers As New Hashtable

    Public Sub New(Type As Type)
        MyBase.New(Type)
    End Sub

    ''' <summary>
    ''' Calls other than handler add/remove return Nothing, unlike Visual Studio's real objects.
    ''' </summary>
    Public Overrides Function Invoke(Message As IMessage) As IMessage
        Dim CallMessage As IMethodCallMessage = Message
        Dim Parts = CallMessage.MethodName.Split("_"c)
        If Parts(0) = "add" Then Handlers(Parts(1)) = [Delegate].Combine(Handlers(Parts(1)), CallMessage.Args(0))
        If Parts(0) = "remove" Then Handlers(Parts(1)) = [Delegate].Remove(Handlers(Parts(1)), CallMessage.Args(0))
        Return New ReturnMessage(Nothing, Nothing, 0, Nothing, CallMessage)
    End Function

    Public Sub Raise(EventName As String, ParamArray Args() As Object)
        Dim Handler As [Delegate] = Handlers(EventName)
        Handler?.DynamicInvoke(Args)
    End Sub
End Class
