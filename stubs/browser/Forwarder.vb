Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies

' Stand-in for the page engine behind Mono's WebBrowser control, which this machine lacks.
' When MONO_BROWSER_ENGINE=webkit, Mono.WebBrowser.Manager loads this assembly (mono-webkit),
' creates Mono.WebKit.WebBrowser and casts it to IWebBrowser. Visual Basic can't declare an event
' whose handler returns a value, as IWebBrowser.CreateNewWindow's does, so that class is a proxy
' over Engine (Engine.vb), which does the work.
<EngineProxy>
Public Class WebBrowser
    Inherits ContextBoundObject
End Class

<AttributeUsage(AttributeTargets.Class)>
Friend Class EngineProxyAttribute
    Inherits ProxyAttribute

    Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
        Return CType(New Forwarder(serverType, GetType(IWebBrowser), New Engine).GetTransparentProxy(), MarshalByRefObject)
    End Function
End Class

' Hands the engine's objects to Mono as the interface each serves: a call to a member of the
' interface runs the target's member of the same name and parameters. Handlers for events the
' target lacks are taken and never called; other members it lacks throw NotSupportedException.
Friend Class Forwarder
    Inherits RealProxy
    Implements Runtime.Remoting.IRemotingTypeInfo

    Private ReadOnly serves As Type
    Private ReadOnly target As Object

    Friend Sub New(proxied As Type, serves As Type, target As Object)
        MyBase.New(proxied)
        Me.serves = serves
        Me.target = target
    End Sub

    Friend Shared Function [For](Of T)(target As Object) As T
        Return CType(New Forwarder(GetType(T), GetType(T), target).GetTransparentProxy(), T)
    End Function

    Public Property TypeName As String Implements Runtime.Remoting.IRemotingTypeInfo.TypeName

    Public Function CanCastTo(fromType As Type, o As Object) As Boolean Implements Runtime.Remoting.IRemotingTypeInfo.CanCastTo
        Return fromType.IsAssignableFrom(serves)
    End Function

    Public Overrides Function Invoke(msg As IMessage) As IMessage
        Dim c = CType(msg, IMethodCallMessage)
        ' Mono sends the constructor of WebBrowser here too, in a message that can't name its
        ' method back: the engine is already made.
        If TypeOf msg Is IConstructionCallMessage Then Return New ConstructionResponse(Nothing, Nothing)
        Dim types = Array.ConvertAll(CType(c.MethodBase, Reflection.MethodInfo).GetParameters(), Function(p) p.ParameterType)
        Dim member = target.GetType().GetMethod(c.MethodName, types)
        Try
            If member IsNot Nothing Then Return New ReturnMessage(member.Invoke(target, c.Args), Nothing, 0, Nothing, c)
            If c.MethodName.StartsWith("add_") OrElse c.MethodName.StartsWith("remove_") Then Return New ReturnMessage(Nothing, Nothing, 0, Nothing, c)
            Return New ReturnMessage(New NotSupportedException(c.MethodName), c)
        Catch ex As Reflection.TargetInvocationException
            Return New ReturnMessage(ex.InnerException, c)
        End Try
    End Function
End Class
