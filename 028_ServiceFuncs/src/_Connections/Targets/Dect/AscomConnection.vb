' Frames text messages for a device reached over a connection picked from an NMConnection, then
' sends them and logs the replies. A constructor or BuildConGetSettings must run commoninit first,
' because Open, Close, IsConnected and sending all use the chosen connection. SendMessage builds a
' frame with GetMessage and passes it to SendMsgLog. SendMsgLog sends it to the Simulator if one
' is set, and otherwise only while the connection is up. SendOptions decides whether control codes
' are written as literal text or as raw bytes. HandleMessage only logs replies.
Imports System.Threading
Imports CR.Bytes
Imports NMLogic.CPUtilities
Imports NMLogic.LogicServiceFuncs
Imports CodeRepository
Imports DAL.OBJ
Imports NMLogic

Namespace _Connections.Targets.Dect
Public Class AscomConnection
    Implements IMessageHandler
    Implements IOutputConnectionBuild
    Private _con As IConnectionwithSend
    Private _expectedLength As Integer

    Dim _th As Thread
    Dim _nmcon As NMConnection

    Public Property sendingOptions As New SendOptions()
    ''' <summary>
    ''' Options read by GetMessage and SendMsgLog on each send, so a change takes effect on the next
    ''' message.
    ''' </summary>
    Public Class SendOptions
        Public Property UseStringliterals As Boolean = True
        Public Property IncludeColon As Boolean = True
        Public Property IncludeCarriageReturn As Boolean = False
        Public Property ReplyExpected As Boolean = True
        Public Property IncludeEscape As Boolean = False
        ''' <summary>
        ''' The getter yields the stored value only when UseStringliterals is False; in literal mode
        ''' no extra slashes are ever written.
        ''' </summary>
        Public Property IncludeForwardSlashbeforeNonLiterals As Boolean
            Get
                If Not UseStringliterals Then Return _IncludeForwardSlashbeforeNonLiterals
                Return False
            End Get
            Set(value As Boolean)
                _IncludeForwardSlashbeforeNonLiterals = value
            End Set
        End Property
        Dim _IncludeForwardSlashbeforeNonLiterals = False

    End Class

    ''' <summary>
    ''' Leaves the connection unset, so BuildConGetSettings must be called before Open or any send.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(nmcon As NMConnection)
        _nmcon = nmcon
        commoninit(nmcon)
    End Sub
    ''' <summary>
    ''' Gets the message.
    ''' </summary>
    ''' <param name="strmessage">The strmessage.</param>
    ''' <param name="deviceaddress">The deviceaddress.</param>
    ''' <param name="cm">The CM.</param>
    ''' <returns></returns>
    Function GetMessage(strmessage As String, deviceaddress As String, cm As CurrentMessage) As CpBytestrBuilder
        Dim fw = sendingOptions.IncludeForwardSlashbeforeNonLiterals
        Dim bb As New CpBytestrBuilder

        bb.Append("<")
        bb.Append(deviceaddress)
        ' The escape form is chosen either by the option or by any non-null CurrentMessage.
        If sendingOptions.IncludeEscape Or cm IsNot Nothing Then

            If sendingOptions.UseStringliterals Then
                bb.Append("/Esc") 'Chr(27) doesn;t work
            Else
                If fw Then bb.Append("/")
                bb.Append(CByte(27))
            End If
            If sendingOptions.IncludeColon Then bb.Append(":")
        Else
            bb.Append("/")

        End If

        bb.Append(strmessage)

        bb.Append(">")
        ' The trailer 1,5,1,1 is written as text in literal mode and as bytes otherwise, with a
        ' slash before each byte when fw is set.
        If sendingOptions.UseStringliterals Then
            bb.Append("/1/5/1/1")
        Else
            If fw Then bb.Append("/")
            bb.Append(CByte(1))
            If fw Then bb.Append("/")
            bb.Append(CByte(5))
            If fw Then bb.Append("/")
            bb.AppendBYTE(CByte(1))
            If fw Then bb.Append("/")
            bb.AppendBYTE(CByte(1))
        End If

        bb.Append(">")
        If sendingOptions.IncludeCarriageReturn Then bb.Append(vbCr)

        Return bb
    End Function

    Public Sub BuildConGetSettings(nmcon As NMConnection) Implements IOutputConnectionBuild.BuildConGetSettings
        _nmcon = nmcon
        commoninit(nmcon)

    End Sub


    ''' <summary>
    ''' Chooses the transport from the NMConnection settings. Direct read logging is switched off on
    ''' it.
    ''' </summary>
    Private Sub commoninit(nmcon As NMConnection)

        _con = ConnectionChooser.ChooseConnection(nmcon)


        _con.LogReadDirect = False


    End Sub
    Public ReadOnly Property NMCon As NMConnection Implements IOutputConnectionBuild.NMCon
        Get
            Return _nmcon
        End Get

    End Property


    Private _LogAllMessages As Boolean
    Public Property LogAllMessages() As Boolean Implements IOutputConnectionBuild.LogAllMessages
        Get
            Return _LogAllMessages
        End Get
        Set(ByVal value As Boolean)
            _LogAllMessages = value
        End Set
    End Property

    ''' <summary>
    ''' A set Simulator takes priority and gets the raw buffer whatever the connection state.
    ''' Without it, the frame is sent only while connected, and otherwise it is logged and dropped.
    ''' ReplyExpected is passed through to the send.
    ''' </summary>
    Public Sub SendMsgLog(bb As CpBytestrBuilder)


        If Simulator Is Nothing Then
            If _con.isConnected Then
                If LogAllMessages Then DF.DebugWrite(" TX: " & bb.GetCpString)
                _con.SendBuff(New ByteAppender(bb.Buff), sendingOptions.ReplyExpected)

            Else
                DF.DebugWrite("not connected on send " & bb.GetCpString)
            End If
        Else
            Simulator.SendSIm(bb.Buff)
        End If

    End Sub

    ''' <summary>
    ''' Returns True whether or not Connect succeeds; only a successful connect is logged, together
    ''' with MessageTimeout.
    ''' </summary>
    Public Function Open() As Boolean Implements IOutputConnectionBuild.Open
        If Simulator Is Nothing Then
            If _con.Connect Then
                DF.DebugWrite(_nmcon.DeviceName & " connected at timeout " & MessageTimeout & " ms ")
            End If
            Return True
        Else
            Return True
        End If
    End Function

    Private Sub FirstWait()

    End Sub
    Private Enum ConStage

        StartUp = 0
        No_Message_Pending = 1
        MSG_Pending = 2
        MSG_Pending_NACK = 3
        MSG_Pending_ACK = 4
        ENQ2_Sent = 5
        Main_Message_Sent = 7
        EOT_After_SendSent = 8
        AckReceived_After_EOT_ENQ1Sent = 9
        Packet_Response_Rec_OK = 10
        Packet_Response_Rec_Diff = 12
        EOT_After_Packet_Response_Rec_OK = 13
        ACK_Sent_Reply_to_EOT = 14
        Closed = 15

    End Enum
    ''' <summary>
    ''' Counts any reply whose text starts with "A" as success and logs anything else as bad. It
    ''' returns Nothing in both cases, so no reply byte appender is produced.
    ''' </summary>
    Public Function HandleMessage(ba As ByteAppender, BytesRecieved As Integer) As ByteAppender Implements IMessageHandler.HandleMessage

        If LogAllMessages Then DF.DebugWrite(" RX :" & ByteBuilder.GetCPstring(ba.Buff, BytesRecieved))
        If ba.GetString.StartsWith("A") Then
            DF.DebugWrite("Response Ok")
            Return Nothing
        Else
            DF.DebugWrite("Bad Response " & ba.GetString)
            Return Nothing
        End If

    End Function

