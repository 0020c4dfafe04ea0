' Posts JSON strings over HTTP to the URL in the connection settings, writing progress and
' responses through the inherited Send. PostJsonString builds the body with GetStingcontent and
' hands it to RunPost. RunPost attaches an authentication header from GetAuthenticationHeaderValue
' and an X-Version header. Depending on SendAsyncAwait, it either awaits the response and checks
' its status, or starts the send and returns True at once.
Imports TComSettings.Winhttp
Imports Tcomm.AGarlaNo
Imports System.Net.Http

Namespace Web
Public Class WebOutputConnection
    Inherits ADebug.FileWriterObject
    Protected _ConSettings As TComSettings.Web.IConnectionSettings
    Public Sub New(cs As TComSettings.Web.IConnectionSettings)
        MyBase.New()
        Me._ConSettings = cs
    End Sub
    ''' <summary>
    ''' Gets the authentisation header derived from connectionsettings, for bearer tokens the accesstoken
    ''' </summary>
    ''' <returns></returns>
    Protected Overridable Function GetAuthenticationHeaderValue() As Headers.AuthenticationHeaderValue

        ' The scheme is the enum name, for example "Bearer" or "Basic". Bearer carries the access
        ' token. Basic carries the Base64 of ASCII "user:password", so "ab:cd" becomes "YWI6Y2Q=".
        ' Any other type yields no header.
        Select Case Me._ConSettings.AuthenticationType
            Case TComSettings.Web.Authentications.Bearer
                Return New Headers.AuthenticationHeaderValue(Me._ConSettings.AuthenticationType.ToString, Me._ConSettings.AccessToken)
            Case TComSettings.Web.Authentications.Basic
                Dim usernamePassword = Me._ConSettings.Username & ":" & Me._ConSettings.DecryptedPassword
                Dim data = System.Text.Encoding.ASCII.GetBytes(usernamePassword)
                Return New Headers.AuthenticationHeaderValue(Me._ConSettings.AuthenticationType.ToString, System.Convert.ToBase64String(data))
            Case TComSettings.Web.Authentications.None
                Return Nothing
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' write the authentication scheme in a string for debugging
    ''' </summary>
    ''' <param name="auth"></param>
    Protected Overridable Sub Writeauth(auth As Headers.AuthenticationHeaderValue)
        ' Logs only the scheme, never the token or credentials.
        If auth Is Nothing = False Then
            Me.Send("authorisation " & auth.Scheme)
        Else
            Me.Send("auth was nothing")
        End If
    End Sub
    Protected Overridable Function GetStingcontent(jstring As String, ByRef cntype As String) As StringContent
        ' An empty or Nothing string yields no content and leaves cntype empty, so the POST goes
        ' out without a body.
        If jstring <> "" Then
            cntype = "application/json"
            Dim sc As New StringContent(jstring, System.Text.Encoding.UTF8, cntype)
            Return sc
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Create an StringContent and run post of data
    ''' </summary>
    ''' <param name="jsonstr"></param>
    ''' <returns></returns>
    Public Overridable Async Function PostJsonString(jsonstr As String) As Task(Of Boolean)
        Dim cntype = ""
        Dim content = GetStingcontent(jsonstr, cntype)
        Return Await RunPost(content, cntype, _ConSettings.URL)
    End Function
    Protected Overridable Async Function RunPost(content As System.Net.Http.HttpContent, encodingType As String, url As String) As Task(Of Boolean)
        Try
            ' The fire-and-forget branch uses its own client, because this one is disposed when
            ' the Using block ends, while the request may still be running.
            Using httpClient = New HttpClient
                Dim request As New HttpRequestMessage(HttpMethod.Post, New Uri(url))

                With request
                    'maybe use auth from settings
                    Dim auth = GetAuthenticationHeaderValue()
                    Me.Writeauth(auth)
                    If auth Is Nothing = False Then
                        .Headers.Authorization = auth
                    End If
                    .Headers.Add("X-Version", "1")
                    .Content = content
                End With


                ' Awaited mode counts only 200 and 201 as success. Any other status logs the code,
                ' the reason phrase and the body, and returns False.
                If Me._ConSettings.SendAsyncAwait Then

                    Send("sent " & content?.ToString)
                    Dim response = Await httpClient.SendAsync(request)
                    If (response.StatusCode <> System.Net.HttpStatusCode.OK) And (response.StatusCode <> System.Net.HttpStatusCode.Created) Then
                        Send("Response was :" & response.StatusCode.ToString & " The reason phrase was " & response.ReasonPhrase)
                        ' The .Result call blocks synchronously until the body has been read.
                        Dim errorMessage = response.Content.ReadAsStringAsync().Result
                        If Not String.IsNullOrEmpty(errorMessage) Then
                            'can be anything not just errors
                            Send(errorMessage)
                        End If
                        Return False
                    End If
                    Dim data = response.Content.ReadAsStringAsync.Result
                    Send("Response " & response.StatusCode.ToString & " " & data)

                    Return True
                Else
                    ' Returns True before the outcome is known, so failures that occur after this
                    ' point are neither logged nor reflected in the result.
                    Send("sent async " & content?.ToString)
                    Dim sendClient As New HttpClient
                    sendClient.SendAsync(request).ContinueWith(Sub(sent) sendClient.Dispose())
                    Return True
                End If
            End Using
        Catch ex As Exception
            ' Exceptions, such as an invalid URL in New Uri or network errors in awaited mode, are
            ' logged under "RunPost2" and produce False.
            SendEX("RunPost2", ex)
            Return False
        End Try

    End Function

End Class
End Namespace
