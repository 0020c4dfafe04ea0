' Holds one user's availability record in the "UserAvailUpdates" table: login and break state,
' linked devices, zones and notify events, all kept as comma-separated key strings beside lazily
' loaded object lists. Device keys sit in a nine-slot string indexed by DeviceHelper.GetStringPos,
' written by SetDevices or SetDevicestring and read back by GetDevicepk, GetAlldevices and
' GetDevice. Zone and event lists load from their key strings on first read; after edits,
' BuildZones, BuidNots and BuildNotifyGroups must run to write the lists back into the strings
' that are saved. The Save methods set fields and then persist named columns through the shared DB
' service, using XProp names to pick columns.
Imports GPI
Imports NMApp
Imports System.ComponentModel.DataAnnotations
Imports System.Drawing
Imports DAL.Serv
Imports SQLLib
Imports NMApp.DeviceHelper
Imports CR.CSV
Imports CR.Util.CList
Imports SQLLib.InitOld
Imports DAL.Interfaces
Imports NMApp.Users
Imports NMApp.LogType
Namespace OBJ
Public Class UserAvailUpdate
    Inherits SqlObject
    Implements IDeviceHolder, DAL.Interfaces.IHasdevice2, NMApp.Users.IUsericonNames

    ''' <summary>
    ''' Display text of device names, built up by AppendToName and reset by ClearNames; it starts as
    ''' Nothing, which VB compares equal to "".
    ''' </summary>
    Private _ServiceDevices As String
    ''' <summary>
    ''' Comma-separated device primary keys, one slot per device-type position; an empty slot means
    ''' no device of that type.
    ''' </summary>
    Private _Devices As String = ""

    Public ReadOnly Property ServiceDeviceNames As String
        Get
            Return _ServiceDevices
        End Get
    End Property

    ''' <summary>
    ''' Returns the key in this type's slot, or Nothing, which becomes 0 for an Integer return. With
    ''' _Devices "12,,7,,,,,," and a type at position 2 the result is 7; position 1 yields 0, as
    ''' does any non-numeric slot.
    ''' </summary>
    Public Function GetDevicepk(devtype As DeviceTypes) As Integer Implements IDeviceHolder.GetDevicepk
        Dim i = DeviceHelper.GetStringPos(devtype)
        ' A negative position means the type has no slot in the string.
        If i < 0 Then Return Nothing
        Dim s = If(_Devices, "")

        If s = "" Then Return Nothing
        Dim devs = s.Split(",")
        ' A short string, such as one saved with fewer slots, leaves higher positions absent
        ' rather than raising an index error.
        If devs.Length <= i Then Return Nothing
        Dim str = devs(i).Trim
        If str = "" Then Return Nothing
        If IsNumeric(str) Then Return CInt(str)
        Return Nothing
    End Function


    ''' <summary>
    ''' Rebuilds _Devices from the list as exactly nine slots (positions 0 to 8) joined by eight
    ''' commas. Devices at positions 0 and 2 with keys 12 and 7 give "12,,7,,,,,,". Devices whose
    ''' position falls outside 0 to 8 are dropped.
    ''' </summary>
    Public Sub SetDevices(lst As List(Of ServiceDevice))
        Dim dict As New Dictionary(Of Integer, ServiceDevice)

        For Each kvp In lst
            If kvp IsNot Nothing Then
                ' Dictionary.Add throws if two devices map to the same position, so the list may
                ' hold at most one device per type.
                dict.Add(DeviceHelper.GetStringPos(kvp.DeviceType), kvp)

            End If
        Next

        _Devices = ""
        ' The loop writes every slot, even empty ones, so positions stay aligned for the readers
        ' that split on commas.
        For i = 0 To 8
            If dict.ContainsKey(i) Then
                _Devices &= (dict(i).PrimaryKey).ToString
            End If

            If i < 8 Then
                _Devices &= ","
            End If

        Next


    End Sub


    ''' <summary>
    ''' Maps each device type to its device, looking up the stored key in dict, which must be keyed
    ''' by device primary key. Types with no slot, an empty or non-numeric slot, or a key missing
    ''' from dict are left out of the result.
    ''' </summary>
    Public Function GetAlldevices(dict As Dictionary(Of Integer, ServiceDevice)) As Dictionary(Of DeviceTypes, ServiceDevice)

        Dim rv As New Dictionary(Of DeviceTypes, ServiceDevice)
        Dim asrray = _Devices.Split(",")
        Dim pos, key As Integer
        Dim match As Boolean
        ' Distinct collapses enum names that share one value, since adding the same DeviceTypes
        ' key twice to rv would throw.
        For Each el As DeviceTypes In [Enum].GetValues(GetType(DeviceTypes)).Cast(Of DeviceTypes).Distinct()
            match = False
            pos = DeviceHelper.GetStringPos(el)
            ' Both conditions are checked before the array is indexed, so a negative or too-large
            ' position skips the type.
            If asrray.Count > pos And pos >= 0 Then
                If IsNumeric(asrray(pos)) Then
                    key = CInt(asrray(pos))
                    If dict.ContainsKey(key) Then
                        rv.Add(el, dict(key))
                        match = True
                    End If

                End If
            End If
        Next

        Return rv



    End Function

    ''' <summary>
    ''' Single-type form of GetAlldevices: returns the device from dict for this type's stored key,
    ''' or Nothing when the slot is missing, empty, non-numeric or not in dict.
    ''' </summary>
    Private Function GetDevice(devtype As DeviceTypes, dict As Dictionary(Of Integer, ServiceDevice)) As ServiceDevice
        Dim asrray = _Devices.Split(",")
        Dim pos = DeviceHelper.GetStringPos(devtype)
        If asrray.Count > pos And pos >= 0 Then
            If asrray(pos) <> "" Then
                If IsNumeric(asrray(pos)) Then
                    Dim key = CInt(asrray(pos))
                    If dict.ContainsKey(key) Then
                        Return dict(key)
                    End If


                End If
            End If
        End If

        Return Nothing


    End Function

    Public Sub AppendToName(str As String) Implements NMApp.IDeviceHolder.AppendToName
        _ServiceDevices &= str

    End Sub
    Public Sub SetDevicestring(str As String) Implements NMApp.IDeviceHolder.SetDevicestring
        _Devices = str
    End Sub
    Public Sub ClearNames() Implements NMApp.IDeviceHolder.ClearNames
        _ServiceDevices = ""
    End Sub

    ''' <summary>
    ''' Gives a record with no device names the text "SMS Only" when the user is in one of the four
    ''' working states and its parent user has a device address. Existing names are never replaced.
    ''' </summary>
    Public Sub AddOtherDatatoDeviceNames() Implements NMApp.IDeviceHolder.AddOtherDatatoDeviceNames
        If _ServiceDevices = "" Then
            ' _LoginStatus is the hidden backing field of the LoginStatus auto-property.
            If _LoginStatus = LoginStatus.WorkingOnLine Or _LoginStatus = LoginStatus.Working_SMSDevice Or _LoginStatus = LoginStatus.Working_SMSServer Or _LoginStatus = LoginStatus.Working_Wifi Then
                If _NMUser_Parent IsNot Nothing Then
                    If _NMUser_Parent.DeviceAddress <> "" Then
                        _ServiceDevices = "SMS Only"
                    End If


                End If

            End If

        End If

    End Sub

    Protected _ServiceDevice2_ID As Integer

    ''' <summary>
    ''' Setting only the ID leaves ServiceDevice2_Parent untouched; the parent setter below is what
    ''' keeps the two in step.
    ''' </summary>
    Public Overridable Property ServiceDevice2_ID As Integer Implements DAL.Interfaces.IHasdevice2.ServiceDevice2_ID
        Get
            Return _ServiceDevice2_ID
        End Get
        Set(value As Integer)
            _ServiceDevice2_ID = value
        End Set
    End Property
    Protected _ServiceDevice_Parent As ServiceDevice
    Public Overridable Property ServiceDevice_Parent As ServiceDevice
        Get
            Return _ServiceDevice_Parent
        End Get
        Set(value As ServiceDevice)
            _ServiceDevice_Parent = value
        End Set
    End Property

    Private _ServiceDevice2_Parent As ServiceDevice

    ''' <summary>
    ''' Assigning a device also stores its primary key in _ServiceDevice2_ID, and assigning Nothing
    ''' resets the ID to 0.
    ''' </summary>
    Public Property ServiceDevice2_Parent As ServiceDevice Implements DAL.Interfaces.IHasdevice2.ServiceDevice2_Parent
        Get
            Return _ServiceDevice2_Parent
        End Get
        Set(value As ServiceDevice)
            _ServiceDevice2_Parent = value
            If value IsNot Nothing Then
                _ServiceDevice2_ID = value.PrimaryKey
            Else
                _ServiceDevice2_ID = 0
            End If
        End Set
    End Property
    ''' <summary>
    ''' Default property giving the display text of the linked devices, such as "Desk , Phone" when
    ''' both are set or one name when only one is set. nmu is consulted only when no device is
    ''' linked and the user is in a working state, returning its empty-device name; otherwise the
    ''' result may be "".
    ''' </summary>
    Default Public ReadOnly Property ServiceDevice(ByVal nmu As NMUser) As String
        Get
            Dim str As String = ""
            If _ServiceDevice_Parent IsNot Nothing Then
                str += _ServiceDevice_Parent.DeviceName
                If _ServiceDevice2_Parent IsNot Nothing Then
                    str &= " , " & ServiceDevice2_Parent.DeviceName
                End If
            Else
                If _ServiceDevice2_Parent IsNot Nothing Then
                    str += _ServiceDevice2_Parent.DeviceName
                End If


            End If
            If _LoginStatus = LoginStatus.WorkingOnLine Or _LoginStatus = LoginStatus.Working_SMSDevice Or _LoginStatus = LoginStatus.Working_SMSServer Or _LoginStatus = LoginStatus.Working_Wifi Then
                If str = "" Then Return nmu.GetEmptyDeviceName

            End If


            Return str

        End Get

    End Property

    ''' <summary>
    ''' Shared XProp instance, created on first read of Prop and reused by all records.
    ''' </summary>
    Private Shared _Prop As XProp

    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp

            End If
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "UserAvailUpdates"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            ' Column name of the primary key; its spelling differs from the table name and must
            ' match the database as written.
            Return "UsersAvaillUpdate_ID"
        End Get
    End Property

    Private _NotifyGroups As String = ""

    Public Property NotifyGroups As String
        Get
            Return _NotifyGroups
        End Get
        Set(value As String)
            _NotifyGroups = value
        End Set
    End Property

    Protected _NMUser_Parent As NMUser
    Public Overridable Property NMUser_Parent As NMUser

        Get
            Return _NMUser_Parent
        End Get
        Set(value As NMUser)
            _NMUser_Parent = value
        End Set
    End Property


    Protected _DateTimeAdded As Date = GPI.Dates.Standard.EMPTYDATE
    Public Overridable Property DateTimeAdded As Date
        Get
            Return _DateTimeAdded
        End Get
        Set(value As Date)
            _DateTimeAdded = value
        End Set
    End Property

    Protected _Zones As String = ""
    Public Overridable Property Zones As String
        Get
            Return _Zones
        End Get
        Set(value As String)
            _Zones = value
        End Set
    End Property


    Private _NotifyEvents As String = ""
    Public Property NotifyEvents As String
        Get
            Return _NotifyEvents
        End Get
        Set(value As String)
            _NotifyEvents = value
        End Set
    End Property


    Public Property LoginStatus As LoginStatus

    Public Property BreakStatus As BreakStatus

    Public Shared ReadOnly Property DB() As UserAvailUpdateSv
        Get
            Return DAL.Serv.UserAvailUpdateSv.Inst
        End Get
    End Property

    Private _Break_Parent As Break
    Public Property Break_Parent As Break

        Get
            Return _Break_Parent
        End Get
        Set(value As Break)
            _Break_Parent = value
        End Set
    End Property


    ''' <summary>
    ''' Cache of the zones named in _Zones. Once loaded it is not refreshed when Zones is
    ''' reassigned.
    ''' </summary>
    Private _Zone_List As List(Of Zone)
    Public ReadOnly Property Zone_List As List(Of Zone)
        Get
            ' Loads on first read: a non-empty key string goes to Zone.DB.GetZones; an empty one
            ' gives an empty list without a database call.
            If _Zone_List Is Nothing Then
                If _Zones <> "" Then
                    _Zone_List = Zone.DB.GetZones(_Zones)

                Else
                    _Zone_List = New List(Of Zone)
                End If
            End If
            Return _Zone_List
        End Get
    End Property


    Private _NotifyEvent_List As List(Of NotifyEvent)
    ''' <summary>
    ''' Same lazy loading as Zone_List, keyed by _NotifyEvents; the setter replaces the cache
    ''' without changing _NotifyEvents.
    ''' </summary>
    Public Property NotifyEvent_List As List(Of NotifyEvent)
        Get
            If _NotifyEvent_List Is Nothing Then
                If _NotifyEvents <> "" Then
                    _NotifyEvent_List = NotifyEvent.DB.GetNotifyEvents(_NotifyEvents)


                Else
                    _NotifyEvent_List = New List(Of NotifyEvent)
                End If
            End If
            Return _NotifyEvent_List
        End Get
        Set(value As List(Of NotifyEvent))
            _NotifyEvent_List = value
        End Set
    End Property

    ''' <summary>
    ''' Changes the in-memory list only; BuildZones must run before the change reaches the Zones
    ''' string.
    ''' </summary>
    Public Sub AddZone(zone As Zone)
        Zone_List.Add(zone)

    End Sub
    Public Sub RemoveZone(zone As Zone)
        Zone_List.Remove(zone)

    End Sub
    ''' <summary>
    ''' Clones the record through DBCloneobject, then gives the clone its own list holding the same
    ''' Zone objects, so adding or removing zones on the clone leaves this list unchanged. Reading
    ''' Zone_List here loads the list if it was not loaded yet.
    ''' </summary>
    Public Function CloneMezones() As UserAvailUpdate
        Dim rv = DirectCast(InitOld.TWMHolder.Inst.DBCloneobject(Me), UserAvailUpdate)

        rv._Zone_List = New List(Of Zone)
        If Zone_List IsNot Nothing Then
            For Each Zone In Zone_List
                rv._Zone_List.Add(Zone)
            Next

        End If

        Return rv

    End Function

    ''' <summary>
    ''' Writes _Zone_List back into _Zones as keys joined by commas, such as "4,9,15", or "" for an
    ''' empty list. _Zone_List must already be loaded, since this reads the field directly.
    ''' </summary>
    Public Sub BuildZones()
        _Zones = ""
        For Each zone In _Zone_List
            If _Zones.Length = 0 Then
                _Zones &= zone.PrimaryKey
            Else
                _Zones &= "," & zone.PrimaryKey
            End If
        Next



    End Sub

    ''' <summary>
    ''' Writes the loaded event list back into _NotifyEvents in the same comma form as BuildZones;
    ''' the list must already be loaded.
    ''' </summary>
    Public Sub BuidNots()
        _NotifyEvents = ""
        For Each notev In _NotifyEvent_List
            If _NotifyEvents.Length = 0 Then
                _NotifyEvents &= notev.PrimaryKey
            Else
                _NotifyEvents &= "," & notev.PrimaryKey
            End If
        Next

    End Sub


    ''' <summary>
    ''' Writes the distinct group keys of the given events, or of the loaded event list when none is
    ''' given, into _NotifyGroups in first-seen order. Events in groups 3, 5 and 3 give "3,5". Each
    ''' event must have a NotifyGroup_Parent.
    ''' </summary>
    Public Sub BuildNotifyGroups(Optional lst As List(Of NotifyEvent) = Nothing)
        _NotifyGroups = ""
        If lst Is Nothing Then
            lst = _NotifyEvent_List

        End If

        Dim cntr = 0
        Dim lt As New List(Of Integer)
        Dim pk As Integer = 0

        For Each ne In lst
            Dim notev = ne
            pk = notev.NotifyGroup_Parent.PrimaryKey
            If lt.Contains(pk) = False Then
                lt.Add(pk)
                If cntr = 0 Then
                    _NotifyGroups &= notev.NotifyGroup_Parent.PrimaryKey

                Else
                    _NotifyGroups &= "," & notev.NotifyGroup_Parent.PrimaryKey

                End If
                cntr += 1
            End If

        Next
    End Sub

    ''' <summary>
    ''' Event counterpart of CloneMezones: the clone gets a new list holding the same NotifyEvent
    ''' objects.
    ''' </summary>
    Public Function CloneMeEvents() As UserAvailUpdate
        Dim rv = DirectCast(InitOld.TWMHolder.Inst.DBCloneobject(Me), UserAvailUpdate)

        rv._NotifyEvent_List = New List(Of NotifyEvent)
        If NotifyEvent_List IsNot Nothing Then
            For Each Zone In NotifyEvent_List
                rv._NotifyEvent_List.Add(Zone)
            Next

        End If

        Return rv

    End Function

    ''' <summary>
    ''' Returns a shallow copy of the event list, which a caller can loop over while removing items
    ''' from the real list.
    ''' </summary>
    Public Function GetRevoveLst() As List(Of NotifyEvent)
        Dim rv As New List(Of NotifyEvent)
        For Each notify In NotifyEvent_List
            rv.Add(notify)

        Next

        Return rv
    End Function

    ''' <summary>
    ''' Builds a new list on each read with each event's group once, using the group type's equality
    ''' for the duplicate check.
    ''' </summary>
    Public ReadOnly Property NotifyGroup_list As List(Of NotifyGroup)
        Get
            Dim rv As New List(Of NotifyGroup)
            For Each ne In NotifyEvent_List
                If rv.Contains(ne.NotifyGroup_Parent) = False Then
                    rv.Add(ne.NotifyGroup_Parent)
                End If
            Next
            Return rv
        End Get
    End Property

    ''' <summary>
    ''' Returns this record's groups that are not in lst.
    ''' </summary>
    Public Function GetSourcelist(lst As List(Of NotifyGroup))
        Dim rv As New List(Of NotifyGroup)
        For Each men In NotifyGroup_list
            If lst.Contains(men) = False Then
                rv.Add(men)
            End If

        Next
        Return rv


    End Function
    Public Sub AddNotifyEvent(NotifyEvent As NotifyEvent)

        NotifyEvent_List.Add(NotifyEvent)
    End Sub

    ''' <summary>
    ''' Adds each event of the group that is not already in the list, so calling it twice adds no
    ''' duplicates.
    ''' </summary>
    Public Sub AddNotifyGroup(NotifyGroup As NotifyGroup)
        For Each zone In NotifyGroup.NotifyEvent_List
            Dim lst As List(Of NotifyEvent) = NotifyEvent_List
            If lst.Contains(zone) = False Then
                lst.Add(zone)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Before removal, the passed event takes the group parent of the matching stored item, which
    ''' may be a different instance that compares equal. Removing an event that is not in the list
    ''' changes nothing.
    ''' </summary>
    Public Sub RemoveNotifyEvent(NotifyEvent As NotifyEvent)


        Dim pos = NotifyEvent_List.IndexOf(NotifyEvent)
        If pos <> -1 Then
            Dim rvz = NotifyEvent_List.Item(pos)
            If rvz.NotifyGroup_Parent IsNot Nothing Then
                NotifyEvent.NotifyGroup_Parent = rvz.NotifyGroup_Parent
            End If
        End If

        NotifyEvent_List.Remove(NotifyEvent)
    End Sub

    ''' <summary>
    ''' Removes only the group's events that are in the list; events from other groups stay.
    ''' </summary>
    Public Sub RemoveNotifyGroup(ng As NotifyGroup)
        For Each zone In ng.NotifyEvent_List
            Dim lst As List(Of NotifyEvent) = NotifyEvent_List
            If lst.Contains(zone) Then
                lst.Remove(zone)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates a new availability record of type t copying user, device string, both device
    ''' parents, zones, events and groups, stamped with the current time. Login and break state are
    ''' not copied.
    ''' </summary>
    Public Function GetNewuseravail(Of t As {UserAvailable, New})() As t
        Dim rv As New t
        With DirectCast(rv, UserAvailable)
            .NMUser_Parent = _NMUser_Parent
            .SetDevicestring(Devices)
            .ServiceDevice_Parent = _ServiceDevice_Parent
            .ServiceDevice2_Parent = _ServiceDevice2_Parent

            .DateTimeAdded = Now
            .Zones = _Zones
            .NotifyEvents = _NotifyEvents
            .NotifyGroups = _NotifyGroups
        End With
        Return rv
    End Function


    ''' <summary>
    ''' Comma-joined display names of the distinct groups of the loaded events, deduplicated by
    ''' primary key and skipping events without a group. For groups "Fire" and "Door" it builds
    ''' "Fire,Door," and trims the final comma. It returns Nothing when the event list has not been
    ''' loaded, since it reads the field and not the loading property.
    ''' </summary>
    Public ReadOnly Property NotifyGroupNames As String
        Get
            Dim str As String
            If _NotifyEvent_List IsNot Nothing Then
                str = ""

                Dim ng As NotifyGroup
                Dim dict As New Dictionary(Of Integer, NotifyGroup)

                For Each evn In _NotifyEvent_List
                    ng = evn.NotifyGroup_Parent
                    If ng IsNot Nothing Then
                        If dict.ContainsKey(ng.PrimaryKey) = False Then
                            dict.Add(ng.PrimaryKey, ng)
                            str &= ng.DisplayName & ","

                        End If
                    End If

                Next
                If str.Length > 0 Then
                    Return str.Remove(str.Length - 1)
                Else
                    Return str
                End If

            Else
            End If


        End Get

    End Property

    ''' <summary>
    ''' Comma-joined display names of every loaded event in list order, without deduplication;
    ''' Nothing if the list was never loaded.
    ''' </summary>
    Public ReadOnly Property NotifyEventNames As String
        Get
            Dim str As String
            If _NotifyEvent_List IsNot Nothing Then
                str = ""
                For Each Ne In _NotifyEvent_List
                    str &= Ne.DisplayName & ","

                Next
                If str.Length > 0 Then
                    Return str.Remove(str.Length - 1)
                Else
                    Return str
                End If

            Else
            End If


        End Get

    End Property

    ''' <summary>
    ''' Comma-joined zone display names, returning Nothing when the zone list was never loaded.
    ''' </summary>
    Public ReadOnly Property ZoneNames As String
        Get
            Dim str As String
            If _Zone_List IsNot Nothing Then
                str = ""
                For Each Zone In _Zone_List
                    str &= Zone.DisplayName & ","
                Next
                If str.Length > 0 Then
                    Return str.Remove(str.Length - 1)
                Else
                    Return str
                End If
            Else
            End If

        End Get

    End Property


    Public ReadOnly Property UserName As String
        Get
            If _NMUser_Parent IsNot Nothing Then
                Return _NMUser_Parent.Name
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Text of the break state. With no break set, only WorkingOnLine and Working_SMSDevice give
    ''' the NoBreak text and other states give "". With a break set, Returning_from_Break shows as
    ''' "Returning from Break" after the underscores are replaced; otherwise the break's display
    ''' name is shown.
    ''' </summary>
    Public ReadOnly Property BreakStatusString As String
        Get
            If _Break_Parent Is Nothing Then
                If LoginStatus = LoginStatus.WorkingOnLine Or LoginStatus = LoginStatus.Working_SMSDevice Then
                    Return BreakStatus.NoBreak.ToString.Replace("_", " ")

                End If
                Return ""
            Else
                If BreakStatus = BreakStatus.Returning_from_Break Then
                    Return BreakStatus.ToString.Replace("_", " ")
                Else
                    Return Break_Parent.DisplayName
                End If


            End If


        End Get
    End Property

    ''' <summary>
    ''' True only when BreakStatus is NoBreak, so breaks can be started only from that state.
    ''' </summary>
    Public ReadOnly Property EnableBreak As Boolean
        Get
            If BreakStatus = BreakStatus.NoBreak Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property Colour As Color Implements IUsericonNames.Colour
        Get
            Return Color.White


        End Get

    End Property

    ''' <summary>
    ''' True when any stored field differs: login state, device string, the zone, event and group
    ''' key strings, break state, or the break itself, compared with Equals. Device parents and
    ''' DateTimeAdded are not compared, and the lists are compared only through their key strings.
    ''' </summary>
    Public Function FoundDiff(usaunew As UserAvailUpdate) As Boolean
        Dim rv = False
        If LoginStatus <> usaunew.LoginStatus Then rv = True
        If _Devices <> usaunew._Devices Then rv = True
        If Zones <> usaunew.Zones Then rv = True

        If NotifyEvents <> usaunew.NotifyEvents Then rv = True
        If NotifyGroups <> usaunew.NotifyGroups Then rv = True

        If BreakStatus <> usaunew.BreakStatus Then rv = True

        ' A break on only one side counts as a difference; when both sides have one, Equals
        ' decides.
        If Break_Parent Is Nothing Then
            If usaunew.Break_Parent IsNot Nothing Then
                rv = True
            End If

        Else
            If usaunew.Break_Parent Is Nothing Then
                rv = True
            Else
                If Not usaunew.Break_Parent.Equals(Break_Parent) Then rv = True
            End If

        End If


        Return rv

    End Function

    ''' <summary>
    ''' Clears the first device link, sets logged-out and no-break state, then saves through
    ''' SaveObjectSimple and returns its result.
    ''' </summary>
    Public Function ClearLogoutSave(trans As Data.SqlClient.SqlTransaction)
        ServiceDevice_Parent = Nothing
        LoginStatus = LoginStatus.LoggedOutofNetwork
        BreakStatus = BreakStatus.NoBreak
        Return DB.SaveObjectSimple(Me)


    End Function

    ''' <summary>
    ''' Sets the break and its status and saves only those two columns, chosen by their XProp names.
    ''' </summary>
    Public Function SaveBreakStatusandBreak(break As Break, status As BreakStatus) As Boolean
        Break_Parent = break
        BreakStatus = status
        Return DB.SaveObjectTwoProperties(Me, Prop.Break_Parent, Prop.BreakStatus)

    End Function
    ''' <summary>
    ''' Saves only the BreakStatus column; other changed fields stay unsaved.
    ''' </summary>
    Public Sub SetBreakStatusSave(status As BreakStatus)
        BreakStatus = status
        DB.SaveObjectOneProperty(Me, Prop.BreakStatus)
    End Sub
    Public Sub SetLoginStatusSave(status As LoginStatus)

        LoginStatus = status
        DB.SaveObjectOneProperty(Me, Prop.LoginStatus)

    End Sub

    ''' <summary>
    ''' Returns the distinct image names of the groups of events whose keys appear in the
    ''' NotifyEvents string. dict is used only if it is a Dictionary(Of Integer, NotifyEvent); any
    ''' other type gives an empty list.
    ''' </summary>
    Public Function GetNEGroupIconNames(dict As IDictionary) As List(Of String) Implements IUsericonNames.GetNEGroupIconNames

        Dim rv As New List(Of String)
        Dim ne As NotifyEvent
        Dim ng As NotifyGroup

        Dim ned = TryCast(dict, Dictionary(Of Integer, NotifyEvent))


        If ned IsNot Nothing Then
            ' Reads the saved key string rather than the loaded list, so unsaved list edits show
            ' only after BuidNots.
            Dim lst = CR.CSV.Converter.Getlist(NotifyEvents)

            For Each kvp As NotifyEvent In dict.Values
                If lst.Contains(kvp.PrimaryKey) Then
                    ne = kvp
                    ng = ne.NotifyGroup_Parent
                    If ng IsNot Nothing Then
                        If rv.Contains(ng.ImageName) = False Then
                            rv.Add(ng.ImageName)
                        End If
                    End If

                End If
            Next

        End If

        Return rv

    End Function

    ''' <summary>
    ''' One image name per group of the parent user, duplicates kept; NMUser_Parent must be set.
    ''' </summary>
    Public Function GetUsergroupIconNames() As List(Of String) Implements IUsericonNames.GetUsergroupIconNames
        Dim rv As New List(Of String)

        For Each ug In NMUser_Parent.UserGroupList
            rv.Add(ug.ImageName)
        Next

        Return rv
    End Function

    ''' <summary>
    ''' Reading Zone_List loads the zones if needed; one image name per zone, duplicates kept.
    ''' </summary>
    Public Function GetZoneImageNames() As List(Of String) Implements IUsericonNames.GetZoneImageNames
        Dim rv As New List(Of String)
        For Each zone In Zone_List
            rv.Add(zone.ImageName)
        Next

        Return rv
    End Function

    Public Function GetBoolString(sname As String) As String Implements IUsericonNames.GetBoolString

        Return ""

    End Function

    ''' <summary>
    ''' Resets the record to logged out with no break, devices, zones, events or groups, then saves
    ''' the columns named in lst. _Devices is reset in memory here but is not one of those names.
    ''' </summary>
    Public Sub LogOutSave()
        Dim xprop = [UserAvailUpdate].Prop
        Dim lst = "BreakStatus,Break_Parent,LoginStatus,ServiceDevice_Parent,ServiceDevice2_ID,Zones,NotifyEvents,NotifyGroups".Split(",")
        BreakStatus = NMApp.BreakStatus.NoBreak
        Break_Parent = Nothing
        LoginStatus = Users.LoginStatus.LoggedOutofNetwork
        ServiceDevice_Parent = Nothing
        ' Nothing becomes 0 for the Integer ID.
        ServiceDevice2_ID = Nothing
        Zones = ""
        NotifyEvents = ""
        _Devices = ""

        _NotifyGroups = ""
        DB.SaveObjectprops(Me, lst, "")
        xprop = Nothing
    End Sub



    ''' <summary>
    ''' Raw nine-slot key string described at _Devices; setting it does not check its format.
    ''' </summary>
    Public Property Devices As String Implements IDeviceHolder.Devices
        Get
            Return _Devices
        End Get
        Set(value As String)
            _Devices = value

        End Set
    End Property
#Region "p"

    ''' <summary>
    ''' Column and property names passed to the DB save methods; each value must match the name of
    ''' the matching member of UserAvailUpdate.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public Sub New()

        End Sub


        Public NMUser_Parent As String = "NMUser_Parent"
        Public Zones As String = "Zones"

        Public ServiceDevice_Parent As String = "ServiceDevice_Parent"
        Public DateTimeAdded As String = "DateTimeAdded"
        Public NotifyEvents As String = "NotifyEvents"
        Public LoginStatus As String = "LoginStatus"
        Public Break_Parent As String = "Break_Parent"
        Public BreakStatus As String = "BreakStatus"
        Public ServiceDevice2_ID As String = "ServiceDevice2_ID"
        Public Devices As String = "Devices"
        Public NotifyGroups As String = "NotifyGroups"
    End Class

#End Region
End Class
End Namespace
