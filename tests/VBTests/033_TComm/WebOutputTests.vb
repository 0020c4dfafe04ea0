Imports System.Net
Imports TComm.Web
Imports TComSettings.Web
Imports Xunit

''' <summary>
''' WebOutputConnection, the web output's JSON post, against an HttpListener on 127.0.0.1: the
''' Authorization header each authentication type gives, the body and the result of an awaited post.
''' </summary>
Public Class WebOutputTests
    Implements IDisposable

    Private ReadOnly _listener As New HttpListener
    Private ReadOnly _url As String
    ''' <summary>
    ''' The listener thread reads this for every response, so a test sets it before posting.
    ''' </summary>
    Private _status As Integer = 200
    Private _auth As String
    Private _body As String
    Private _contentType As String
    ''' <summary>
    ''' Set only after the response is closed, so a test waiting on it sees the fields of a finished
    ''' request.
    ''' </summary>
    Private ReadOnly _received As New Threading.ManualResetEventSlim

    Private Class ConSettings
        Implements IConnectionSettings
        Public Property AuthenticationType As Authentications Implements IConnectionSettings.AuthenticationType
        Public Property DecryptedPassword As String = "pw" Implements IConnectionSettings.DecryptedPassword
        Public Property Username As String = "user" Implements IConnectionSettings.Username
        Public Property URL As String Implements IConnectionSettings.URL
        Public Property AccessToken As String = "tok123" Implements IConnectionSettings.AccessToken
        ''' <summary>
        ''' True by default. The awaited-post test depends on the task result reflecting the HTTP
        ''' status.
        ''' </summary>
        Public Property SendAsyncAwait As Boolean = True Implements IConnectionSettings.SendAsyncAwait
    End Class

    Public Sub New()
        ' HttpListener prefixes must end with "/".
        _url = "http://127.0.0.1:" & TestSockSettings.FreePort() & "/api/calls/"
        _listener.Prefixes.Add(_url)
        _listener.Start()
        ' Requests are handled one at a time on a pool task. GetContext throws once Dispose closes
        ' the listener, and that ends the loop.
        Task.Run(Sub()
                     While _listener.IsListening
                         Dim ctx As HttpListenerContext
                         Try
                             ctx = _listener.GetContext()
                         Catch
                             Exit While
                         End Try
                         ' Nothing when the request carries no Authorization header, which is what
                         ' the None row expects.
                         _auth = ctx.Request.Headers("Authorization")
                         _contentType = ctx.Request.ContentType
                         Using r As New IO.StreamReader(ctx.Request.InputStream)
                             _body = r.ReadToEnd()
                         End Using
                         ctx.Response.StatusCode = _status
                         ctx.Response.Close()
                         _received.Set()
                     End While
                 End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Close()
    End Sub

    ''' <summary>
    ''' Each row pairs an authentication type with the exact header value expected. Basic and Bearer
    ''' values come from the username, password and token in ConSettings.
    ''' </summary>
    <Theory>
    <InlineData(Authentications.Basic, "Basic dXNlcjpwdw==")>
    <InlineData(Authentications.Bearer, "Bearer tok123")>
    <InlineData(Authentications.None, Nothing)>
    Public Sub PostJson_SendsBodyWithTheAuthorizationOfItsType(auth As Authentications, header As String)
        Dim con As New WebOutputConnection(New ConSettings With {.URL = _url, .AuthenticationType = auth})

        Dim t = con.PostJsonString("{""Table"":12}")

        Assert.True(t.Wait(10000) AndAlso t.Result)
        Assert.True(_received.Wait(5000))
        Assert.Equal(header, _auth)
        Assert.Equal("{""Table"":12}", _body)
        ' StartsWith because the content type may carry a charset parameter.
        Assert.StartsWith("application/json", _contentType)
    End Sub

    <Fact>
    Public Sub AwaitedPost_ReportsAServerErrorAsFailure()
        ' The listener answers 500, and the task must still complete, with False rather than a
        ' fault.
        _status = 500
        Dim con As New WebOutputConnection(New ConSettings With {.URL = _url, .AuthenticationType = Authentications.Basic})

        Dim t = con.PostJsonString("{""Table"":12}")

        Assert.True(t.Wait(10000))
        Assert.False(t.Result)
    End Sub
End Class
