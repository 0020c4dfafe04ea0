' Static helpers that turn sockets, endpoints and address strings into display text, packed
' integers or IPAddress values, and that read the local host's DNS entry. The string helpers catch
' failures and return an empty string, while the integer helpers return -1 for addresses that are
' not four bytes long. GetaddressFamily maps an IPVersion value to the socket AddressFamily used
' when new sockets are created.
Imports System.Net
Imports System.Net.Sockets

Namespace Sock

Public Class IPFunctions
    Public Property IPVersion As IPVersion = IPVersion.Version4

    Public Class PortAddress
        Public Prt As Integer
        Public Address As Integer
    End Class

    ''' <summary>
    ''' Returns an empty string when the remote endpoint is not an IPEndPoint or reading it throws,
    ''' for example on a closed socket.
    ''' </summary>
    Public Shared Function GetRemoteEndpointString(soc As System.Net.Sockets.Socket) As String
        Try
            Dim rep = TryCast(soc.RemoteEndPoint, System.Net.IPEndPoint)
            If rep IsNot Nothing Then
                Return rep.Address.ToString + " port " & rep.Port
            Else
                Return ""
            End If
        Catch

        End Try
        Return ""
    End Function

    Public Shared Function GetRemoteIntAddress(soc As System.Net.Sockets.Socket) As Integer
        Dim rep = TryCast(soc.RemoteEndPoint, System.Net.IPEndPoint)
        If rep IsNot Nothing Then
            Return GetIntAddress(rep)
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Expects a socket whose remote endpoint is an IPEndPoint; Address stays 0 for addresses that
    ''' are not four bytes, such as IPv6.
    ''' </summary>
    Public Shared Function GetRemoteAddressPort(soc As System.Net.Sockets.Socket) As PortAddress
        Dim ret As New PortAddress
        Dim rep = TryCast(soc.RemoteEndPoint, System.Net.IPEndPoint)
        ret.Prt = rep.Port
        Dim ad As Byte() = rep.Address.GetAddressBytes()
        If ad.Length = 4 Then ret.Address = BitConverter.ToInt32(ad, 0)
        Return ret
    End Function

    Public Shared Function GetIntAddress(ipadd As String) As Integer
        Dim addressBytes As Byte() = System.Net.IPAddress.Parse(ipadd).GetAddressBytes()
        If addressBytes.Length = 4 Then Return BitConverter.ToInt32(addressBytes, 0)
        Return -1
    End Function
    Public Shared Function GetIntAddress(ipep As IPEndPoint) As Integer
        Dim addressBytes As Byte() = ipep.Address.GetAddressBytes()
        If addressBytes.Length = 4 Then Return BitConverter.ToInt32(addressBytes, 0)
        Return -1
    End Function

    ''' <summary>
    ''' string of inpep.Address + port 
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetEndpointString(ipep As IPEndPoint) As String
        Return ipep.Address.ToString + " port " & ipep.Port
    End Function

    Public Shared Function GetLocaEndpointString(soc As System.Net.Sockets.Socket) As String
        Try
            Dim rep = TryCast(soc.LocalEndPoint, System.Net.IPEndPoint)
            If rep IsNot Nothing Then
                Return rep.Address.ToString + " port " & rep.Port
            Else
                Return ""
            End If
        Catch

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Only Version6 gives InterNetworkV6; every other value gives InterNetwork.
    ''' </summary>
    Public Shared Function GetaddressFamily(Optional IPVersion As IPVersion = IPVersion.Version4) As System.Net.Sockets.AddressFamily
        If IPVersion = IPVersion.Version6 Then
            Return System.Net.Sockets.AddressFamily.InterNetworkV6
        End If
        Return System.Net.Sockets.AddressFamily.InterNetwork
    End Function

    Public Shared Function GetRemoteIPAddress(soc As System.Net.Sockets.Socket) As String
        Try
            If soc Is Nothing Then Return ""
            If soc.RemoteEndPoint Is Nothing Then Return ""
            ' A non-IP endpoint makes TryCast return Nothing, and the resulting exception is
            ' caught so an empty string is returned.
            Return TryCast(soc.RemoteEndPoint, System.Net.IPEndPoint).Address.ToString()
        Catch

        End Try
        Return ""
    End Function

    Public Shared Function GetIP(soc As System.Net.Sockets.Socket) As System.Net.IPAddress
        Try
            If soc Is Nothing Then Return Nothing
            If soc.RemoteEndPoint Is Nothing Then Return Nothing
            Return TryCast(soc.RemoteEndPoint, System.Net.IPEndPoint).Address
        Catch

        End Try
        Return Nothing
    End Function



    ''' <summary>
    ''' Throws FormatException for text that is not an IP address; no DNS lookup is done.
    ''' </summary>
    Public Shared Function FetchServerIP(ipadd As String) As System.Net.IPAddress
        Return System.Net.IPAddress.Parse(ipadd)
    End Function


    Class CurentHostData
        Public strHostName As String = ""
        Public aryLocalAddr() As System.Net.IPAddress
        Public ipEntry As System.Net.IPHostEntry
    End Class

    ''' <summary>
    ''' Returns Nothing if the host name lookup or its DNS resolution fails.
    ''' </summary>
    Public Shared Function GetHostdata() As CurentHostData
        Try
            Dim t As New CurentHostData
            t.strHostName = System.Net.Dns.GetHostName
            t.ipEntry = System.Net.Dns.GetHostEntry(t.strHostName)
            t.aryLocalAddr = t.ipEntry.AddressList
            Return t
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
End Namespace
