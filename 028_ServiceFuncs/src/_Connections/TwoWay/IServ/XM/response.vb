Imports System.Xml.Serialization

Namespace _Connections.TwoWay.IServ.XM
''' <summary>
''' Reply to a request, either parsed from XML or built by request.GetResponse.
''' </summary>
Public Class response
    Implements IHasExtenalId

    ''' <summary>
    ''' Represents the version of the I-Serv interface used. Only I-Serv 2013 and newer
    ''' release support this version. Earlier releases always support protocol version number
    ''' version="1.0"
    ''' </summary>
    ''' <returns></returns>
    <XmlAttribute("version")>
    Public Property version As String = "1.0"


    ''' <summary>
    ''' Type of the request. Valid types are systeminfo (default) and job
    ''' </summary>
    ''' <returns></returns>
    <XmlAttribute("type")>
    Public Property type As String = "systeminfo"


    Public Property systemdata As SystemData

    ''' <summary>
    ''' Next to the direct response to the HTTPS request I-Serv sends the final result of the
    ''' execution of an I-Serv request via XML response to the client. Therefore in each
    ''' request the client can pass a unique id, which is returned by I-Serv with the
    ''' response. If not specified, I-Serv generates an internal id. It’s recommended to use
    ''' external id in all following request, so that you can connect the status to request.
    ''' </summary>
    ''' <returns></returns>
    Public Property externalid As String Implements IHasExtenalId.externalid


    ''' <summary>
    ''' Filled from systemdata.status when built by request.GetResponse.
    ''' </summary>
    Public Property status As String


    Public Property statusinfo As String = "Accepted by external system"

    ''' <summary>
    ''' Optional Tag which is returned in response of  an job request. If no user related
    ''' information is contained in request, this node is not returned
    ''' </summary>
    ''' <returns></returns>
    Public Property senderdata As List(Of SenderData)

    Public Property jobdata As AlarmJobdata

End Class

''' <summary>
''' Userdata plus a location. location is a public field, so XmlSerializer writes it as an element
''' just like a property.
''' </summary>
Public Class SenderData
    Inherits Userdata
    Public location As String
End Class
End Namespace
