' Represents one user row of the NMUsers table. It holds the user's identity, contact details,
' access level and compliance settings. Login and break state come through the joined
' UserAvailUpdate child, and each getter that reads that child falls back to a default when it is
' absent. Group membership arrives as a list of NMUserUGroup links, from which the user derives
' key strings, display names and a lookup dictionary. Every ContainsGroup check reads that
' dictionary, so BuildUserGroupDictionary or GetGroupsUpdateDictionary must run first. Nested
' validators check the IM name and password, and the GetDeviceDataDict overloads choose the mobile
' number as a notification target.
Imports System.ComponentModel.DataAnnotations
Imports DAL.Serv
Imports DAL.Interfaces
Imports GPI
Namespace OBJ
Public Class NMUser
    Inherits SQLLib.SqlObject
    Implements IHasdevice2, NMApp.IDeviceData, NMApp.Users.IUsericonNames, GPI.Email.IEmailUser
    Public DevicesChanged As Boolean = False
    ''' <summary>
    ''' Defaults to FullDevice, so GetEmptyDeviceName derives its text from the phone and IM fields
    ''' until a SetLoginDevicechoice call replaces this value.
    ''' </summary>
    Private _LoginDeviceChoices As NMApp.Users.LoginDeviceChoices = NMApp.Users.LoginDeviceChoices.FullDevice

    Public ReadOnly Property ServiceDeviceNames As String
        Get
            If Me._UserAvailUpdate_Child IsNot Nothing Then
                Return _UserAvailUpdate_Child.ServiceDeviceNames
            Else
                Return ""
            End If
        End Get
    End Property
    ''' <summary>
    ''' Builds a label for a user who has no service device. Under FullDevice it reports which
    ''' fallback channels exist: a phone and an IM name give "SMS and IM Only", a phone alone gives
    ''' "SMS Only", and neither gives "". Any other choice returns the enum name with underscores
    ''' turned into spaces.
    ''' </summary>
    Friend Function GetEmptyDeviceName() As String
        Dim sret = ""
        If _LoginDeviceChoices = NMApp.Users.LoginDeviceChoices.FullDevice Then
            If _MobilePhone <> "" Then
                If _IMUserName <> "" Then
                    sret = "SMS and IM Only"
                Else
                    sret = "SMS Only"
                End If
            ElseIf _IMUserName <> "" Then
                sret = "IM Only"
            Else
                sret = ""
            End If
        Else
            Return _LoginDeviceChoices.ToString.Replace("_", " ")
        End If
        Return sret
    End Function
    ''' <summary>
    ''' Loads the group links first when they are missing, because the login device choice is looked
    ''' up from UserGroupList, which is empty without them.
    ''' </summary>
    Public Sub SetLoginDevicechoice()
        If _NMUserUGroup_List Is Nothing Then Me.NMUserUGroup_List = DB.GetNMUserandGroups(Me).NMUserUGroup_List
        Dim lgd = NotifyEvent.DB.GetLoginDeviceChoices(Me, UserGroupList)
        _LoginDeviceChoices = lgd.DeviceChoices
    End Sub
    Public Sub SetLoginDevicechoice(lgd As NMApp.Users.LoginDeviceChoices)
        _LoginDeviceChoices = lgd
    End Sub
    Public ReadOnly Property ServiceDevice As String
        Get
            If Me._UserAvailUpdate_Child IsNot Nothing Then
                Return _UserAvailUpdate_Child(Me)
            Else

            End If
        End Get
    End Property

