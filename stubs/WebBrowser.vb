' Stand-in for a browser engine, which is not rebuilt here. With MONO_BROWSER_ENGINE=webkit, Mono's
' WebBrowser loads this assembly (mono-webkit), creates Mono.WebKit.WebBrowser and drives it as an
' IWebBrowser. It fetches each page with an HTTP GET, keeps the history and raises the load events;
' it draws nothing, so the browser area stays plain. Only what Mono's WebBrowser calls does anything.
' Visual Basic cannot implement IWebBrowser itself (its CreateNewWindow event returns a value), so
' creating a WebBrowser hands out an Engine proxy that answers its calls.
<Engine()> _
Public Class WebBrowser
    Inherits ContextBoundObject
End Class

<AttributeUsage(AttributeTargets.Class)> _
Public Class EngineAttribute
    Inherits ProxyAttribute

    Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
        Return CType(New Engine().GetTransparentProxy(), MarshalByRefObject)
    End Function
End Class

' One proxy serves as the browser, its Navigation and its Document (of which only Url is read).
Public Class Engine
    Inherits RealProxy
    Implements IRemotingTypeInfo

    Private host As Control
    Private ReadOnly handlers As New Dictionary(Of String, [Delegate])
    Private ReadOnly history As New List(Of String)
    Private current As Integer = -1
    Private address As String

    Public Sub New()
        MyBase.New(GetType(WebBrowser))
    End Sub

    Public Property TypeName() As String Implements IRemotingTypeInfo.TypeName

    Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
        Return fromType Is GetType(IWebBrowser) OrElse fromType Is GetType(INavigation) OrElse fromType Is GetType(IDocument)
    End Function

    Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
        If TypeOf msg Is IConstructionCallMessage Then
            Return EnterpriseServicesHelper.CreateConstructionReturnMessage(CType(msg, IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
        End If
        Dim methodCall As IMethodCallMessage = CType(msg, IMethodCallMessage)
        Dim args As Object() = methodCall.Args
        Dim result As Object = Nothing
        Select Case methodCall.MethodName
            Case "Load"
                host = Control.FromHandle(CType(args(0), IntPtr))
                result = True
            Case "get_Navigation", "get_Document"
                result = GetTransparentProxy()
            Case "get_Url"
                result = address
            Case "add_LoadStarted", "add_LoadCommited", "add_LoadFinished"
                Dim name As String = methodCall.MethodName.Substring(4)
                handlers(name) = [Delegate].Combine(If(handlers.ContainsKey(name), handlers(name), Nothing), CType(args(0), [Delegate]))
            Case "Go"
                If args.Length = 1 AndAlso TypeOf args(0) Is String Then Go(CStr(args(0)))
            Case "Back"
                result = Move(-1)
            Case "Forward"
                result = Move(1)
            Case "get_CanGoBack"
                result = current > 0
            Case "get_CanGoForward"
                result = current < history.Count - 1
            Case "Reload"
                If current >= 0 Then Open(history(current), False)
            Case Else
                Dim returnType As Type = CType(methodCall.MethodBase, MethodInfo).ReturnType
                If returnType.IsValueType AndAlso returnType IsNot GetType(Void) Then result = Activator.CreateInstance(returnType)
        End Select
        Return New ReturnMessage(result, Nothing, 0, methodCall.LogicalCallContext, methodCall)
    End Function

    ' An address without a scheme is taken as http; one that still forms no URI is not navigated.
    Private Sub Go(ByVal url As String)
        If url = "" Then url = "about:blank"
        If url.IndexOf("://") < 0 AndAlso Not url.StartsWith("about:") Then url = "http://" & url
        Dim target As Uri = Nothing
        If Uri.TryCreate(url, UriKind.Absolute, target) Then Open(target.AbsoluteUri, True)
    End Sub

    Private Function Move(ByVal steps As Integer) As Boolean
        If current + steps < 0 OrElse current + steps >= history.Count Then Return False
        current += steps
        Open(history(current), False)
        Return True
    End Function

    ' Navigating is raised at once; the page is fetched after the caller returns, on the form's thread.
    Private Sub Open(ByVal url As String, ByVal record As Boolean)
        Raise("LoadStarted", New LoadStartedEventArgs(url, ""))
        host.BeginInvoke(New MethodInvoker(Sub() Finish(url, record)))
    End Sub

    Private Sub Finish(ByVal url As String, ByVal record As Boolean)
        address = url
        If url.StartsWith("http") Then
            Try
                Using response As WebResponse = WebRequest.Create(url).GetResponse()
                    address = response.ResponseUri.AbsoluteUri
                End Using
            Catch ex As WebException
                ' A failed load still ends, at the address asked for, as on an error page.
            End Try
        End If
        If record Then
            history.RemoveRange(current + 1, history.Count - current - 1)
            history.Add(address)
            current += 1
        End If
        Raise("LoadCommited", New LoadCommitedEventArgs(address))
        Raise("LoadFinished", New LoadFinishedEventArgs(address))
    End Sub

    Private Sub Raise(ByVal name As String, ByVal e As EventArgs)
        If handlers.ContainsKey(name) Then handlers(name).DynamicInvoke(GetTransparentProxy(), e)
    End Sub

End Class