#Region "From Message Sender"

    Public Property SdSend As DAL.OBJ.ServiceDevice Implements IOutputConnectionBuild.SdSend

    ''' <summary>
    ''' Sends message of object
    ''' </summary>
    ''' <param name="oo"></param>
    ''' <returns></returns>
    Public Function SendMessage(oo As OutputObject) As Boolean Implements IOutputConnectionBuild.SendMessage
        ' IsConnected is checked before SendMsgLog. So when _con is not connected and no Simulator
        ' is set the message is dropped. True is returned either way.
        If Simulator IsNot Nothing OrElse IsConnected Then

            ' The frame's separator depends on oo.cm, as handled in GetMessage.
            Dim bb = GetMessage(oo.msg, oo.deviceaddress, oo.cm)

            SendMsgLog(bb)

        Else
            DF.DebugWrite("Connection Closed on sending message " & oo.msg & " device " & oo.DeviceName)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Sends message
    ''' </summary>
    ''' <param name="strmessage">The strmessage.</param>
    ''' <returns></returns>
    Public Function SendMessage(strmessage As String)
        If Simulator IsNot Nothing OrElse IsConnected Then

            Dim bb = New CpBytestrBuilder(strmessage)

            SendMsgLog(bb)

        Else
            DF.DebugWrite("Connection Closed on sending message " & strmessage)
        End If
        Return True
    End Function
