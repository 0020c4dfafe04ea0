' Keeps accepted client sockets in a dictionary keyed by remote address, so that received data can
' be routed to a per-client holder and sends can go to all clients or to one address. The
' constructor picks the dictionary type once, through HasRemoteConnsFromSameIP: ASocketDict holds
' one holder per remote address, and ASocketDictWithManyPorts holds one per address and port.
' OnConnectRequest ends each accept, adds or updates the socket's holder, starts receiving and
' re-arms the accept. OnReceiveBytes then finds the holder from the socket and hands the bytes to
' it. Holders are made by GetNewSocHolder, so subclasses can supply their own reply logic.
Imports TComm.Sock

Namespace AGarlaNo.Server
''' <summary>
''' Adds a dictionary to 
''' </summary>
''' <remarks></remarks>
Public MustInherit Class ASocServerwithDict
    Inherits ASocServer

    ''' <summary>
    ''' Set once in the constructor and shared by every accept, receive and send path; its type
    ''' decides whether clients are told apart by address alone or by address and port.
    ''' </summary>
    Protected _dict As ADictBase
    ''' <summary>
    ''' Read during the base constructor, before a subclass's field initializers and constructor
    ''' body have run, so an override should return a value that does not depend on instance state
    ''' set there.
    ''' </summary>
    Overridable ReadOnly Property HasRemoteConnsFromSameIP As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Sub New(settings As TComSettings.Sock.IServerSettings)
        MyBase.New(settings)
        ' This overridable call runs from the base constructor, so an override of
        ' GetNewsocDictionary sees a subclass that is not yet initialised.
        _dict = GetNewsocDictionary()
    End Sub

    ''' <summary>
    ''' Function so that child classes can have their own sock holders in their dictionaries
    ''' </summary>
    ''' <param name="soc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overridable Function GetNewSocHolder(soc As Net.Sockets.Socket) As ADictBase.ASocHolder
        ' Called by the dictionaries only when a socket's key is seen for the first time; a later
        ' socket with the same key just replaces the socket inside the existing holder, so state
        ' kept in a holder survives reconnects.
        Return New ADictBase.ASocHolder(soc, _dict)
    End Function

    ''' <summary>
    ''' Function allows child classes to make their own sock dictionaries
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function GetNewsocDictionary() As ADictBase
        ' False picks the address-only dictionary, where a second connection from the same address
        ' takes over the first holder; True keeps one holder per port.
        If Not HasRemoteConnsFromSameIP Then Return New ASocketDict(Me)
        Return New ASocketDictWithManyPorts(Me)
    End Function

#Region "abstract"
    ''' <summary>
    ''' Function to recieve from an uknow client
    ''' </summary>
    ''' <param name="ba">Has the buffer and asoscket, length etc</param>
    ''' <returns></returns>
    ''' <remarks>Sends a reply so you have to write the socekt back in the ByteAppender as soon as you find yourself talking to a known client
    ''' (So far this is only used by the reply only socket client interacting with its servian</remarks>
    Overrides Function OnReceiveBytes(ba As BawithSoc) As BawithSoc
        ' The lookup key comes from the remote end of the socket the bytes arrived on, so only
        ' sockets added through AddUpdateSocket are found.
        Dim ASH As ADictBase.ASocHolder = _dict.GetSocket(ba.Soc)
        If ASH IsNot Nothing Then
            Return ASH.OnReceiveBytes(ba)
        End If
        ' Unknown senders get no reply: the remote address is logged and Nothing is returned.
        LogMe("cannot find in dictionary " & ba.getremoteipstring)
        Return Nothing
    End Function

    Sub SendToAll(ba As BawithSoc)
        ' Sends the same buffer once per stored holder; the dictionary rewrites ba.Soc for each
        ' one, so the caller's Soc has changed on return.
        _dict.SendToAll(ba)
    End Sub

    Sub SendToIpAddress(ipaddress As String, ba As BawithSoc)
        ' With the address-only dictionary this reaches at most one socket; with the per-port
        ' dictionary it reaches every port connected from that address.
        _dict.SenddToIpAddress(ipaddress, ba)
    End Sub

    ''' <summary>
    ''' OK what are we going to do here,
    ''' Well were bascially going to check that the dictionary contains socket
    ''' </summary>
    ''' <param name="ar">Ussually just the connect request </param>
    ''' <remarks></remarks>
    Overrides Sub OnConnectRequest(ar As System.IAsyncResult)
        Dim listener As Net.Sockets.Socket = CType(ar.AsyncState, Net.Sockets.Socket)
        Dim soc As Net.Sockets.Socket = Nothing
        Try
            ' If EndAccept or any later step throws, the new socket is closed, so no
            ' half-registered connection is left open.
            soc = listener.EndAccept(ar)

            LogMe("End Accept " & GetRemoteEndpointString(soc))

            ' Registered before receiving starts, so the first ReadCallback can already find the
            ' holder through OnReceiveBytes.
            _dict.AddUpdateSocket(soc)

            StartReceive(soc, AddressOf ReadCallback)
        Catch ex As Exception
            Logex("OnConnectRequest", ex, Nothing)
            If soc IsNot Nothing Then soc.Close()
        End Try
        ' The accept is re-armed whether or not this connection was set up.
        Try
            ' Passes the _listener field as the state, which the next OnConnectRequest casts back
            ' to the listening socket; an exception here is only logged, and after it no further
            ' accepts are started.
            listener.BeginAccept(AddressOf OnConnectRequest, _listener)
        Catch ex As Exception
            Logex("OnConnectRequest", ex, Nothing)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Common contract for the two socket stores; each implementation locks its own dictionary
    ''' around every read and write, so accepts, receives and sends on different threads see a
    ''' consistent set.
    ''' </summary>
    Public MustInherit Class ADictBase
        Protected _parent As ASocServerwithDict
        Public MustOverride Sub AddUpdateSocket(soc As Net.Sockets.Socket)
        Public MustOverride Sub Disconnectall()
        Public MustOverride Sub SendToAll(ba As BawithSoc)
        Public MustOverride Sub SenddToIpAddress(ipaddress As String, ba As BawithSoc)
        Public MustOverride Function GetSocket(soc As Net.Sockets.Socket) As ASocHolder

        Public Sub New(parent As ASocServerwithDict)
            _parent = parent
        End Sub

        ''' <summary>
        ''' Wraps one client's socket; the dictionary keeps the holder across reconnects and swaps
        ''' the socket in through UpdateSoc.
        ''' </summary>
        Public Class ASocHolder
            Dim _soc As Net.Sockets.Socket
            Protected _parent As ASocketDict
            Public Sub New(soc As Net.Sockets.Socket, Parent As ADictBase)
                _soc = soc
                ' TryCast yields Nothing when the owning dictionary is not an ASocketDict.
                _parent = TryCast(Parent, ASocketDict)
            End Sub

            Public ReadOnly Property IpdAddress As String
                Get
                    Return GetRemoteEndpointString(_soc)
                End Get
            End Property

            Public ReadOnly Property Connected As Boolean
                Get
                    Return _soc.Connected
                End Get
            End Property

            Public Sub UpdateSoc(soc As Net.Sockets.Socket)
                _soc = soc
            End Sub

            Public Sub Shutdown(how As Net.Sockets.SocketShutdown)
                ' Shutdown is attempted only on a connected socket; a closed or never-connected
                ' one is skipped.
                If _soc.Connected Then
                    _soc.Shutdown(how)
                End If
            End Sub

            Public ReadOnly Property ClientSoc As Net.Sockets.Socket
                Get
                    Return _soc
                End Get
            End Property

            ''' <summary>
            ''' The base returns Nothing, which the server treats as no reply; subclasses override
            ''' it to answer a known client.
            ''' </summary>
            Public Overridable Function OnReceiveBytes(ba As BawithSoc) As BawithSoc
            End Function
        End Class

    End Class

#Region "ipaddressonlydictionary"


    Public Class ASocketDict
        Inherits ADictBase

        Private _dict As Dictionary(Of Integer, ADictBase.ASocHolder)

        Public Sub New(parent As ASocServerwithDict)
            MyBase.New(parent)
            _dict = New Dictionary(Of Integer, ADictBase.ASocHolder)
        End Sub

        Public Overrides Sub AddUpdateSocket(soc As Net.Sockets.Socket)
            ' The key is the remote address as an integer with the port ignored, so a second
            ' connection from the same address replaces the socket in the first holder.
            Dim i = GetRemoteIntAddress(soc)
            SyncLock _dict
                ' For example, two clients behind one address on ports 5000 and 5001: the second
                ' call finds the key, and the holder now refers only to the port-5001 socket.
                If _dict.ContainsKey(i) Then
                    _dict(i).UpdateSoc(soc)
                Else
                    _dict.Add(i, _parent.GetNewSocHolder(soc))
                End If
            End SyncLock

        End Sub

        Public Overrides Sub Disconnectall()
            SyncLock _dict
                ' Each holder that is still connected is shut down in both directions; the holders
                ' stay in the dictionary.
                For Each ash In _dict.Values
                    If ash.Connected Then
                        ash.Shutdown(Net.Sockets.SocketShutdown.Both)
                    End If
                Next
            End SyncLock
        End Sub

        Public Overrides Sub SendToAll(ba As BawithSoc)
            SyncLock _dict
                For Each sh In _dict.Values
                    ' SendBuff runs while the lock is held, so no socket can be added or replaced
                    ' partway through the loop.
                    ba.Soc = sh.ClientSoc
                    _parent.SendBuff(ba)
                Next
            End SyncLock
        End Sub

        Public Overrides Sub SenddToIpAddress(ipaddress As String, ba As BawithSoc)
            Dim l = GetIntAddress(ipaddress)
            SyncLock _dict
                ' A -1 from GetIntAddress is never looked up, so such an address sends nothing.
                If l <> -1 AndAlso _dict.ContainsKey(l) Then
                    Dim sh = _dict.Item(l)
                    ba.Soc = sh.ClientSoc
                    _parent.SendBuff(ba)
                End If
            End SyncLock
        End Sub

        Public Overrides Function GetSocket(soc As Net.Sockets.Socket) As ADictBase.ASocHolder
            Dim p = GetRemoteAddressPort(soc)
            SyncLock _dict
                ' Returns Nothing for a socket whose address was never added; the port is not part
                ' of the key.
                If _dict.ContainsKey(p.Address) Then
                    Return _dict.Item(p.Address)
                Else
                    Return Nothing
                End If
            End SyncLock
        End Function
    End Class

#End Region

#Region "A dictionary of dictionaries"


    Public Class ASocketDictWithManyPorts
        Inherits ADictBase

        ''' <summary>
        ''' The outer key is the remote address and the inner key is the remote port, so each
        ''' connection from a shared address gets its own holder.
        ''' </summary>
        Private _dict As Dictionary(Of Integer, Dictionary(Of Integer, ADictBase.ASocHolder))

        Public Sub New(parent As ASocServerwithDict)
            MyBase.New(parent)
            _dict = New Dictionary(Of Integer, Dictionary(Of Integer, ADictBase.ASocHolder))
        End Sub

        Public Overrides Sub AddUpdateSocket(soc As Net.Sockets.Socket)
            Dim pa = GetRemoteAddressPort(soc)
            Dim subdict As Dictionary(Of Integer, ADictBase.ASocHolder)

            ' The whole find-or-create of the inner dictionary and the holder happens under one
            ' lock, so two accepts from a new address cannot both create an inner dictionary.
            SyncLock _dict
                If _dict.ContainsKey(pa.Address) Then
                    subdict = _dict.Item(pa.Address)
                Else
                    subdict = New Dictionary(Of Integer, ADictBase.ASocHolder)()
                    _dict.Add(pa.Address, subdict)
                End If

                ' For example, with address A and ports 5000 then 5001, the first call creates A's
                ' inner dictionary holding 5000 and the second adds 5001 beside it; a reconnect
                ' from A:5000 only swaps that holder's socket.
                If subdict.ContainsKey(pa.Prt) Then
                    subdict.Item(pa.Prt).UpdateSoc(soc)
                Else
                    subdict.Add(pa.Prt, _parent.GetNewSocHolder(soc))
                End If
            End SyncLock
        End Sub

        Public Overrides Sub Disconnectall()
            SyncLock _dict
                For Each subdict In _dict.Values
                    For Each ash In subdict.Values
                        If ash.Connected Then
                            ash.Shutdown(Net.Sockets.SocketShutdown.Both)
                        End If
                    Next
                Next
            End SyncLock
        End Sub

        Public Overrides Sub SendToAll(ba As BawithSoc)
            SyncLock _dict
                For Each subdict In _dict.Values
                    For Each ash In subdict.Values
                        ba.Soc = ash.ClientSoc
                        _parent.SendBuff(ba)
                    Next
                Next
            End SyncLock
        End Sub

        Public Overrides Sub SenddToIpAddress(ipaddress As String, ba As BawithSoc)
            Dim l = GetIntAddress(ipaddress)
            SyncLock _dict
                If l <> -1 AndAlso _dict.ContainsKey(l) Then
                    Dim subdict = _dict.Item(l)
                    ' Every port from the address gets the same bytes, each time with ba.Soc set
                    ' to that holder's socket.
                    For Each ash In subdict.Values
                        ba.Soc = ash.ClientSoc
                        _parent.SendBuff(ba)
                    Next
                End If
            End SyncLock
        End Sub

        Public Overrides Function GetSocket(soc As Net.Sockets.Socket) As ADictBase.ASocHolder
            Dim pa = GetRemoteAddressPort(soc)
            SyncLock _dict
                If _dict.ContainsKey(pa.Address) Then
                    Dim subdict = _dict.Item(pa.Address)
                    ' Both keys must match; when the address is known but its inner dictionary
                    ' lacks the port, the code falls through to Nothing after the lock is
                    ' released.
                    If subdict.ContainsKey(pa.Prt) Then Return subdict.Item(pa.Prt)
                End If
            End SyncLock
            Return Nothing
        End Function
    End Class
#End Region
End Class
End Namespace
