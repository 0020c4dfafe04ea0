Imports ADebug
Imports CR.ThreadClasses
Imports DAL.OBJ
Imports DebugSettings
Imports DORMERIX.NMHelpers
Imports DORMERIX.Utilities
Imports LogicServiceFuncs = NMLogic.LogicServiceFuncs
Imports NMApp
Imports NMLogic
Imports NMServiceLogic
Imports TComm.AGarlaNo
Imports TComm.AGarlaNo.Client
Imports TComm.TComm
Imports TCommSettings2
Imports UpgraderApp
Imports YeaStarConnection
Imports UpgradeLogic
Imports MsgDecoding
Imports Newtonsoft.Json
Imports DORMERIX.Ints
Imports TVIX.JPData
Imports MathsExStateData
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Threading.Tasks
Imports System.Text
Imports System.Net


Partial Public Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread
    Implements NMLogic.LogicServiceFuncs.IServiceFunctions, SQLLib.Serv.Init.IWinServFunctions, UpgraderApp.Registration.IRegGrandparent
    Implements PelroLia.FileClient.IGrandParent


    Partial Class CashTraxConnection
        Inherits MessageHandler.CurrentMessageHolderBase
        Implements NMLogic.LogicServiceFuncs.IMessageSourceCon

        Partial Class Objects
            Partial Class JsonSelbeNorPlayerAlertData
                Inherits AlertBase

                ''' <summary>
                ''' Newtonsoft uses property names as JSON field names, so renaming a property,
                ''' including TotaFundsIn, changes what the endpoints receive.
                ''' </summary>
                Public Class Sessiondata


                    ''' <summary>
                    ''' Machine is serialized as a nested JSON object built from the EGMDATA
                    ''' properties, under the field name Machine.
                    ''' </summary>
                    Public Property Machine As EGMDATA
                    Public Property TotaFundsIn As Double
                    Public Property TotalFundsOut As Double
                    ''' <summary>
                    ''' TotalTimeatMachine is a String, so it goes out as JSON text exactly as it
                    ''' was set.
                    ''' </summary>
                    Public Property TotalTimeatMachine As String
                    ''' <summary>
                    ''' SessionStartTime is a non-nullable Date, so the field is always present; if
                    ''' it is never set, it serializes as the Date default instead of null.
                    ''' </summary>
                    Public Property SessionStartTime As Date
                    ''' <summary>
                    ''' Nothing is serialized as JSON null.
                    ''' </summary>
                    Public Property SessionFinishTime As Date?
                End Class
            End Class


            ''' <summary>
            ''' Links a venue id to the path segment that GetUrl appends when a connection has
            ''' UseVariableSubResource set.
            ''' </summary>
            Public Class SiteData
                Public Property Venueid As String
                Public Property VariableSubResource As String
            End Class

            ''' <summary>
            ''' Holds the endpoint settings and the venue-to-sub-path table, and builds one
            ''' HTTpConnection per endpoint on demand.
            ''' </summary>
            Public Class OutPutConnectionList
                Public Class OutPutConnectionObj
                    ''' <summary>
                    ''' HTTpConnection keeps a reference to this object and reads these properties
                    ''' at send time, so edits made after GetHTTPConnections still affect later
                    ''' posts.
                    ''' </summary>
                    Public Property UseBearerToken As Boolean
                    Public Property HostName As String
                    Public Property Resource As String
                    Public Property UserId As String
                    Public Property PrimaryKey As Integer
                    Public Property UseVariableSubResource As Boolean
                    Public Property DecryptedPassword As String

                    Friend Property parent As OutPutConnectionList

                End Class

                ''' <summary>
                ''' Stays Nothing until the first GetHTTPConnections call fills it.
                ''' </summary>
                Private _OutHTTPconnections As List(Of HTTpConnection)

                Public Property SiteList As List(Of SiteData)
                Public Property ConnectionList As List(Of OutPutConnectionObj)
                ''' <summary>
                ''' Returns the sub-path of the first SiteList entry whose Venueid matches, or ""
                ''' when SiteList is Nothing or no entry matches. GetUrl treats "" as no sub-path.
                ''' </summary>
                Public Function GetCherryCheckid(venueid As String) As String
                    ' VB string equality treats Nothing and "" as equal, so a Nothing venueid
                    ' matches an entry whose Venueid is "".
                    If SiteList IsNot Nothing Then
                        For Each sit In SiteList
                            If sit.Venueid = venueid Then
                                ' The first match wins, so later entries with the same Venueid are
                                ' ignored. A Nothing VariableSubResource is returned as is, and
                                ' GetUrl treats it like "".
                                Return sit.VariableSubResource
                            End If
                        Next
                    End If
                    Return ""
                End Function

                ''' <summary>
                ''' The list is built on the first call and cached, so later changes to
                ''' ConnectionList, and the parent passed on later calls, are ignored.
                ''' ConnectionList must be set before the first call.
                ''' </summary>
                Public Function GetHTTPConnections(parent As CashTraxConServerSocket) As List(Of HTTpConnection)
                    ' The empty list is cached before the loop runs. If ConnectionList is Nothing,
                    ' the For Each throws, and every later call returns that cached empty list.
                    If _OutHTTPconnections Is Nothing Then
                        _OutHTTPconnections = New List(Of HTTpConnection)
                        For Each amcon In ConnectionList
                            ' GetUrl reaches GetCherryCheckid through this back-reference, so it
                            ' must be set before any send uses the connection.
                            amcon.parent = Me
                            _OutHTTPconnections.Add(New HTTpConnection(amcon, parent))
                        Next

                    End If
                    Return _OutHTTPconnections

                End Function


            End Class

            Public Interface ITraxAlert
                Property OutputConnectPKs As List(Of Integer)
                ReadOnly Property MachineidFromType As String
                ReadOnly Property MachineIdInt As Integer
                ReadOnly Property Identifier As String
                Sub SetCMData(ByVal cm As CurrentMessage, ncs As NMConTraxSettings)
                Property NCS As NMConTraxSettings
            End Interface

        End Class

        ''' <summary>
        ''' Posts JSON to the HTTPS endpoint described by one OutPutConnectionObj. Authentication,
        ''' URL building, auth logging and body creation are overridable, so a subclass can change
        ''' any one step.
        ''' </summary>
        Class HTTpConnection
            Inherits JsonconnectionBase
            Public Sub New(amcon As Objects.OutPutConnectionList.OutPutConnectionObj, parent As CashTraxConServerSocket)
                MyBase.New(amcon, parent)

            End Sub
            Protected Overridable Function GetAuthenticationHeaderValue() As AuthenticationHeaderValue
                ' The scheme is taken from UserId and the parameter from DecryptedPassword. With
                ' UseBearerToken False, no Authorization header is sent.
                If _amcon.UseBearerToken Then

                    Return New AuthenticationHeaderValue(_amcon.UserId, _amcon.DecryptedPassword)
                Else

                    Return Nothing
                End If

            End Function

            ''' <summary>
            ''' Builds the address as https, then HostName, then optional path parts. For example,
            ''' Resource "alerts" with a matching sub-path "v7" gives host/alerts/v7. With an empty
            ''' or Nothing Resource, only the host is used, even when UseVariableSubResource is set.
            ''' </summary>
            Protected Overridable Function GetUrl(venueid As String) As String
                Dim res = "https://" & _amcon.HostName

                If _amcon.Resource <> "" Then
                    res &= "/" & _amcon.Resource
                    If _amcon.UseVariableSubResource Then
                        ' parent is Nothing until GetHTTPConnections has run for this object, and
                        ' it is only dereferenced on this branch.
                        Dim cherry = _amcon.parent.GetCherryCheckid(venueid)
                        If cherry <> "" Then
                            res &= "/" & cherry
                        End If
                    End If
                End If
                Return res
            End Function
            ''' <summary>
            ''' Only the scheme is logged, so the token text from DecryptedPassword never reaches
            ''' the debug output.
            ''' </summary>
            Protected Overridable Sub Logauth(auth As AuthenticationHeaderValue)
                If auth IsNot Nothing Then
                    debugWrite("authorisation scheme " & auth.Scheme)
                Else
                    debugWrite("auth was nothing")
                End If

            End Sub

            ''' <summary>
            ''' An empty string gives Nothing, which posts an empty body, and cntype stays "".
            ''' </summary>
            Protected Overridable Function GetStingcontent(jstring As String, ByRef cntype As String) As StringContent
                If jstring <> "" Then
                    cntype = "application/json"
                    Return New StringContent(jstring, Encoding.UTF8, cntype)
                Else
                    Return Nothing
                End If

            End Function

            Sub debugWrite(msg As String)
                DF.DebugWrite(msg)
            End Sub

            Sub WriteEX(preamble As String, ex As Exception)
                ' The null-conditional call means nothing is logged when DebugBase.Current is
                ' Nothing.
                DebugBase.Current?.WriteEX(preamble, ex)
            End Sub

            ''' <summary>
            ''' GetUrl runs before RunPost2 and outside its Try, so an exception while building the
            ''' URL reaches the caller rather than being logged.
            ''' </summary>
            Public Overrides Async Function SendJsonString(jsonstr As String, venueid As String) As Task

                Dim cntype = ""
                ' An empty jsonstr yields Nothing here, so the post goes out with no body.
                ' StringContent already sets its own Content-Type header.
                Dim content As StringContent = GetStingcontent(jsonstr, cntype)

                Await RunPost2(content, cntype, GetUrl(venueid))

            End Function

            ''' <summary>
            ''' Only 200 and 201 count as success. Other statuses are logged, not thrown, and every
            ''' exception is caught and logged here, so an awaiting caller never sees a failed post.
            ''' </summary>
            Protected Overridable Async Function RunPost2(content As HttpContent,
                          encodingType As String, url As String) As Task
                Try
                    ' A new client is created for every post, so no connection or header state
                    ' carries over between sends.
                    Dim client As New System.Net.Http.HttpClient()
                    Try

                        ' The Uri is built inside the Try, so a malformed or empty HostName throws
                        ' here and is logged by the outer Catch.
                        Dim request = New HttpRequestMessage(HttpMethod.Post, New Uri(url))
                        With request
                            Dim auth = GetAuthenticationHeaderValue()
                            Logauth(auth)
                            If auth IsNot Nothing Then
                                .Headers.Authorization = auth
                            End If
                            ' VB converts the integer to the header text "1".
                            .Headers.Add("X-Version", 1)
                            .Content = content
                        End With

                        ' Awaiting inside the Try means network failures and timeouts also end up
                        ' in the outer Catch.
                        Dim response As HttpResponseMessage = Await client.SendAsync(request)
                        ' Any other success code counts as a failure for logging. For example, 204
                        ' No Content is logged with its reason phrase.
                        If (response.StatusCode <> HttpStatusCode.OK) And (response.StatusCode <> HttpStatusCode.Created) Then
                            debugWrite("Response was :" & response.StatusCode.ToString & " The reason phrase was " & response.ReasonPhrase)
                            ' On failure, the error body is read in full and written to the debug
                            ' log only when it is not empty.
                            Dim err = response.Content.ReadAsStringAsync.Result
                            If err <> "" Then
                                debugWrite(err)
                            End If
                        Else
                            Dim repstring = response.Content.ReadAsStringAsync.Result
                            debugWrite("Response " & response.StatusCode.ToString & " " & repstring)
                        End If


                    Finally
                        ' The client is created per call and always disposed, even after a failed
                        ' send.
                        If client IsNot Nothing Then
                            DirectCast(client, IDisposable).Dispose()
                        End If
                    End Try
                Catch ex As Exception
                    ' The preamble names this method so the logged exception can be traced to the
                    ' post step.
                    WriteEX("RunPost2", ex)
                End Try
            End Function
        End Class

        ''' <summary>
        ''' Base for output connections. It stores the endpoint settings and the owning socket,
        ''' serializes objects to JSON and leaves the actual transport to SendJsonString.
        ''' </summary>
        MustInherit Class JsonconnectionBase

            Protected _amcon As Objects.OutPutConnectionList.OutPutConnectionObj
            Protected _parent As CashTraxConServerSocket

            Public MustOverride Function SendJsonString(jsonstr As String, venueid As String) As Task

            Public Sub New(amcon As Objects.OutPutConnectionList.OutPutConnectionObj, parent As CashTraxConServerSocket)
                _amcon = amcon
                _parent = parent
            End Sub

            ''' <summary>
            ''' Returns the same settings object the connection uses, so callers can read values
            ''' such as PrimaryKey, and changes made through it affect later sends.
            ''' </summary>
            Public ReadOnly Property AMCon As Objects.OutPutConnectionList.OutPutConnectionObj
                Get
                    Return _amcon
                End Get
            End Property


            ''' <summary>
            ''' Newtonsoft serializes a Nothing object as the text null, not as an empty string.
            ''' </summary>
            Protected Function GetJsonstring(Obj As Object, Optional bshouldindent As Boolean = False) As String

                ' Formatting.None, the default here, gives compact single-line JSON.
                Dim indent = If(bshouldindent, Newtonsoft.Json.Formatting.Indented, Newtonsoft.Json.Formatting.None)
                Return JsonConvert.SerializeObject(Obj, indent)

            End Function


            Public Async Function SendJsonobject(JObj As Object, venueid As String, Optional bshouldindent As Boolean = False) As Task

                Dim json As String = GetJsonstring(JObj, bshouldindent)
                ' SerializeObject gives non-empty text even for Nothing, so this guard only stops
                ' a serializer that returns "". A Nothing object is sent as the literal null.
                If json = "" Then
                    Return
                End If
                ' Dispatches to the subclass transport. With HTTpConnection, a rejected or failed
                ' post is logged there and this await still completes normally.
                Await SendJsonString(json, venueid)

            End Function


        End Class


        ''' <summary>
        ''' Values are set explicitly, so members can be reordered without changing their numbers.
        ''' No member has the value 2.
        ''' </summary>
        Public Enum OutPutdataTypes

            Test = 1
            AML_Alert = 3
            Player_Alert = 4
            PSOIncrementData = 5
            ''' <summary>
            ''' The member names and numbers are declared here but not used by any code in this
            ''' file.
            ''' </summary>
            OutConnections = 6
            JackPot_Hits = 7
            Total_Funds_Summary = 8
            Turnover_Summary = 9

        End Enum


    End Class


End Class
