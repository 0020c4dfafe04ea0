' Translates between device types, connection targets and notification targets. It also reads
' device primary keys out of a comma-separated string whose slots are laid out by device type.
' GetStringPos fixes each type's slot, and GetDevicePKs walks the distinct types in enum order and
' reads those slots. Some mapping functions signal "no match" through a ByRef flag, others only by
' returning the enum's zero value, so callers must check which convention an overload uses.
' OnlineStatus decides which targets need online status, and NotifyMSGInfo bundles the data for
' one notification.
Imports Devices = NMApp.Devices
Public Class DeviceHelper
    Public Const TOPPOSNUM As Integer = 8

    ''' <summary>
    ''' Gives the slot that a device type's key occupies in the string read by GetDevicePKs. Pager,
    ''' IPOutput and WebOutput have fixed slots 0, 6 and 8. Email and MobileApp use their numeric
    ''' value minus 7 and minus 8. Every other type uses its value minus 2.
    ''' </summary>
    Public Shared Function GetStringPos(ByVal dt As DeviceTypes) As Int16
        Select Case dt
            Case DeviceTypes.Pager
                Return 0
            Case DeviceTypes.Email
                Return dt - 7
            Case DeviceTypes.MobileApp
                Return dt - 8
            Case DeviceTypes.IPOutput
                Return 6
            Case DeviceTypes.WebOutput
                Return 8
            Case Else
                Return dt - 2
        End Select
    End Function

    ''' <summary>
    ''' Returns the largest numeric value in DeviceTypes. The running maximum starts at 0, so the
    ''' result is never below 0.
    ''' </summary>
    Public Shared Function GetTopDeviceNum() As Int16
        Dim iposnum As Int16
        For Each dez As DeviceTypes In [Enum].GetValues(GetType(DeviceTypes))
            iposnum = Math.Max(CShort(dez), iposnum)
        Next
        Return iposnum

    End Function
    ''' <summary>
    ''' bisFound is only ever set to True here, so the caller must clear it first. Unmatched types
    ''' return Nothing, the zero value of ConnectionTargets. Table_Pager shares Pager's target.
    ''' </summary>
    Public Shared Function GetConnectionTarget(dtype As DeviceTypes, ByRef bisFound As Boolean) As ConnectionTargets
        GetConnectionTarget = Nothing
        Select Case dtype
            Case DeviceTypes.Dect
                bisFound = True
                GetConnectionTarget = ConnectionTargets.Dect
            Case DeviceTypes.Pager, DeviceTypes.Table_Pager
                bisFound = True
                GetConnectionTarget = ConnectionTargets.Pager
            Case DeviceTypes.SMS_Device
                bisFound = True
                GetConnectionTarget = ConnectionTargets.SMS_Output
            Case DeviceTypes.Email
                bisFound = True
                GetConnectionTarget = ConnectionTargets.Email
            Case DeviceTypes.MobileApp
                bisFound = True
                GetConnectionTarget = ConnectionTargets.MobileApp
            Case DeviceTypes.IPOutput
                bisFound = True
                GetConnectionTarget = ConnectionTargets.IPOutput
            Case DeviceTypes.WebOutput
                bisFound = True
                GetConnectionTarget = ConnectionTargets.WebOutput
        End Select
    End Function

    ''' <summary>
    ''' Unlike GetConnectionTarget, this sets bisFound to False when nothing matches and returns the
    ''' zero value of DeviceTypes. Pager maps back to Pager, so Table_Pager does not survive a round
    ''' trip.
    ''' </summary>
    Public Shared Function GetDeviceType(ct As ConnectionTargets, ByRef bisFound As Boolean) As DeviceTypes
        Select Case ct
            Case ConnectionTargets.Dect
                bisFound = True
                Return DeviceTypes.Dect
            Case ConnectionTargets.Pager
                bisFound = True
                Return DeviceTypes.Pager
            Case ConnectionTargets.SMS_Output
                bisFound = True
                Return DeviceTypes.SMS_Device
            Case ConnectionTargets.Email
                bisFound = True
                Return DeviceTypes.Email
            Case ConnectionTargets.MobileApp
                bisFound = True
                Return DeviceTypes.MobileApp
            Case ConnectionTargets.IPOutput
                bisFound = True
                Return DeviceTypes.IPOutput
            Case ConnectionTargets.WebOutput
                bisFound = True
                Return DeviceTypes.WebOutput
        End Select
        bisFound = False
    End Function

    ''' <summary>
    ''' Only five targets are mapped. Any other target returns the zero value of DeviceTypes, with
    ''' no flag to signal it.
    ''' </summary>
    Public Shared Function GetDeviceType(nt As NotificationTarget) As DeviceTypes
        Select Case nt
            Case NotificationTarget.Dect
                Return DeviceTypes.Dect
            Case NotificationTarget.Pager
                Return DeviceTypes.Pager
            Case NotificationTarget.SMS_Output
                Return DeviceTypes.SMS_Device
            Case NotificationTarget.Email
                Return DeviceTypes.Email
            Case NotificationTarget.MobileApp
                Return DeviceTypes.MobileApp
        End Select
    End Function

    ''' <summary>
    ''' Uses the same mapping as GetConnectionTarget but has no flag and no Table_Pager case.
    ''' Table_Pager and any unlisted type give the zero value.
    ''' </summary>
    Public Shared Function GetConnectionTargets(ByVal devtype As NMApp.DeviceTypes) As ConnectionTargets
        GetConnectionTargets = Nothing
        Select Case devtype
            Case DeviceTypes.Dect
                Return ConnectionTargets.Dect
            Case DeviceTypes.Pager
                Return ConnectionTargets.Pager
            Case DeviceTypes.SMS_Device
                Return ConnectionTargets.SMS_Output
            Case DeviceTypes.Email
                Return ConnectionTargets.Email
            Case DeviceTypes.MobileApp
                Return ConnectionTargets.MobileApp
            Case DeviceTypes.IPOutput
                Return ConnectionTargets.IPOutput
            Case DeviceTypes.WebOutput
                Return ConnectionTargets.WebOutput
        End Select
    End Function


    ''' <summary>
    ''' Keys come out in the enum order of the distinct device types, not in string order. A slot
    ''' past the end of the string is skipped, and so is an entry that IsNumeric rejects. For
    ''' example, in "5,,7" the type at slot 1 finds "" and adds nothing.
    ''' </summary>
    Public Shared Function GetDevicePKs(ByVal _devices As String) As List(Of Integer)
        Dim devids() As String = _devices.Split(",")
        Dim i As Integer
        GetDevicePKs = New List(Of Integer)
        ' Distinct: the other names of a device type share its value, and GetValues lists each name.
        For Each device As DeviceTypes In [Enum].GetValues(GetType(DeviceTypes)).Cast(Of DeviceTypes).Distinct()
            i = GetStringPos(device)
            If devids.Count > i Then
                If IsNumeric(devids(i)) Then
                    Dim id As Integer = CInt(devids(i))
                    GetDevicePKs.Add(id)
                End If
            End If
        Next
    End Function


    Class OnlineStatus
        ''' <summary>
        ''' MobileApp, IPOutput and WebOutput always need online status. Dect needs it only under
        ''' the IServer protocol, and every other target returns False.
        ''' </summary>
        Public Shared Function OnlineStatusRequired(ByVal ct As ConnectionTargets, ByVal dp As Devices.DectProtocolTypes) As Boolean
            Select Case ct
                Case ConnectionTargets.MobileApp
                    Return True
                Case ConnectionTargets.Dect
                    Return (dp = Devices.DectProtocolTypes.IServer)
                Case ConnectionTargets.IPOutput
                    Return True
                Case ConnectionTargets.WebOutput
                    Return True
            End Select
            Return False
        End Function
    End Class

End Class


''' <summary>
''' Carries one notification's data: the device records, user devices keyed by notification target,
''' zone keys, connection key, text and the processed message object. Only ZonePKIntList starts as
''' an empty list; the other object fields stay Nothing until they are assigned.
''' </summary>
Public Class NotifyMSGInfo
    Public Device1 As IDeviceData
    Public DectDevice As IDeviceData
    Public UserDevices As Dictionary(Of NotificationTarget, IDeviceDatawithType)      'assume PK is unique
    Public ZonePKIntList As New List(Of Integer)
    Public ConnectionPK As Integer
    Public Message As String
    Public CurrentMessage As System.Object    'this is Easycall type object cleared / translated from incomming message
End Class
