Imports System
Imports SQLLib
Imports System.Data.SqlClient
Imports System.ComponentModel.DataAnnotations
Imports GPI.Dates.Standard

Imports NMApp.Messaging

Imports NMApp

Namespace OBJ
''' <summary>
''' Row in CurMessageUpdates that records a change to a current message. CreateCurrentMessage turns
''' it into a CurrentMessage.
''' </summary>
Public Class CurMessageUpdate
Inherits SqlObject

#Region "new DB stuff"

    ''' <summary>
    ''' Created on first use and shared by every instance. Each field names the database column for
    ''' its property.
    ''' </summary>
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public CurrentMessage_ID,  _
                CMUpdateType, NotifyEvent_Parent, _
                ZoneSequence_Parent, NMMachine_Parent, UserAvailable_Parent, _
                MemberGroup_ID, Machine_ID, MemberName, Memberid, Zone_Parent, _
                Machine_IDString, TimeDispatched As String
        Public Sub New()
            MyBase.New()
            CurrentMessage_ID = "CurrentMessage_ID"
            CMUpdateType = "CMUpdateType"
            NotifyEvent_Parent = "NotifyEvent_Parent"
            ZoneSequence_Parent = "ZoneSequence_Parent"
            NMMachine_Parent = "NMMachine_Parent"
            UserAvailable_Parent = "UserAvailable_Parent"
            MemberGroup_ID = "MemberGroup_ID"
            Machine_ID = "Machine_ID"
            MemberName = "MemberName"
            Memberid = "Memberid"
            Zone_Parent = "Zone_Parent"
            Machine_IDString = "Machine_IDString"
            TimeDispatched = "TimeDispatched"

        End Sub
    End Class
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CurMessageUpdates"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CurMessageUpdate_ID"
        End Get
    End Property


#End Region