#Region "Properties for parent objects"
    ''' <summary>
    ''' Reads 0 and ignores writes while no UserAvailUpdate child is joined. Otherwise it passes
    ''' straight through to that child.
    ''' </summary>
    Public Property ServiceDevice2_ID As Integer Implements IHasdevice2.ServiceDevice2_ID
        Get
            If Me._UserAvailUpdate_Child IsNot Nothing Then
                Return _UserAvailUpdate_Child.ServiceDevice2_ID
            End If
            Return 0
        End Get
        Set(ByVal value As Integer)
            If Me._UserAvailUpdate_Child IsNot Nothing Then
                _UserAvailUpdate_Child.ServiceDevice2_ID = value
            End If
        End Set
    End Property
    Public Property ServiceDevice2_Parent As ServiceDevice Implements IHasdevice2.ServiceDevice2_Parent
        Get
            If Me._UserAvailUpdate_Child IsNot Nothing Then
                Return _UserAvailUpdate_Child.ServiceDevice2_Parent
            End If
        End Get
        Set(ByVal value As ServiceDevice)
            If Me._UserAvailUpdate_Child IsNot Nothing Then
                _UserAvailUpdate_Child.ServiceDevice2_Parent = value
            End If
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Returns at most one entry, keyed mobilephone. It is added only when the user is online,
    ''' btrysms is True and the mobile number is non-empty. DeviceAddress and _MobilePhone hold the
    ''' same value, so the check and the stored address agree.
    ''' </summary>
    Function GetDeviceDataDict(usa As UserAvailable, btrysms As Boolean) As Dictionary(Of NMApp.NotificationTarget, NMApp.IDeviceDatawithType)
        Dim ddict As New Dictionary(Of NMApp.NotificationTarget, NMApp.IDeviceDatawithType)
        If usa.IsOnline Then
            If btrysms Then
                If DeviceAddress <> "" Then
                    ddict.Add(NMApp.NotificationTarget.mobilephone, New DeviceData(_MobilePhone, _NMUserName, NMApp.NotificationTarget.mobilephone))
                End If
            Else
            End If
        End If
        Return ddict
    End Function
    ''' <summary>
    ''' Immutable-by-use carrier pairing an address, a display name and the target type it was
    ''' chosen for, returned inside the device dictionaries.
    ''' </summary>
    Private Class DeviceData
        Implements NMApp.IDeviceDatawithType
        Public Sub New(DeviceAddress As String, DeviceName As String, TargetType As NMApp.NotificationTarget)
            Me.DeviceAddress = DeviceAddress
            Me.Name = DeviceName
            Me.TargetType = TargetType
        End Sub
        Public Property DeviceAddress As String Implements NMApp.IDeviceData.DeviceAddress

        Public Property Name As String Implements NMApp.IDeviceData.Name

        Public Property TargetType As NMApp.NotificationTarget Implements NMApp.IDeviceDatawithType.TargetType

    End Class
    ''' <summary>
    ''' Unlike the other overload, an offline user always gets the mobile entry when a number
    ''' exists. An online user gets it only when nttype is mobilephone, and any other target type
    ''' gives an empty dictionary.
    ''' </summary>
    Function GetDeviceDataDict(nttype As NMApp.NotificationTarget, usa As UserAvailable) As Dictionary(Of NMApp.NotificationTarget, NMApp.IDeviceDatawithType)
        Dim ddict As New Dictionary(Of NMApp.NotificationTarget, NMApp.IDeviceDatawithType)
        If usa.IsOnline Then
            If nttype = NMApp.NotificationTarget.mobilephone Then
                If DeviceAddress <> "" Then
                    ddict.Add(NMApp.NotificationTarget.mobilephone, New DeviceData(_MobilePhone, _NMUserName, NMApp.NotificationTarget.mobilephone))
                End If
            Else
            End If
        Else
            If DeviceAddress <> "" Then
                ddict.Add(NMApp.NotificationTarget.mobilephone, New DeviceData(_MobilePhone, _NMUserName, NMApp.NotificationTarget.mobilephone))
            End If
        End If
        Return ddict
    End Function
    Private Shared _Prop As XProp
    ''' <summary>
    ''' Created on first access and then shared by all NMUser instances.
    ''' </summary>
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "NMUsers"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "NMUser_ID"
        End Get
    End Property
    ''' <summary>
    ''' Holds the user's chosen compliance event types as a string that ShouldsendCompEvent parses
    ''' back into integer enum values.
    ''' </summary>
    <SQLLib.Attributes.CheckComboProperty(GetType(NMApp.Compliance.EventTypes))>
    Public Property ComplianceTypes As String
    Public Property TagID As String = ""
    Protected _IMUserName As String = ""
    <JIDValidator()>
    Public Property IMUserName() As String
        Get
            Return _IMUserName
        End Get
        Set(ByVal value As String)
            _IMUserName = value
            ' Raises the change notification, which Password and the name fields do not do in
            ' their setters.
            Me.OnValueChanged("IMUserName")
        End Set
    End Property
    Public Property CannotLogOut As Boolean = False
    Protected _Password As String
    ''' <summary>
    ''' The length limit and the PasswordValidator rule both apply, so a non-operator needs a
    ''' password of 1 to 20 characters.
    ''' </summary>
    <System.ComponentModel.DataAnnotations.MaxLength(20, ErrorMessage:="The length of the password is beyond the maximum of 20")>
    <PasswordValidator()>
    Public Overridable Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property
    Protected _NMUserName As String


    ''' <summary>
    ''' Name, NMUserName and the IDeviceData name all share _NMUserName, and DeviceData entries are
    ''' built from this field.
    ''' </summary>
    <System.ComponentModel.DataAnnotations.MaxLength(50, ErrorMessage:="The length of the name is beyond the maximum of 50")>
    <System.ComponentModel.DataAnnotations.Required(ErrorMessage:="Please enter a user name")>
    Public Overridable Property Name() As String Implements NMApp.IDeviceData.Name
        Get
            Return _NMUserName
        End Get
        Set(ByVal value As String)
            _NMUserName = value
        End Set
    End Property
    ''' <summary>Column NMUserName of the table; the same value as Name.</summary>
    Public Property NMUserName As String
        Get
            Return _NMUserName
        End Get
        Set(value As String)
            ' Goes through the overridable Name setter, so a subclass override of Name also
            ' applies when the column alias is written.
            Name = value
        End Set
    End Property

    ''' <summary>
    ''' Also backs SupervisorALevel and AdminALevel, so all three properties read and write the same
    ''' stored level.
    ''' </summary>
    Protected _AccessLevel As NMApp.AccessLevels = NMApp.AccessLevels.OpAlevel
    Public Overridable Property AccessLevel() As NMApp.AccessLevels
        Get
            Return _AccessLevel
        End Get
        Set(ByVal value As NMApp.AccessLevels)
            _AccessLevel = value
        End Set
    End Property
    Protected _LastName As String = ""
    <System.ComponentModel.DataAnnotations.Required(ErrorMessage:="Please enter a last name")>
    <System.ComponentModel.DataAnnotations.MaxLength(50, ErrorMessage:="The length of the last name is beyond the maximum of 50")>
    Public Overridable Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal value As String)
            _LastName = value
        End Set
    End Property
    Protected _FirstName As String = ""
    <System.ComponentModel.DataAnnotations.MaxLength(50, ErrorMessage:="The length of the first name is beyond the maximum of 50")>
    Public Overridable Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal value As String)
            _FirstName = value
        End Set
    End Property
    Protected _OtherNames As String = ""
    Public Overridable Property OtherNames() As String
        Get
            Return _OtherNames
        End Get
        Set(ByVal value As String)
            _OtherNames = value
        End Set
    End Property
    Protected _Email As String = ""
    Public Overridable Property EmailAddress() As String Implements GPI.Email.IEmailUser.EmailAddress
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property
    ''' <summary>Column Email of the table; the same value as EmailAddress.</summary>
    Public Property Email As String
        Get
            Return _Email
        End Get
        Set(value As String)
            EmailAddress = value
        End Set
    End Property
    Protected _MobilePhone As String = ""
    ''' <summary>
    ''' Implements the IDeviceData address with the mobile number. An empty string here means no SMS
    ''' entry is produced by GetDeviceDataDict.
    ''' </summary>
    Public Overridable Property DeviceAddress() As String Implements NMApp.IDeviceData.DeviceAddress
        Get
            Return _MobilePhone
        End Get
        Set(ByVal value As String)
            _MobilePhone = value
        End Set
    End Property
    ''' <summary>Column MobilePhone of the table; the same value as DeviceAddress.</summary>
    Public Property MobilePhone As String
        Get
            Return _MobilePhone
        End Get
        Set(value As String)
            DeviceAddress = value
        End Set
    End Property
    Protected _FingerPrint As Integer
    Public Overridable Property FingerPrint() As Integer
        Get
            Return _FingerPrint
        End Get
        Set(ByVal value As Integer)
            _FingerPrint = value
        End Set
    End Property
    Private _UserAvailUpdate_Child As UserAvailUpdate
    ''' <summary>
    ''' Joined on NMUser_ID at both ends. When no availability row is joined this stays Nothing, and
    ''' the status properties below fall back to their defaults.
    ''' </summary>
    <SQLLib.JoinColumn("NMUser_ID", "NMUser_ID")>
    Public Property UserAvailUpdate_Child() As UserAvailUpdate
        Get
            Return _UserAvailUpdate_Child
        End Get
        Set(ByVal value As UserAvailUpdate)
            _UserAvailUpdate_Child = value
        End Set
    End Property
    Private _NMUserUGroup_List As List(Of NMUserUGroup)
    ''' <summary>
    ''' Setting a non-null list rebuilds UserGroupPKs as comma-joined group keys, so links to groups
    ''' 3 and 7 give "3,7". Every link must have UserGroup_Parent set, or the loop fails. Setting
    ''' Nothing keeps the old key string, and both cases raise the change notification.
    ''' </summary>
    Public Property NMUserUGroup_List() As List(Of NMUserUGroup)
        Get
            Return _NMUserUGroup_List
        End Get
        Set(ByVal value As List(Of NMUserUGroup))
            _NMUserUGroup_List = value
            If value IsNot Nothing Then
                _UserGroupPKs = ""

                For Each nmp In value
                    If _UserGroupPKs = "" Then
                        _UserGroupPKs = nmp.UserGroup_Parent.PrimaryKey.ToString
                    Else
                        _UserGroupPKs &= "," & nmp.UserGroup_Parent.PrimaryKey.ToString
                    End If
                Next
            End If
            Me.OnValueChanged("NMUserUGroup_List")
        End Set
    End Property
    Public Property HandlesNotifications() As Boolean
        Get
            Return _HandlesNotifications
        End Get
        Set(ByVal value As Boolean)
            _HandlesNotifications = value
        End Set
    End Property
    Public Shared ReadOnly Property DB As DAL.Serv.NMUserSv
        Get
            Return DAL.Serv.NMUserSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' Persists through the shared NMUserSv instance, the same one exposed by DB.
    ''' </summary>
    Public Sub SaveMe()
        DAL.Serv.NMUserSv.Inst.SaveObject(Me)
    End Sub

    Private _HandlesNotifications As Boolean = True
    Private _UserGroupPKs As String = ""
    Private _FixedUserGroups As String = ""
    Private _UGdict As Dictionary(Of Integer, UserGroup)
    Private _ServerHostname As String = ""
    Public ReadOnly Property UserGroupImages As String
        Get
            Return ""
        End Get
    End Property
    Public ReadOnly Property AccessLevelString As String
        Get
            Return _AccessLevel.ToString.Replace("_", " ")
        End Get
    End Property
    ''' <summary>
    ''' Puts a space after the first name and wraps the other-names initial in spaces. With "Ann",
    ''' "Marie" and "Lee" this gives "Ann" + " " + " M " + "Lee" = "Ann  M Lee". Without other names
    ''' it gives "Ann Lee", and an empty first name leaves a leading space.
    ''' </summary>
    Public ReadOnly Property FullName As String
        Get
            Dim fn As String
            fn = _FirstName & " "
            If _OtherNames <> "" Then fn &= " " & _OtherNames.Substring(0, 1) & " "
            fn &= _LastName
            Return fn
        End Get
    End Property
    Public ReadOnly Property LoginStatus As NMApp.Users.LoginStatus
        Get
            If _UserAvailUpdate_Child Is Nothing Then
                Return NMApp.Users.LoginStatus.Unknown
            Else
                Return _UserAvailUpdate_Child.LoginStatus
            End If
        End Get
    End Property
    Public ReadOnly Property LoginStatusString As String
        Get
            Return LoginStatus.ToString.Replace("_", " ")
        End Get
    End Property
    ''' <summary>
    ''' Counts every status other than Unknown, LoggedOff and Logging_Out as logged in, so any
    ''' status value added later is treated as logged in as well.
    ''' </summary>
    Public ReadOnly Property IsLoggedIn As Boolean
        Get
            If _UserAvailUpdate_Child Is Nothing Then
                Return False
            Else
                If _UserAvailUpdate_Child.LoginStatus = NMApp.Users.LoginStatus.Unknown Then
                    Return False
                ElseIf _UserAvailUpdate_Child.LoginStatus = NMApp.Users.LoginStatus.LoggedOff Then
                    Return False
                ElseIf _UserAvailUpdate_Child.LoginStatus = NMApp.Users.LoginStatus.Logging_Out Then
                    Return False
                Else
                    Return True

                End If
            End If
        End Get
    End Property
    Public ReadOnly Property BreakStatus As String
        Get
            If _UserAvailUpdate_Child Is Nothing Then
                Return ""
            Else
                Return _UserAvailUpdate_Child.BreakStatusString
            End If
        End Get
    End Property
    ''' <summary>
    ''' Break can only be enabled for a logged-in user, and then the joined availability row
    ''' decides.
    ''' </summary>
    Public ReadOnly Property EnableBreak As Boolean
        Get
            If IsLoggedIn Then
                If Me.UserAvailUpdate_Child Is Nothing Then
                    Return False
                Else
                    Return Me.UserAvailUpdate_Child.EnableBreak
                End If
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Builds a new list on each read, in link order. Links without a group add Nothing entries,
    ''' and the result is empty, never Nothing, when no links are loaded.
    ''' </summary>
    Public ReadOnly Property UserGroupList As List(Of UserGroup)
        Get
            Dim lst As New List(Of UserGroup)
            If (_NMUserUGroup_List IsNot Nothing) Then
                For Each nmu In _NMUserUGroup_List
                    lst.Add(nmu.UserGroup_Parent)
                Next
            End If
            Return lst
        End Get
    End Property
    Public Property UserGroupPKs As String
        Get
            Return _UserGroupPKs
        End Get
        Set(value As String)
            _UserGroupPKs = value
        End Set
    End Property
    ''' <summary>
    ''' Computed once and then cached: after the first non-empty result, later changes to the group
    ''' list are not reflected here. UserGroups recomputes on every read.
    ''' </summary>
    Public ReadOnly Property FixedUserGroups As String
        Get
            If _NMUserUGroup_List IsNot Nothing Then
                If _FixedUserGroups = "" Then
                    For c = 0 To _NMUserUGroup_List.Count - 1
                        Dim ug = _NMUserUGroup_List.Item(c)
                        If c = 0 Then
                            _FixedUserGroups = ug.GroupName
                        Else
                            _FixedUserGroups &= ", " & ug.GroupName
                        End If
                    Next
                End If
                Return _FixedUserGroups
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property UserGroups As String
        Get
            If _NMUserUGroup_List IsNot Nothing Then
                Dim usgr As NMUserUGroup
                Dim s = ""
                For c = 0 To _NMUserUGroup_List.Count - 1
                    usgr = _NMUserUGroup_List.Item(c)
                    If c = 0 Then
                        s = usgr.GroupName
                    Else
                        s &= ", " & usgr.GroupName
                    End If
                Next
                Return s
            Else
                Return ""
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the IM name unchanged when it already contains "@". Otherwise it appends the server
    ''' hostname, so "ops" with hostname "host1" gives "ops@host1". With no hostname the bare name
    ''' is returned.
    ''' </summary>
    Public ReadOnly Property IM_UserandDomain As String
        Get
            If _IMUserName <> "" Then
                If IMUserName.Contains("@") Then
                    Return IMUserName
                Else
                    If (_ServerHostname <> "") Then
                        Return _IMUserName & "@" & _ServerHostname
                    Else
                        Return _IMUserName
                    End If
                End If
            Else
                Return ""
            End If
        End Get
    End Property

