' Message objects that a caller builds for one send and asks for two things: the connections to
' deliver on and the OutputObject to hand each connection. Each subclass sets `_msgoutType`, and
' some set `_Ua`, in its constructor. The base class uses those two fields to look up connections
' through a `TargetFinderBase`. For each connection, `GetOutputObject` calls the subclass's
' `GetMessage` for the text and fills device details from the connection's sending device. Alert
' and current-message variants then attach their `CurrentMessage` (and `Escalation`) to the
' result.
Imports CommonGovernmentSingleton
Imports DAL.Interfaces
Imports DAL.OBJ
Imports NMApp
Imports NMLogic
Imports NMLogic.LogicServiceFuncs
Imports ServiceFuncs._Connections.Targets

Namespace _Connections.Targets.After_2017_11_12


    ''' <summary>
    ''' Aimed at one fixed device instead of a user's devices; its type is always `SDOptions`, and
    ''' it never assigns `_Ua`.
    ''' </summary>
    Public Class SDMesssage
        Inherits OutPutMessagebase

        Private _sd As ServiceDevice
        Private _contarget As ConnectionTargets
        Private _msg As String
        Public Sub New(sd As ServiceDevice, msg As String, Optional contarget As ConnectionTargets = ConnectionTargets.None)
            _sd = sd
            _msgoutType = OutMessageType.SDOptions
            _contarget = contarget
            _msg = msg
        End Sub
        ''' <summary>
        ''' The device goes in a one-entry dictionary keyed by its type; the finder receives the
        ''' base `Ua` property, which is Nothing for this class.
        ''' </summary>
        Public Overrides Function GetConnectionList(cmd As TargetFinderBase) As List(Of IOutputConnectionBuild)
            Return lGetConnectionListOneDevice(cmd, _sd)


        End Function


        Protected Overrides Function GetMessage() As String
            Return _msg
        End Function


        Public Overrides Function GetOutputObject(con As IOutputConnectionBuild) As OutputObject
            Dim oOutput As New OutputObject
            oOutput.msg = GetMessage()


            ' When the connection has no sending device, the constructor's device supplies
            ' address, name and id instead.
            Dim sd As ServiceDevice = con.SdSend
            If sd IsNot Nothing Then
                oOutput.deviceaddress = sd.DeviceAddress
                oOutput.DeviceId = sd.PrimaryKey
                oOutput.DeviceName = sd.DeviceName
                oOutput.ua = _Ua
            Else
                oOutput.deviceaddress = _sd.DeviceAddress
                oOutput.DeviceName = _sd.DeviceName
                oOutput.DeviceId = _sd.PrimaryKey

            End If

            Return oOutput
        End Function
    End Class
    ''' <summary>
    ''' The user comes from the current message's `AlertAttachment`, so with no attachment the
    ''' inherited `GetConnectionList` returns Nothing.
    ''' </summary>
    Public Class AlertMessage
        Inherits OutPutMessagebase
        Private _cm As CurrentMessage
        Private _notifycount As Integer
        Public Sub New(cm As CurrentMessage, notifycount As Integer)

            _cm = cm
            _Ua = cm.AlertAttachment
            _notifycount = notifycount
            _msgoutType = OutMessageType.NeedsAlert
        End Sub

        Protected Overrides Function GetMessage() As String
            ' The notify count is passed through so the text can reflect how many times the user
            ' has been notified.
            Return _cm.GetTimeinZoneMessageforUser(_notifycount)

        End Function

        Public Overrides Function GetOutputObject(con As IOutputConnectionBuild) As OutputObject
            ' The base fills text, device and user; this adds the current message for the
            ' receiving connection.
            Dim oOutput = MyBase.GetOutputObject(con)
            oOutput.cm = _cm
            Return oOutput
        End Function


    End Class
    Public Class CSMesssage
        Inherits OutPutMessagebase
        Private _csm As CustomMessage

        Public Sub New(csm As CustomMessage, ua As UserAvailable)
            _csm = csm
            _Ua = ua
            _msgoutType = OutMessageType.Custom


        End Sub
        Public Overrides Function GetConnectionList(cmd As TargetFinderBase) As List(Of IOutputConnectionBuild)

            ' With a user, connections come from that user's devices. Otherwise the custom
            ' message's parent connection is looked up by key in `dictConPK`. The result is an
            ' empty list, not Nothing, when there is no parent or it is not found.
            If _Ua IsNot Nothing Then
                Return lGetConnectionListnew(cmd, _Ua)

            End If

            Dim lres As New List(Of IOutputConnectionBuild)
            If _csm.NMConnection_Parent IsNot Nothing Then
                Dim chb As ConHeartBeat = Nothing
                If cmd.dictConPK.TryGetValue(_csm.NMConnection_Parent.PrimaryKey, chb) Then
                    lres.Add(chb.Con)
                End If
            End If
            Return lres
        End Function


        Protected Overrides Function GetMessage() As String

            ' VB treats Nothing as equal to "", so a missing location also drops the prefix; e.g.
            ' location "Ward 3" and info "Fall" give "Ward 3 Fall".
            If _csm.LocationName = "" Then
                Return _csm.MessageInfo
            Else

                Return _csm.LocationName & " " & _csm.MessageInfo
            End If
        End Function


        Public Overrides Function GetOutputObject(con As IOutputConnectionBuild) As OutputObject
            Dim oOutput As New OutputObject
            oOutput.msg = GetMessage()

            Dim sd As ServiceDevice = con.SdSend
            If sd IsNot Nothing Then
                oOutput.deviceaddress = sd.DeviceAddress
                oOutput.DeviceId = sd.PrimaryKey
                oOutput.DeviceName = sd.DeviceName
            Else
                ' The fallback uses the custom message's own address and name, and its primary key
                ' as `DeviceId`.
                oOutput.deviceaddress = _csm.DeviceAddress
                oOutput.DeviceName = _csm.DeviceName
                oOutput.DeviceId = _csm.PrimaryKey

            End If

            oOutput.ua = _Ua
            Return oOutput
        End Function


    End Class


    Public MustInherit Class OutPutMessagebase
        Implements IOutPutMessage
        ''' <summary>
        ''' Set by subclass constructors; when Nothing, the base `GetConnectionList` finds no
        ''' connections.
        ''' </summary>
        Protected _Ua As UserAvailable
        Protected _msgoutType As OutMessageType



        Public Function lGetConnectionListOneDevice(cmd As TargetFinderBase, sd As ServiceDevice) As List(Of IOutputConnectionBuild)
            Dim dictsd As New Dictionary(Of DeviceTypes, ServiceDevice)
            dictsd.Add(sd.DeviceType, sd)
            Return cmd.GetConnectionList(dictsd, Ua)
        End Function
        'Get Connection list
        Public Function lGetConnectionListnew(cmd As TargetFinderBase, ua As UserAvailable) As List(Of IOutputConnectionBuild)
            ' The user's devices are resolved against the finder's `dictSD` before connections are
            ' looked up for them.
            Dim dictsd = ua.GetAlldevices(cmd.dictSD)
            Return cmd.GetConnectionList(dictsd, ua)
        End Function
        Public Overridable Function GetConnectionList(cmd As TargetFinderBase) As List(Of IOutputConnectionBuild) Implements IOutPutMessage.GetConnectionList
            If _Ua IsNot Nothing Then
                Return lGetConnectionListnew(cmd, Ua)
            Else
                ' Callers must handle Nothing here, unlike the empty list some overrides return.
                Return Nothing
            End If
        End Function

        'Get Output object
        Public Overridable Function GetOutputObject2(consd As IConnectionandSD) As OutputObject Implements IOutPutMessage.GetOutputObject2
            ' Same as `GetOutputObject` but takes an `IConnectionandSD`; device fields stay at
            ' defaults when there is no sending device.
            Dim oOutput As New OutputObject
            oOutput.msg = GetMessage()
            Dim sd = consd.SdSend
            If sd IsNot Nothing Then
                oOutput.deviceaddress = sd.DeviceAddress
                oOutput.DeviceId = sd.PrimaryKey
                oOutput.DeviceName = sd.DeviceName
            End If


            oOutput.ua = _Ua
            Return oOutput
        End Function

        Public Overridable Function GetOutputObject(con As IOutputConnectionBuild) As OutputObject Implements IOutPutMessage.GetOutputObject
            Dim oOutput As New OutputObject
            oOutput.msg = GetMessage()

            Dim sd As ServiceDevice = con.SdSend
            If sd IsNot Nothing Then
                oOutput.deviceaddress = sd.DeviceAddress
                oOutput.DeviceId = sd.PrimaryKey
                oOutput.DeviceName = sd.DeviceName
            End If

            oOutput.ua = _Ua


            Return oOutput
        End Function

        Protected MustOverride Function GetMessage() As String Implements IOutPutMessage.GetMessage


        Public ReadOnly Property msgoutType As OutMessageType Implements IOutPutMessage.msgoutType
            Get
                Return _msgoutType
            End Get

        End Property
        Public ReadOnly Property Ua As UserAvailable Implements IOutPutMessage.Ua
            Get
                Return _Ua
            End Get

        End Property


    End Class
    ''' <summary>
    ''' The output type is computed once in the constructor from the current message and escalation.
    ''' </summary>
    Public Class StandardCurrentMessage
        Inherits OutPutMessagebase

        Protected _esc As Escalation
        Protected _cm As CurrentMessage
        Public ReadOnly Property CmForLogging As CurrentMessage
            Get
                Return _cm
            End Get
        End Property
        Public Sub New(esc As Escalation, ua As UserAvailable, cm As CurrentMessage)
            _esc = esc
            _Ua = ua
            _cm = cm
            _msgoutType = cm.OMType(esc)
        End Sub

        Protected Overrides Function GetMessage() As String
            ' The text depends on the escalation and uses the shared `MessageBuilder` instance.
            Return _cm.GetMessage(_esc, MessageBuilder.Inst)
        End Function

        Public Overrides Function GetOutputObject(con As IOutputConnectionBuild) As OutputObject

            ' Adds the current message and escalation so the connection can build its own payload
            ' from them.
            Dim oOutput = MyBase.GetOutputObject(con)
            oOutput.cm = _cm
            oOutput.esc = _esc

            Return oOutput




        End Function

    End Class
    ''' <summary>
    ''' Sends the queued form of the current message; the escalation is kept on the output object
    ''' but not used for the text.
    ''' </summary>
    Public Class QueuedOutPutMessage
        Inherits StandardCurrentMessage
        Protected Overrides Function GetMessage() As String
            Return _cm.GetQueuedMessage(MessageBuilder.Inst)
        End Function


        Public Sub New(esc As Escalation, ua As UserAvailable, cm As CurrentMessage, msgoutType As OutMessageType)
            MyBase.New(esc, ua, cm)
            ' This must follow `MyBase.New`, which has already set the type from `OMType`; the
            ' caller-given type replaces it.
            _msgoutType = msgoutType
        End Sub

    End Class
    ''' <summary>
    ''' A fixed string with a caller-chosen type; connections come from the base, so a Nothing user
    ''' yields Nothing.
    ''' </summary>
    Public Class OtherMessage
        Inherits OutPutMessagebase
        Private _msgstring As String

        Protected Overrides Function GetMessage() As String
            Return _msgstring
        End Function


        Public Sub New(Ua As UserAvailable, msgstring As String, msgoutType As OutMessageType)
            _Ua = Ua
            _msgstring = msgstring
            _msgoutType = msgoutType
        End Sub
    End Class


End Namespace
