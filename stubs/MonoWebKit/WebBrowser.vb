' Stand-in for the "mono-webkit" browser engine that Mono's Windows Forms WebBrowser loads when
' MONO_BROWSER_ENGINE=webkit. It renders nothing: it fetches a page's text with WebClient (so
' http_proxy applies) and hands it back as the document. Only the members Windows Forms calls for
' Navigate, DocumentCompleted and DocumentText do anything.

''' <summary>
''' The engine that Mono.WebBrowser's Manager creates by name. Creating it gives an Engine proxy,
''' which Windows Forms then uses as Mono.WebBrowser.IWebBrowser.
''' </summary>
<EngineProxy>
Public Class WebBrowser
    Inherits ContextBoundObject
End Class

<AttributeUsage(AttributeTargets.Class)>
Friend Class EngineProxyAttribute
    Inherits ProxyAttribute

    Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
        Return CType(New Engine().GetTransparentProxy(), MarshalByRefObject)
    End Function
End Class

''' <summary>
''' Stands for the engine's IWebBrowser and for the INavigation, IDocument and IElement it hands
''' out, which are large, answering only the members Windows Forms calls: Load, Navigation, Go,
''' Document, DocumentElement, OuterHTML and LoadFinished. Every other member does nothing.
''' </summary>
Friend Class Engine
    Inherits RealProxy
    Implements IRemotingTypeInfo

    Private page As String
    Private loadFinishedHandlers As LoadFinishedEventHandler

    Public Sub New()
        MyBase.New(GetType(WebBrowser))
    End Sub

    Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

    Public Function CanCastTo(fromType As Type, o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
        Return True
    End Function

    Public Overrides Function Invoke(msg As IMessage) As IMessage
        If TypeOf msg Is IConstructionCallMessage Then
            Return EnterpriseServicesHelper.CreateConstructionReturnMessage(CType(msg, IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
        End If
        Dim methodCall As IMethodCallMessage = CType(msg, IMethodCallMessage)
        Dim returnType As Type = CType(methodCall.MethodBase, Reflection.MethodInfo).ReturnType
        Dim result As Object = Nothing
        Select Case methodCall.MethodName
            Case "Load"
                result = True
            Case "get_Navigation", "get_DocumentElement"
                result = GetTransparentProxy()
            Case "get_Document"
                If page IsNot Nothing Then result = GetTransparentProxy()
            Case "get_OuterHTML"
                result = page
            Case "Go"
                If TypeOf methodCall.GetArg(0) Is String Then Go(CStr(methodCall.GetArg(0)))
            Case "add_LoadFinished"
                loadFinishedHandlers = CType([Delegate].Combine(loadFinishedHandlers, methodCall.GetArg(0)), LoadFinishedEventHandler)
            Case Else
                If returnType.IsValueType AndAlso returnType IsNot GetType(Void) Then result = Activator.CreateInstance(returnType)
        End Select
        Return New ReturnMessage(result, Nothing, 0, methodCall.LogicalCallContext, methodCall)
    End Function

    ''' <summary>
    ''' Fetches the address on a worker thread, then, on the thread that called Go and after Go has
    ''' returned, keeps the text as the document and raises LoadFinished. A page that cannot be
    ''' fetched loads as the text of its error, as a browser shows an error page.
    ''' </summary>
    Private Sub Go(url As String)
        Dim context As SynchronizationContext = If(SynchronizationContext.Current, New SynchronizationContext())
        ThreadPool.QueueUserWorkItem(
            Sub(state)
                Dim text As String
                Try
                    Using client As New WebClient()
                        text = client.DownloadString(url)
                    End Using
                Catch ex As WebException
                    text = ex.Message
                End Try
                context.Post(
                    Sub(posted)
                        page = text
                        If loadFinishedHandlers IsNot Nothing Then loadFinishedHandlers(GetTransparentProxy(), New LoadFinishedEventArgs(url))
                    End Sub, Nothing)
            End Sub)
    End Sub
End Class
