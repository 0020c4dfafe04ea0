' Builds and holds the message-source connections for a service, and supplies the filter that
' decides which current messages enter or leave its dictionaries. MsgConnectionSourceHandler.Init
' reads the MsgSession connections from the database and turns each into a connection object
' through GetnewConnection. It wires each one to the parent ServiceBase and stores it by primary
' key. OpenAll, SetLoggers, CloseAll and HandleOnmainThread act only on that stored set, so they
' do nothing until Init has run. Filterbase passes a message only when its dispatch flag is On
' and, where a venue has hours, when it arrives inside them. MachineandMessages adds clearing,
' counting and primary-key lookup over its message dictionary.
Imports CommBase.CommDGM
Imports DebugSettings
Imports DAL.OBJ
Imports NMApp
Imports NMApp.AppLogging
Imports NMApp.MessageParts
Imports NMInternalMessageLogic.NMInternalMessages
Imports NMLogic.WelleRex
Imports ServiceFuncs._Connections.Sources
Imports ServiceFuncs._Connections
Imports System.Runtime.CompilerServices
Imports NMLogic.LogicServiceFuncs

Partial Public Class ServiceBase
    Partial Friend Class MachineandMessages

        Friend Sub Clear()
            Messagedict.Clear()

        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Messagedict.Count
            End Get
        End Property
        ''' <summary>
        ''' gets message from this dictionary based on its primary key
        ''' </summary>
        ''' <param name="cmpk"></param>
        ''' <returns></returns>
        Public Function GetMessageByPK(ByVal cmpk As Integer) As CurrentMessage
            ' Scans every value instead of using a dictionary key, so the cost grows with Count,
            ' and the first match wins if two messages share a primary key.
            For Each cm In Messagedict.Values
                If cm.PrimaryKey = cmpk Then Return cm
            Next
            Return Nothing
        End Function

    End Class

    Public Class MsgConnectionSourceHandler
        Friend ReadOnly Property cashTraxConnection As CashTraxConnection
        Private _Tagreadercon As _Connections.Sources.TagReaderCon
        Private _dict As New Dictionary(Of Integer, IMessageSourceCon)
        Private _parent As ServiceBase

        ''' <summary>
        ''' create a connection based on the NMConnectiontype
        ''' </summary>
        ''' <param name="nmcon"></param>
        ''' <returns>a message source connection based on a NMConnection.  Can be null
        ''' </returns>
        Public Shared Function GetnewConnection(nmcon As NMConnection, Optional sb As ServiceBase = Nothing) As IMessageSourceCon
            ' A DBSource connection whose database type is neither Konami_Oracle nor SqlServer
            ' matches no branch and falls out of the function, so it returns Nothing. Any
            ' connection type not tested below gets a MultiTypeConnection.
            If nmcon.ConnectionType = ConnectionType.DBSource Then
                Dim dbtype = DBSourceConnection.DB.GetDBSourceConnection(nmcon).DBConnectionType
                Select Case dbtype
                    Case DBConnectionTypes.Konami_Oracle, DBConnectionTypes.SqlServer
                        Return New DatabaseMsgSourceCon(nmcon)
                    Case Else

                End Select
            ElseIf nmcon.ConnectionType = ConnectionType.POP3 Then
                Return New Pop3MessageCon(nmcon)
            ElseIf nmcon.ConnectionType = ConnectionType.Net2 Then
                Return New Net2Connection(nmcon)
            ElseIf nmcon.ConnectionType = ConnectionType.TagReader Then
                Return New TagReaderCon(nmcon)
            ElseIf nmcon.ConnectionType = ConnectionType.PollMe Then
                Return New PollMeConnection(nmcon)
            ElseIf nmcon.ConnectionType = ConnectionType.CashTrax Then
                ' CashTrax is the only type that is given the ServiceBase. With the default sb of
                ' Nothing, it is built without a parent.
                Return New CashTraxConnection(nmcon, sb)
            Else
                Return New MultiTypeConnection(nmcon)
            End If
        End Function
        Public Property Tagreadercon As _Connections.Sources.TagReaderCon
            Get
                Return _Tagreadercon
            End Get
            Set(value As _Connections.Sources.TagReaderCon)
                _Tagreadercon = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True on the first POP3 connection found. With no list loaded (before Init) or no
        ''' POP3 entry, the function ends without a return and so gives the Boolean default False.
        ''' </summary>
        Public Function HasPop3() As Boolean
            If _NMConnectionList IsNot Nothing Then
                For Each con In _NMConnectionList
                    If con.ConnectionType = ConnectionType.POP3 Then Return True
                Next
            End If
        End Function

        Private _NMConnectionList As List(Of NMConnection)

        Public ReadOnly Property NMconenctionList() As List(Of NMConnection)
            Get
                Return _NMConnectionList
            End Get
        End Property
        ''' <summary>
        ''' With this constructor _parent stays Nothing, so Init skips the message-handler and
        ''' pass-through wiring and sets each connection's ServiceFuncs to Nothing.
        ''' </summary>
        Public Sub New()

        End Sub
        Public Sub New(ByVal parent As ServiceBase)
            _parent = parent
        End Sub
        ''' <summary>
        ''' Same lookup as GetConnection(pk): returns Nothing for an unknown key instead of
        ''' throwing.
        ''' </summary>
        Public Function GetConnectionPK(pk As Integer) As IMessageSourceCon
            If _dict.ContainsKey(pk) Then
                Return _dict(pk)
            Else
                Return Nothing
            End If
        End Function
        Public Sub Init()
            ' Clearing first lets Init be called again to rebuild the set from the database, but
            ' it does not close the connections it drops.
            _dict.Clear()
            _NMConnectionList = NMConnection.DB.GetNMConnections(ConnectionTargets.MsgSession)
            Dim con As IMessageSourceCon = Nothing
            For Each nmcon In _NMConnectionList
                con = GetnewConnection(nmcon, _parent)
                If nmcon.ConnectionType = ConnectionType.CashTrax Then
                    ' The CashTrax connection is recorded and handed to the parent's message
                    ' handler before its own Init runs, so that handler may hold it before it is
                    ' initialized.
                    _cashTraxConnection = con
                    If _parent IsNot Nothing Then
                        _parent._MessageHandler.AddTomessageHolders(con)
                    End If
                ElseIf nmcon.ConnectionType = ConnectionType.TagReader Then
                    Tagreadercon = con
                End If
                ' Only Nothing from GetnewConnection (an unsupported database type) is skipped
                ' here. Such a connection is neither stored nor initialized.
                If con IsNot Nothing Then

                    ' ServiceFuncs is set before Init so a connection's own initialization can
                    ' already reach the parent service.
                    con.ServiceFuncs = _parent
                    Dim withinit = TryCast(con, IMessageSourcewithInit)

                    If withinit IsNot Nothing Then
                        withinit.Init()
                    End If
                    ' Dictionary.Add throws if two NMConnections share a primary key, which stops
                    ' the loop part way with the earlier connections already stored.
                    _dict.Add(nmcon.PrimaryKey, con)
                    ' The pass-through input handler is looked up by the same primary key as the
                    ' dictionary entry, and only when a parent with a pass-through handler exists.
                    If _parent IsNot Nothing AndAlso _parent._PassThroughInner IsNot Nothing Then
                        con.PassInCon = _parent._PassThroughInner.GetInputConHandler(nmcon.PrimaryKey)
                    End If
                End If
            Next

        End Sub

        Public Function GetConnection(pk As Integer) As IMessageSourceCon
            If _dict.ContainsKey(pk) Then
                Return _dict(pk)
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Keyed on nmcon.PrimaryKey, so a Nothing nmcon raises an exception instead of returning
        ''' Nothing.
        ''' </summary>
        Public Function GetConnection(nmcon As NMConnection) As IMessageSourceCon
            If _dict.ContainsKey(nmcon.PrimaryKey) Then
                Return _dict(nmcon.PrimaryKey)
            Else
                Return Nothing
            End If
        End Function


        Public Function Connections() As Dictionary(Of Integer, IMessageSourceCon).ValueCollection
            Return _dict.Values
        End Function
        ''' <summary>
        ''' if the nmcon is null or if the NMcon.enabled do connection open
        ''' </summary>
        Public Sub OpenAll()
            ' A connection with no parent NMConnection is always opened. One with a parent is
            ' opened only while that parent is Enabled.
            For Each con As IMessageSourceCon In _dict.Values
                If con.NM_Connection_Parent IsNot Nothing Then
                    If con.NM_Connection_Parent.Enabled Then
                        con.Open()
                    End If
                Else
                    con.Open()
                End If
            Next
        End Sub
        Public Sub SetLoggers(logger As IDebugBase)
            For Each con As IMessageSourceCon In _dict.Values
                con.Debugger = logger
            Next
        End Sub
        Public Sub CloseAll()
            For Each con As IMessageSourceCon In _dict.Values
                con.Close()
            Next
        End Sub
        ''' <summary>
        ''' Sends a heartbeat when more than HeartbeatDelay has passed since LastsendTime. For
        ''' example, last send at 10:00:00 with a 30 second delay: a call at 10:00:30 does nothing,
        ''' and one at 10:00:31 sends and moves LastsendTime to 10:00:31. Connections without the
        ''' heartbeat interface are skipped.
        ''' </summary>
        Public Sub HandleOnmainThread(dtnow As Date)
            For Each con As IMessageSourceCon In _dict.Values
                Dim hc = TryCast(con, IMessageSourcewithHeartbeat)
                If hc IsNot Nothing Then
                    If dtnow > hc.LastsendTime + hc.HeartbeatDelay Then
                        ' LastsendTime is set to the passed time before sending, so the next
                        ' heartbeat is timed from this check even if SendHeartBeat fails.
                        hc.LastsendTime = dtnow
                        hc.SendHeartBeat()
                    End If
                End If
            Next

        End Sub
    End Class


    Public Class Filterbase
        Implements NMLogic.LogicServiceFuncs.IFilter
        Private _parent As ServiceBase
        Dim _si As SiteInfo
        Private _logger1 As IDebugBase
        Sub New(ByVal parent As ServiceBase)
            _parent = parent
        End Sub

        Public Function ShouldAddMessage(cm As DAL.OBJ.CurrentMessage) As Boolean _
         Implements NMLogic.LogicServiceFuncs.IFilter.ShouldAddMessage
            Dim res As Boolean
            ' Anything not explicitly On (for example Off) is rejected before any zone or venue
            ' checks.
            If cm.Dispath_Complete <> ServiceONOFF.[On] Then Return False
            'compare messages to site info here for addition into dictionarys
            If cm.Zone_Parent IsNot Nothing Then
                If Not cm.NotifyEventEmpty Then
                    Dim ve = cm.Venue_Parent

                    ' When the event checks on first call, or no venue is attached, the message is
                    ' accepted without looking at opening hours.
                    If cm.NotifyEvent_Parent.CheckFirstCall OrElse ve Is Nothing Then
                        ' No venue hours to check against.
                        Return True
                    Else
                        'need to check here for site open and hours open
                        If ve.IsinOpenTime(cm) Then
                            Return True
                        Else
                            ' An out-of-hours message is logged with its received time and the
                            ' venue's open and close times, then falls through to the final
                            ' return.
                            cm.LogCall(AppLogLevel.Minor, "MessageHandler",
                                      "Message received outside site open hours - no call generated: " & cm.DebugName _
                                      & " (received " & cm.Time_Received.ToString("HH:mm") & ", " & ve.VenueName _
                                      & " open " & ve.TimeOpen.ToString("HH:mm") & "-" & ve.TimeClosed.ToString("HH:mm") & ")",
                                      New String() {"Message"}, Nothing)
                        End If
                    End If
                End If
            End If


            ' res is never assigned, so every path that does not return True above (no zone, empty
            ' notify event, or outside open hours) returns False.
            Return res
        End Function

        Public Function ShouldRemoveMessage(cm As DAL.OBJ.CurrentMessage) As Boolean _
            Implements NMLogic.LogicServiceFuncs.IFilter.ShouldRemoveMessage
            ' Only an Off dispatch flag removes a message. On and any other value keep it.
            If cm.Dispath_Complete = ServiceONOFF.Off Then
                Return True
            End If
            Return False
        End Function
        Public Property logger As IDebugBase Implements NMLogic.LogicServiceFuncs.IFilter.logger
            Get
                Return _logger1
            End Get
            Set(value As IDebugBase)
                _logger1 = value
            End Set
        End Property
    End Class



End Class