#Region "UsersGrouppickers"
    ''' <summary>
    ''' Assigns references rather than copies, so both users then share one dictionary and one list.
    ''' A later BuildUserGroupDictionary on either user clears and refills the shared dictionary.
    ''' </summary>
    Public Sub CopyUserGroupDictandChldList(nmu As DAL.OBJ.NMUser)
        Me._UGdict = nmu._UGdict
        Me._NMUserUGroup_List = nmu.NMUserUGroup_List
    End Sub
    ''' <summary>
    ''' Reloads the links from the database before rebuilding, so the dictionary matches stored
    ''' membership rather than in-memory edits.
    ''' </summary>
    Public Sub GetGroupsUpdateDictionary()
        _NMUserUGroup_List = NMUserUGroup.DB.GetNMUserUGroups(Me)
        BuildUserGroupDictionary()
    End Sub
    ''' <summary>
    ''' Requires _NMUserUGroup_List to be non-null. It reuses and clears any existing dictionary,
    ''' skips links without a group, and keeps the first link per group key, so duplicate
    ''' memberships collapse to one entry.
    ''' </summary>
    Public Sub BuildUserGroupDictionary()
        If _UGdict Is Nothing Then
            _UGdict = New Dictionary(Of Integer, UserGroup)
        End If
        _UGdict.Clear()
        For Each nmug In _NMUserUGroup_List
            If nmug.UserGroup_Parent IsNot Nothing Then
                If Not _UGdict.ContainsKey(nmug.UserGroup_Parent.PrimaryKey) Then
                    _UGdict.Add(nmug.UserGroup_Parent.PrimaryKey, nmug.UserGroup_Parent)
                End If
            Else

            End If
        Next
        If _UGdict.Count = 0 Then

        End If
    End Sub
    ''' <summary>
    ''' Returns False until the dictionary is built. It splits the escalation's comma-separated keys
    ''' and skips non-numeric pieces, so "4,x,9" checks only 4 and 9 and returns True on the first
    ''' match.
    ''' </summary>
    Public Function ContainsGroup(esc As Escalation)
        If _UGdict Is Nothing Then
            Return False
        End If
        Dim lst As String() = esc.UserGroupPKs.Split(","c)
        For Each s In lst
            If IsNumeric(s) Then
                Dim si = CInt(s)
                Dim i = si
                If _UGdict.ContainsKey(i) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    Public Function ContainsGroup(ug As DAL.OBJ.UserGroup) As Boolean
        Dim bret = False
        If _UGdict IsNot Nothing Then
            bret = _UGdict.ContainsKey(ug.PrimaryKey)
        Else
            bret = False
        End If
        Return bret
    End Function
    ''' <summary>
    ''' The message argument does not affect the result, which matches the single-argument overload.
    ''' </summary>
    Public Function ContainsGroup(ug As UserGroup, cm As CurrentMessage) As Boolean
        Dim bret = False
        If _UGdict IsNot Nothing Then
            bret = _UGdict.ContainsKey(ug.PrimaryKey)
        Else
            bret = False
        End If
        Return bret
    End Function

    ''' <summary>
    ''' Unlike ContainsGroup, this has no null guard, so the dictionary must already be built. An
    ''' empty key list returns False.
    ''' </summary>
    Public Function ContainsGroupPK(pklst As List(Of Integer)) As Boolean
        For Each cgpk In pklst
            If _UGdict.ContainsKey(cgpk) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Throws KeyNotFoundException when the user has no group with that key, so check with
    ''' ContainsGroupPK first.
    ''' </summary>
    Public Function GetUserGroup(pk As Integer) As UserGroup
        Return _UGdict.Item(pk)
    End Function
    Public Property ServerHostname() As String
        Get
            Return _ServerHostname
        End Get
        Set(ByVal value As String)
            _ServerHostname = value
        End Set
    End Property

#End Region
#Region "Interface stuff"
    ReadOnly Property Colour As System.Drawing.Color Implements NMApp.Users.IUsericonNames.Colour
        Get
            Return System.Drawing.Color.White
        End Get
    End Property

    ''' <summary>
    ''' Interface stubs follow. They return fixed values (a white colour, empty lists and empty
    ''' strings) except the user-group icon list.
    ''' </summary>
    Function GetNEGroupIconNames(dict As System.Collections.IDictionary) As List(Of String) Implements NMApp.Users.IUsericonNames.GetNEGroupIconNames
        Return New List(Of String)
    End Function

    ''' <summary>
    ''' Collects each linked group's image name in list order and skips links whose group is not
    ''' loaded.
    ''' </summary>
    Function GetUsergroupIconNames() As List(Of String) Implements NMApp.Users.IUsericonNames.GetUsergroupIconNames
        Dim lst As New List(Of String)
        If (_NMUserUGroup_List IsNot Nothing) Then
            For Each nmu In _NMUserUGroup_List
                If (nmu.UserGroup_Parent IsNot Nothing) Then
                    lst.Add(nmu.UserGroup_Parent.ImageName)
                End If
            Next
        End If
        Return lst
    End Function

    Function GetZoneImageNames() As List(Of String) Implements NMApp.Users.IUsericonNames.GetZoneImageNames
        Dim lst As New List(Of String)
        Return lst
    End Function

    Function GetBoolString(sname As String) As String Implements NMApp.Users.IUsericonNames.GetBoolString
        Return ""
    End Function
#End Region

    ''' <summary>
    ''' Shows the name followed by the group key string, e.g. "ops 3,7".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name & " " & _UserGroupPKs
    End Function

    ''' <summary>
    ''' Exposes _AccessLevel under another enum type by converting the underlying numeric value in
    ''' both directions, and does the same in AdminALevel below.
    ''' </summary>
    Public Overridable Property SupervisorALevel As NMApp.SupervisorAlevel
        Get
            Return _AccessLevel
        End Get
        Set(value As NMApp.SupervisorAlevel)
            _AccessLevel = value
        End Set
    End Property

    Public Overridable Property AdminALevel As NMApp.AdminAlevel
        Get
            Return _AccessLevel
        End Get
        Set(value As NMApp.AdminAlevel)
            _AccessLevel = value
        End Set
    End Property
    ''' <summary>
    ''' Compares the event type's integer value against the integers parsed from ComplianceTypes.
    ''' </summary>
    Public Function ShouldsendCompEvent(eventtype As NMApp.Compliance.EventTypes)
        Dim lst = CR.CSV.Converter.Getlist(ComplianceTypes)
        Dim i As Integer = eventtype
        Return lst.Contains(i)

    End Function

    ''' <summary>
    ''' Cached like FixedUserGroups: it is built only while empty, and it joins with ", " where
    ''' UserGroupPKs uses ",". Assigning "" forces a rebuild on the next read.
    ''' </summary>
    Public Property NMUGPrimaryKeys As String
        Get
            If _NMUGPrimaryKeys = "" Then
                If NMUserUGroup_List IsNot Nothing Then
                    For Each nmug In NMUserUGroup_List
                        If _NMUGPrimaryKeys = "" Then
                            _NMUGPrimaryKeys = nmug.GroupPrimaryKey
                        Else
                            _NMUGPrimaryKeys &= ", " & nmug.GroupPrimaryKey
                        End If
                    Next
                End If
            End If
            Return _NMUGPrimaryKeys
        End Get
        Set(value As String)
            _NMUGPrimaryKeys = value
        End Set
    End Property
    Dim _NMUGPrimaryKeys As String = ""
    ''' <summary>
    ''' Column and property names as strings, used to name fields when building queries for this
    ''' class.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public CannotLogOut As String = "CannotLogOut"
        Public NMUserName As String = "NMUserName"
        Public AccessLevel As String = "AccessLevel"
        Public LastName As String = "LastName"
        Public FirstName As String = "FirstName"
        Public OtherNames As String = "OtherNames"
        Public Email As String = "Email"
        Public MobilePhone As String = "MobilePhone"
        Public FingerPrint As String = "FingerPrint"
        Public Password As String = "Password"
        Public HandlesNotifications As String = "HandlesNotifications"
        Public IMUserName As String = "IMUserName"
        Public NMUserUGroup_List As String = "NMUserUGroup_List"
        Public UserAvailUpdate_Child As String = "UserAvailUpdate_Child"
        Public TagID As String = "TagID"
        Public ComplianceTypes As String = "ComplianceTypes"
    End Class

    Public Class JIDValidator
        Inherits System.ComponentModel.DataAnnotations.ValidationAttribute
        Public Sub New()
            MyBase.New("Please enter a valid JID")
        End Sub
        Public Overrides ReadOnly Property RequiresValidationContext As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Checks the instance's stored IM name rather than the passed value, and an empty name
        ''' passes. The pattern allows an optional node and "@", a domain, and an optional
        ''' "/resource". The node and domain may not contain "@", "/" or whitespace. For example,
        ''' "ops@host1/desk" passes and "a@b@c" fails.
        ''' </summary>
        Protected Overrides Function IsValid(value As Object, validationContext As ComponentModel.DataAnnotations.ValidationContext) As ComponentModel.DataAnnotations.ValidationResult
            Dim usr As NMUser
            If validationContext Is Nothing Then
                Return ValidationResult.Success
            End If
            usr = DirectCast(validationContext.ObjectInstance, NMUser)
            If usr._IMUserName = "" Then
                Return ValidationResult.Success
            End If
            Dim mt = Text.RegularExpressions.Regex.Match(usr._IMUserName, "\A(?:(?<node>[^@/\s]+)@)?(?<domain>[^@/\s]+)(?:/(?<resource>.+))?\z")
            If Not mt.Success Then
                Return New ValidationResult("Please enter a valid JID")
            Else
                Return ValidationResult.Success
            End If
        End Function
    End Class
    Public Class PasswordValidator
        Inherits System.ComponentModel.DataAnnotations.ValidationAttribute
        Public Sub New()
            MyBase.New("Please enter a password")
        End Sub
        Public Overrides ReadOnly Property RequiresValidationContext As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Operator-level users pass with no password. Every other level needs a non-empty
        ''' password, and a Nothing password fails because the null-propagated comparison is not
        ''' True.
        ''' </summary>
        Protected Overrides Function IsValid(value As Object, validationContext As ComponentModel.DataAnnotations.ValidationContext) As ComponentModel.DataAnnotations.ValidationResult
            Dim usr As NMUser
            If validationContext Is Nothing Then
                Return ValidationResult.Success
            End If
            usr = DirectCast(validationContext.ObjectInstance, NMUser)
            If usr.AccessLevel = NMApp.AccessLevels.OpAlevel Then Return ValidationResult.Success
            If usr.Password?.Length > 0 Then Return ValidationResult.Success
            Return New ValidationResult(ErrorMessage)
        End Function
    End Class
End Class
End Namespace
