' Stand-in web engine for Mono's WebBrowser control, which has no engine on this machine. With
' MONO_BROWSER_ENGINE=webkit, Mono loads the assembly "mono-webkit", makes the class
' Mono.WebKit.WebBrowser and takes it as a Mono.WebBrowser.IWebBrowser. Visual Basic cannot
' declare that interface's CreateNewWindow event (its delegate returns a value), so the class is
' served by a proxy that answers the interface's calls. It draws nothing and fetches nothing: a
' navigation makes its URL the current page, raises the events that make WebBrowser.Url report
' it, and is written to standard error, as is each reload. Calls that WebBrowser makes and this
' engine has no use for return their type's default.
Namespace Mono.WebKit
    <Engine()>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    ''' <summary>
    ''' Makes each new WebBrowser an Engine's proxy.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class EngineAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
            Return CType(New Engine().GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class

    ''' <summary>
    ''' Answers the calls of IWebBrowser and of its INavigation, which is the same proxy.
    ''' </summary>
    Friend Class Engine
        Inherits RealProxy
        Implements IRemotingTypeInfo

        ''' <summary>
        ''' The URL of the current page, Nothing before the first navigation.
        ''' </summary>
        Private Current As String
        ''' <summary>
        ''' The handlers added to each event, by event name.
        ''' </summary>
        Private ReadOnly Handlers As New Dictionary(Of String, [Delegate])

        Public Sub New()
            MyBase.New(GetType(WebBrowser))
        End Sub

        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

        Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType Is GetType(IWebBrowser) Or fromType Is GetType(INavigation) Or fromType.IsAssignableFrom(GetType(WebBrowser))
        End Function

        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            If TypeOf msg Is IConstructionCallMessage Then
                Return EnterpriseServicesHelper.CreateConstructionReturnMessage(CType(msg, IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
            End If
            Dim CallMsg As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim ReturnType As Type = CType(CallMsg.MethodBase, Reflection.MethodInfo).ReturnType
            Dim Result As Object = Nothing
            If ReturnType.IsValueType And ReturnType IsNot GetType(Void) Then Result = Activator.CreateInstance(ReturnType)

            Select Case CallMsg.MethodName
                Case "Load"
                    ' WebBrowser also calls Shutdown from its finalizer, which a proxy cannot answer
                    ' while the process ends; its control is kept from being finalized.
                    GC.SuppressFinalize(Control.FromHandle(CallMsg.Args(0)))
                    Result = True
                Case "get_Navigation"
                    Result = GetTransparentProxy()
                Case "Go"
                    If TypeOf CallMsg.Args(0) Is String Then
                        Console.Error.WriteLine("navigate " & CallMsg.Args(0))
                        Open(CallMsg.Args(0))
                    End If
                Case "Reload"
                    If Current IsNot Nothing Then
                        Console.Error.WriteLine("reload " & Current)
                        Open(Current)
                    End If
                Case Else
                    ' add_X and remove_X keep the handlers of event X.
                    Dim EventName As String = Mid(CallMsg.MethodName, InStr(CallMsg.MethodName, "_") + 1)
                    Dim Handler As [Delegate] = Nothing
                    Handlers.TryGetValue(EventName, Handler)
                    If CallMsg.MethodName.StartsWith("add_") Then
                        Handlers(EventName) = [Delegate].Combine(Handler, CType(CallMsg.Args(0), [Delegate]))
                    ElseIf CallMsg.MethodName.StartsWith("remove_") Then
                        Handlers(EventName) = [Delegate].Remove(Handler, CType(CallMsg.Args(0), [Delegate]))
                    End If
            End Select
            Return New ReturnMessage(Result, Nothing, 0, CallMsg.LogicalCallContext, CallMsg)
        End Function

        ''' <summary>
        ''' Raises the events of a load: WebBrowser takes the URL of LoadCommited as its Url.
        ''' </summary>
        Private Sub Open(ByVal url As String)
            Dim Started As New LoadStartedEventArgs(url, "")
            Raise("LoadStarted", Started)
            If Started.Cancel Then Return
            Current = url
            Raise("LoadCommited", New LoadCommitedEventArgs(url))
        End Sub

        Private Sub Raise(ByVal EventName As String, ByVal e As EventArgs)
            Dim Handler As [Delegate] = Nothing
            If Handlers.TryGetValue(EventName, Handler) AndAlso Handler IsNot Nothing Then Handler.DynamicInvoke(GetTransparentProxy(), e)
        End Sub
    End Class
End Namespace