#End Region


    Public Property Debugger As DebugSettings.IDebugBase Implements IOutputConnectionBuild.Debugger

    Public Function Close() As Boolean Implements IOutputConnectionBuild.Close
        ' Passes False to the connection's Close.
        _con.Close(False)
        Return True
    End Function

    Public ReadOnly Property ConnectEachTime As Boolean Implements IOutputConnectionBuild.ConnectEachTime
        Get
            Return False
        End Get
    End Property
    Public Sub Init(debugger As DebugSettings.IDebugBase) Implements IOutputConnectionBuild.Init
        Me.Debugger = debugger
    End Sub

    Public ReadOnly Property IsConnected As Boolean Implements IOutputConnectionBuild.IsConnected
        Get
            Return _con.isConnected
        End Get
    End Property

    Public ReadOnly Property Connectionpk As Integer Implements IOutputConnectionBuild.Connectionpk
        Get
            Return _nmcon.PrimaryKey
        End Get
    End Property


    ''' <summary>
    ''' Stored on the NMConnection, so reading or setting it requires _nmcon to be set.
    ''' </summary>
    Public Property MessageTimeout As Integer Implements IOutputConnectionBuild.MessageTimeout
        Get
            Return _nmcon.TimeOutMS
        End Get
        Set(value As Integer)
            _nmcon.TimeOutMS = value
        End Set
    End Property

    ''' <summary>
    ''' Applies only when the chosen connection is a ServiceCommport. For other transports the
    ''' setter does nothing and the getter falls through to the Boolean default, False.
    ''' </summary>
    Public Property RTSEnable As Boolean
        Get
            If _con IsNot Nothing Then
                Dim sc = TryCast(_con, ServiceCommport)
                If sc IsNot Nothing Then
                    Return sc.RTSEnable

                End If

            End If

        End Get
        Set(value As Boolean)
            If _con IsNot Nothing Then
                Dim sc = TryCast(_con, ServiceCommport)
                If sc IsNot Nothing Then
                    sc.RTSEnable = value

                End If

            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as RTSEnable: only a ServiceCommport connection is affected, otherwise the getter
    ''' returns False.
    ''' </summary>
    Public Property DTREnable As Boolean
        Get
            If _con IsNot Nothing Then
                Dim sc = TryCast(_con, ServiceCommport)
                If sc IsNot Nothing Then
                    Return sc.DTREnable

                End If

            End If

        End Get
        Set(value As Boolean)
            If _con IsNot Nothing Then
                Dim sc = TryCast(_con, ServiceCommport)
                If sc IsNot Nothing Then
                    sc.DTREnable = value

                End If

            End If
        End Set
    End Property
    Public Sub OtherInit(Of t)(obj As t) Implements IOutputConnectionBuild.OtherInit
    End Sub

    Public ReadOnly Property HeartbeatDelay As TimeSpan Implements IOutputConnectionBuild.HeartbeatDelay
        Get
            ' Two minutes, though ShouldSendHeartBeat is False here.
            Return New TimeSpan(0, 2, 0)
        End Get
    End Property

    Public Function SendHeartBeat() As Boolean Implements IOutputConnectionBuild.SendHeartBeat
    End Function

    Public Sub HandleExtraStuffonMainThread() Implements IOutputConnectionBuild.HandleExtraStuffonMainThread

    End Sub

    Public Function GetConnectionList() As DAL.ConnectionList Implements IOutputConnectionBuild.GetConnectionList
        Return Nothing
    End Function

    ''' <summary>
    ''' When set, replaces the real connection for every send made through SendMsgLog and both
    ''' SendMessage overloads.
    ''' </summary>
    Public Simulator As ISimulator
    Public Interface ISimulator
        Sub SendSIm(buff As Byte())
    End Interface
    ''' <summary>
    ''' Marks every listed device as offline and as not needing an online check, without querying
    ''' the devices.
    ''' </summary>
    Public Sub UpdateOnlineStatus(lst As List(Of ISDevicInfo)) Implements IOutputConnectionBuild.UpdateOnlineStatus
        For Each mcs In lst
            mcs.TestOnlineStatus.IsOnline = False
            mcs.TestOnlineStatus.IsOnlineRequired = False
        Next

    End Sub

    ''' <summary>
    ''' can for example send a query device to keep connection open but sese no point
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property ShouldSendHeartBeat As Boolean Implements IOutputConnectionBuild.ShouldSendHeartBeat
        Get
            Return False
        End Get
    End Property
End Class
End Namespace