#Region "always get this in input_Info, never update it to the actual length"
    ''' <summary>
    ''' this is defined as actually having a time field and not just date, going in to DB, necessary
    ''' to manipulate machine time correctly, if set for display in PC time when displaying for here
    ''' after getting from DB need to define date_receive using machine's time at server as
    ''' base and possibly add in the interval of PC at server compared to PC at client if client now
    ''' finds out what that is by do a query for when it is not loaded from DB
    ''' the DATE_RECEIVE prop contains either just the date or just the PC date,time at server
    ''' if client querying and finding out then it updates this prop with the adjusted date, time
    ''' although the time will be the machine time at server which is wrong at client, cannot
    ''' do anything about it, maybe one day
    ''' The field has a prop here and one in input_info_all, NOT DB table queried by input_info_all
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TimeDispatched As DateTime = EMPTYDATE


#End Region

#Region "properties"
    ''' <summary>
    ''' This is filled from getMachineid when a CurrentMessage is built. A missing machine id gives
    ''' the string "-1".
    ''' </summary>
    Public Property Machine_IDString As String

    Protected _CurrentMessage_ID As Long
    Public Overridable Property CurrentMessage_ID As Long
        Get
            Return _CurrentMessage_ID
        End Get
        Set(ByVal Value As Long)
            _CurrentMessage_ID = Value
        End Set
    End Property

    Protected _CMUpdateType As CurrentMessageUpdateType

    Public Overridable Property CMUpdateType As CurrentMessageUpdateType
        Get
            Return _CMUpdateType
        End Get
        Set(ByVal Value As CurrentMessageUpdateType)
            _CMUpdateType = Value
        End Set
    End Property


    Public Property ZoneSequence_Parent As ZoneSequence

    Protected _NotifyEvent_Parent As NotifyEvent
    Public Overridable Property NotifyEvent_Parent() As NotifyEvent
        Get
            Return _NotifyEvent_Parent
        End Get
        Set(ByVal Value As NotifyEvent)
            _NotifyEvent_Parent = Value
        End Set
    End Property


    Protected _NMMachine_parent As NMMachine
    Public Overridable Property NMMachine_Parent() As NMMachine
        Get
            Return _NMMachine_parent
        End Get
        Set(ByVal value As NMMachine)
            _NMMachine_parent = value
        End Set
    End Property


    Protected _UserAvailable_Parent As UserAvailable
    Public Overridable Property UserAvailable_Parent() As UserAvailable
        Get
            Return _UserAvailable_Parent
        End Get
        Set(ByVal Value As UserAvailable)
            _UserAvailable_Parent = Value
        End Set
    End Property


    Protected _MemberGroup_ID As Int32
    Public Overridable Property MemberGroup_ID() As Integer
        Get
            Return _MemberGroup_ID
        End Get
        Set(ByVal Value As Integer)
            _MemberGroup_ID = Value
        End Set
    End Property


    Protected _Machine_ID As Int32
    Public Overridable Property Machine_ID() As Integer
        Get
            Return _Machine_ID
        End Get
        Set(ByVal Value As Integer)
            _Machine_ID = Value
        End Set
    End Property

    Protected _MemberName As String
    Public Overridable Property MemberName() As String
        Get
            Return _MemberName
        End Get
        Set(ByVal Value As String)
            _MemberName = Value
        End Set
    End Property

    Protected _Memberid As Int32
    Public Overridable Property Memberid() As Integer
        Get
            Return _Memberid
        End Get
        Set(ByVal Value As Integer)
            _Memberid = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The zone is not stored on this object. It comes from the machine if one is set, otherwise
    ''' from the zone sequence, otherwise Nothing.
    ''' </summary>
    Public ReadOnly Property Zone_Parent() As Zone
        Get

            If _NMMachine_parent IsNot Nothing Then
                Return _NMMachine_parent.Zone_Parent
            End If
            If ZoneSequence_Parent IsNot Nothing Then
                Return ZoneSequence_Parent.Zone_Parent
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' When a zone sequence is set, the stored Machine_ID wins even if a machine is also attached.
    ''' With neither set, the result is -1.
    ''' </summary>
    Public Function getMachineid() As Integer
        If ZoneSequence_Parent IsNot Nothing Then
            Return Machine_ID
        End If
        If NMMachine_Parent IsNot Nothing Then
            Return NMMachine_Parent.Machine_ID
        End If
        Return -1
    End Function
    ''' <summary>
    ''' ut_updateCurrentmessagesTable in utilities uses this, which in turn is used 
    ''' by codeEX and codeLSI when , on startup, and every 15 minutes, the currentmessages
    ''' table is checked against the nm data in cache as a safety measure
    ''' it is called by createcurrentmessage of notify manager starting as a two step SP proceedure
    ''' </summary>
    ''' <param name="uaparent"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateCurrentMessage(ByVal uaparent As UserAvailable) As CurrentMessage
        ' The new message copies the parents and ids from this update. Time_Received is the local
        ' clock at the moment of the call, not TimeDispatched.
        Dim cm As New CurrentMessage
        cm.Zone_Parent = Zone_Parent
        cm.Memberid = _Memberid
        cm.Manual_User = uaparent
        cm.Time_Received = Now

        cm.Zone_Parent = Zone_Parent
        cm.NMMachine_Parent = _NMMachine_parent
        cm.NotifyEvent_Parent = _NotifyEvent_Parent
        cm.ZoneSequence_Parent = ZoneSequence_Parent
        cm.TimeDispatched = TimeDispatched

        ' The id passes through a string so that Machine_IDString and Machine_ID carry the same
        ' value, for example 12 and "12".
        Dim ms As String = getMachineid()
        cm.Machine_IDString = ms
        cm.Machine_ID = ms

        Return cm
    End Function


    Public Shared ReadOnly Property DB() As DAL.Serv.CurMessageUpdateSv
        Get
            Return DAL.Serv.CurMessageUpdateSv.Inst
        End Get
    End Property

End Class
End Namespace
