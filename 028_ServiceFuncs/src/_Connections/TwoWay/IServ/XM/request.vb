Imports System.Xml.Serialization
Namespace _Connections.TwoWay.IServ.XM
''' <summary>
''' Outgoing request, either an alarm job or a systeminfo heartbeat.
''' </summary>
Public Class request
    Implements IHasExtenalId

    ''' <summary>
    ''' Represents the version of the I-Serv interface used. Only I-Serv 2013 and newer
    ''' release support this version. Earlier releases always support protocol version number
    ''' version="1.0"
    ''' </summary>
    ''' <returns></returns>
    <XmlAttribute("version")>
    Public Property version As String


    ''' <summary>
    ''' Type of the request. Valid types are systeminfo (default) and job
    ''' </summary>
    ''' <returns></returns>
    <XmlAttribute("type")>
    Public Property type As String = "systeminfo"


    Public Property systemdata As SystemData


    Public Property jobdata As AlarmJobdata

    <XmlElement>
    Public Property persondata As List(Of PersonData)

    ''' <summary>
    ''' Next to the direct response to the HTTPS request I-Serv sends the final result of the
    ''' execution of an I-Serv request via XML response to the client. Therefore in each
    ''' request the client can pass a unique id, which is returned by I-Serv with the
    ''' response. If not specified, I-Serv generates an internal id. It’s recommended to use
    ''' external id in all following request, so that you can connect the status to request.
    ''' </summary>
    ''' <returns></returns>
    Public Property externalid As String = "" Implements IHasExtenalId.externalid

    <XmlElement>
    Public Property senderdata As List(Of Userdata)

    ''' <summary>
    ''' Echoes version, type and externalid, and gives systemdata fresh dates. systemdata must not
    ''' be Nothing.
    ''' </summary>
    Public Function GetResponse() As response
        Dim rv As New response
        rv.version = version
        rv.type = type
        rv.systemdata = systemdata.CloneWithNewDates
        rv.externalid = externalid
        rv.status = systemdata.status
        Return rv
    End Function

    ''' <summary>
    ''' Builds a job request with exactly one recipient. The message goes into messageuui. version
    ''' stays Nothing, so XmlSerializer omits the attribute, and externalid stays "".
    ''' </summary>
    Public Shared Function BuildAlarm(message As String, address As String, Optional contype As ConfirmTypes = ConfirmTypes.Receive_job_confirmation) As request
        Dim rv As New request
        rv.type = "job"
        rv.systemdata = New XM.SystemData
        rv.systemdata.setrequestData()

        rv.persondata = New List(Of PersonData)
        rv.persondata.Add(New PersonData(address))

        Dim jd As New AlarmJobdata
        jd.messages = New messageinfo(message)

        rv.jobdata = jd
        jd.SetConfirmation(contype)

        Return rv

    End Function

    ''' <summary>
    ''' Starts at 1 for the first send. It is private, so XmlSerializer never writes it.
    ''' </summary>
    Private _AttemptCount As Integer = 1
    ''' <summary>
    ''' Returns the count plus one without changing this instance.
    ''' </summary>
    Private Function GetIncAttemptCount() As Integer
        Return _AttemptCount + 1
    End Function

    ''' <summary>
    ''' Builds a copy for resending whose attempt count is one higher: original 1, then clone 2,
    ''' then clone 3. Only type, systemdata, persondata and messages carry over. Every other field
    ''' takes its default. persondata, jobdata and jobdata.messages must not be Nothing.
    ''' </summary>
    Public Function CloneWithNewDates() As request
        Dim rv As New request
        rv.type = type
        rv.systemdata = systemdata.CloneWithNewDates
        rv.persondata = New List(Of PersonData)
        rv._AttemptCount = GetIncAttemptCount()
        For Each p In persondata
            rv.persondata.Add(p.CloneMe)
        Next
        Dim jd As New AlarmJobdata
        jd.messages = jobdata.messages.CloneMe
        rv.jobdata = jd
        Return rv
    End Function

    ''' <summary>
    ''' With maxretries 3, counts 1 to 3 return False and 4 returns True.
    ''' </summary>
    Friend Function PassedMaxAttemptCount(maxretries As Integer) As Boolean
        Dim rv As Boolean
        rv = _AttemptCount > maxretries
        Return rv
    End Function

    ''' <summary>
    ''' A systeminfo request with no recipients and no job data.
    ''' </summary>
    Public Shared Function BuildHeartbeatRequest() As request
        Dim rv As New request
        rv.type = "systeminfo"
        rv.systemdata = New XM.SystemData
        rv.systemdata.setrequestData()
        Return rv
    End Function

End Class
End Namespace
