Imports System.IO
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Http
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies

''' <summary>
''' The connection to a DORVODOR server: .NET Remoting over HTTP to sURL & "/" & each service's
''' DORVODOR_Service_* constant, with the binary formatter or, for sTransportFormat "SOAP", the SOAP
''' formatter. Each client has its own channel (registered nowhere), so clients with different
''' formats, timeouts or proxies can live side by side in one process.
''' </summary>
Public Class TORVEDOR_RemoteDORVODORClient
    Implements IDisposable

    ''' <summary>
    ''' Builds one HTTP client channel whose sink chain runs formatter, then the response-buffering
    ''' sink, then the channel's own transport. Each service property asks Connect for a fresh
    ''' message sink and transparent proxy bound to that service's URL. Calls on the returned
    ''' interface reach ServiceProxy.Invoke, which stamps the URL on the message and sends it
    ''' synchronously down the chain. Dispose only drops the channel, after which Connect refuses
    ''' new proxies.
    ''' </summary>
    Private oChannel As HttpClientChannel
    Private sServerURL As String

    Public Sub New(ByVal sURL As String, ByVal iTimeout As Integer, ByVal sTransportFormat As String, ByVal oProxySettings As PelnoRa.DORVODOR_ProxySettings)
        Dim oProperties As New Hashtable
        Dim oFormatter As IClientChannelSinkProvider

        If sURL Is Nothing OrElse sURL.Trim = "" Then Throw New Exception("No DORVODOR server URL is set.")
        sServerURL = sURL.Trim.TrimEnd("/"c)
        ' HttpClientChannel reads "timeout" in milliseconds and applies it to each request.
        oProperties("timeout") = iTimeout
        ' The proxy keys are set only for valid proxy settings; otherwise the channel is given no
        ' proxy name or port.
        If Not oProxySettings Is Nothing AndAlso oProxySettings.ValidProxySettings Then
            oProperties("proxyName") = oProxySettings.URL
            oProperties("proxyPort") = oProxySettings.Port
        End If
        ' The match is exact and case-sensitive: "soap", Nothing or any other value selects the
        ' binary formatter.
        If sTransportFormat = "SOAP" Then
            oFormatter = New SoapClientFormatterSinkProvider
        Else
            oFormatter = New BinaryClientFormatterSinkProvider
        End If
        ' Mono's web client keeps a connection busy until its response has been read to the end.
        oFormatter.Next = New ResponseBufferSinkProvider
        ' The channel is never registered with ChannelServices, so only proxies made by this
        ' instance's Connect use it.
        oChannel = New HttpClientChannel(oProperties, oFormatter)
    End Sub

    ''' <summary>
    ''' Every read builds a new sink and proxy, so a caller that reads this once and keeps the
    ''' interface avoids rebuilding them.
    ''' </summary>
    Public ReadOnly Property LANLAREL() As PelnoRa.IDORVODOR_LANLAREL
        Get
            Return CType(Connect(GetType(PelnoRa.IDORVODOR_LANLAREL), PelnoRa.DORVODOR_Proxy_Constants.DORVODOR_Service_LANLAREL), PelnoRa.IDORVODOR_LANLAREL)
        End Get
    End Property

    Public ReadOnly Property FileUpload() As PelnoRa.IDORVODOR_FileUpload
        Get
            Return CType(Connect(GetType(PelnoRa.IDORVODOR_FileUpload), PelnoRa.DORVODOR_Proxy_Constants.DORVODOR_Service_FileUpload), PelnoRa.IDORVODOR_FileUpload)
        End Get
    End Property

    Public ReadOnly Property FileDownload() As PelnoRa.IDORVODOR_FileDownload
        Get
            Return CType(Connect(GetType(PelnoRa.IDORVODOR_FileDownload), PelnoRa.DORVODOR_Proxy_Constants.DORVODOR_Service_FileDownload), PelnoRa.IDORVODOR_FileDownload)
        End Get
    End Property

    ''' <summary>
    ''' Proxies already handed out keep references to their own sinks; only later Connect calls see
    ''' the cleared channel.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        oChannel = Nothing
    End Sub

    Private Function Connect(ByVal oType As Type, ByVal sService As String) As Object
        If oChannel Is Nothing Then Throw New ObjectDisposedException("TORVEDOR_RemoteDORVODORClient")
        Dim sObjectURI As String = Nothing
        Dim sURL As String = sServerURL & "/" & sService
        ' The object URI the channel passes back is not used; the full service URL is what Invoke
        ' sends.
        Dim oSink As IMessageSink = oChannel.CreateMessageSink(sURL, Nothing, sObjectURI)
        ' The transparent proxy can be cast to oType, and every call on it is routed to
        ' ServiceProxy.Invoke.
        Return New ServiceProxy(oType, sURL, oSink).GetTransparentProxy()
    End Function

    ''' <summary>
    ''' Hands each call on the service's interface to the channel's sink chain for its URL.
    ''' </summary>
    Private Class ServiceProxy
        Inherits RealProxy

        Private ReadOnly sURL As String
        Private ReadOnly oSink As IMessageSink

        Public Sub New(ByVal oType As Type, ByVal sServiceURL As String, ByVal oMessageSink As IMessageSink)
            MyBase.New(oType)
            sURL = sServiceURL
            oSink = oMessageSink
        End Sub

        Public Overrides Function Invoke(ByVal oMessage As IMessage) As IMessage
            ' The transport sink takes the target address from the message's "__Uri" property, so
            ' it must be set before sending.
            oMessage.Properties("__Uri") = sURL
            ' Every call is synchronous; a server exception comes back inside the return message
            ' and the transparent proxy rethrows it to the caller.
            Return oSink.SyncProcessMessage(oMessage)
        End Function
    End Class

    ''' <summary>
    ''' Placed after the formatter: reads each response into memory and closes the HTTP response.
    ''' </summary>
    Private Class ResponseBufferSinkProvider
        Implements IClientChannelSinkProvider

        Private oNext As IClientChannelSinkProvider

        ''' <summary>
        ''' HttpClientChannel appends its transport provider after the last provider in the chain,
        ''' so this property ends up pointing at the transport.
        ''' </summary>
        Public Property [Next]() As IClientChannelSinkProvider Implements IClientChannelSinkProvider.Next
            Get
                Return oNext
            End Get
            Set(ByVal value As IClientChannelSinkProvider)
                oNext = value
            End Set
        End Property

        Public Function CreateSink(ByVal oChannel As IChannelSender, ByVal sURL As String, ByVal oRemoteChannelData As Object) As IClientChannelSink Implements IClientChannelSinkProvider.CreateSink
            ' The transport's sink is wrapped, so the buffering runs after the HTTP exchange and
            ' before the formatter reads the reply.
            Return New ResponseBufferSink(oNext.CreateSink(oChannel, sURL, oRemoteChannelData))
        End Function
    End Class

    Private Class ResponseBufferSink
        Implements IClientChannelSink

        Private ReadOnly oNextSink As IClientChannelSink

        Public Sub New(ByVal oSink As IClientChannelSink)
            oNextSink = oSink
        End Sub

        Public ReadOnly Property Properties() As IDictionary Implements IChannelSinkBase.Properties
            Get
                Return oNextSink.Properties
            End Get
        End Property

        Public ReadOnly Property NextChannelSink() As IClientChannelSink Implements IClientChannelSink.NextChannelSink
            Get
                Return oNextSink
            End Get
        End Property

        Public Sub ProcessMessage(ByVal oMessage As IMessage, ByVal oRequestHeaders As ITransportHeaders, ByVal oRequestStream As Stream, ByRef oResponseHeaders As ITransportHeaders, ByRef oResponseStream As Stream) Implements IClientChannelSink.ProcessMessage
            oNextSink.ProcessMessage(oMessage, oRequestHeaders, oRequestStream, oResponseHeaders, oResponseStream)
            Dim oBuffer As New MemoryStream
            ' The whole reply is read before the network stream is closed, which releases the
            ' connection even if the formatter stops early.
            oResponseStream.CopyTo(oBuffer)
            oResponseStream.Close()
            ' Without rewinding, the formatter would start reading at the end of the buffer and
            ' find no data.
            oBuffer.Position = 0
            oResponseStream = oBuffer
        End Sub

        Public Sub AsyncProcessRequest(ByVal oSinkStack As IClientChannelSinkStack, ByVal oMessage As IMessage, ByVal oHeaders As ITransportHeaders, ByVal oStream As Stream) Implements IClientChannelSink.AsyncProcessRequest
            ' Asynchronous requests pass straight through, so only the ProcessMessage path buffers
            ' its responses.
            oNextSink.AsyncProcessRequest(oSinkStack, oMessage, oHeaders, oStream)
        End Sub

        Public Sub AsyncProcessResponse(ByVal oSinkStack As IClientResponseChannelSinkStack, ByVal oState As Object, ByVal oHeaders As ITransportHeaders, ByVal oStream As Stream) Implements IClientChannelSink.AsyncProcessResponse
            oSinkStack.AsyncProcessResponse(oHeaders, oStream)
        End Sub

        Public Function GetRequestStream(ByVal oMessage As IMessage, ByVal oHeaders As ITransportHeaders) As Stream Implements IClientChannelSink.GetRequestStream
            Return oNextSink.GetRequestStream(oMessage, oHeaders)
        End Function
    End Class
End Class
