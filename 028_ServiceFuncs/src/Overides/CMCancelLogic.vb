Imports DAL.OBJ

Namespace Overides
    Public Class CMCancelLogic
        Inherits CMCancel

        Public Overrides ReadOnly Property GetTypeLookup As Type
            Get
                Return GetType(DAL.OBJ.CMCancel)
            End Get
        End Property

        Public Overrides Function CreatePropertyObject(spropname As String, stype As Type) As Object
            ' Only NotifyMachineGroup_Parent is built as NMGLogic, which makes the group methods
            ' below available on it. Every other property uses the base factory.
            If spropname = Prop.NotifyMachineGroup_Parent.ToString Then
                Return New NMGLogic
            Else
                Return MyBase.CreatePropertyObject(spropname, stype)
            End If

        End Function

        ''' <summary>
        ''' True only when the definition list exists, is empty, and SetAcknowlegedState is False.
        ''' With a Nothing list, ?.Count gives Nothing and the If is not taken.
        ''' </summary>
        Private ReadOnly Property ThrutoKeeper As Boolean
            Get
                'if its no definitions and if its not trying to acknowledge the state - then its going thro to keeper. There is no trigger to do actions.
                If Definition_List?.Count = 0 Then  'its no regs - cant have a trigger cancel
                    If SetAcknowlegedState = False Then 'there are not conditions - and its not to set anything like removedatetime. We just go thru to keeper
                        Return True
                    End If
                End If
            End Get
        End Property

        Public Overrides Function ShouldCreateCancel(cm As CurrentMessage) As Boolean
            ' A message already removed by a cancel message never creates another cancel.
            If cm.RemoveByType = CurrentMessage.RemoveByTypes.CancelMessage Then Return False

            Select Case MyBase.CancelType
                Case CMCancel.CancelTypes.All_Machines 'main reason for removal is for emails.
                    ' Applies only when the message's event PK is in the comma-separated
                    ' NotifyEventPKs.
                    If CR.CSV.Converter.Getlist(NotifyEventPKs).Contains(cm.NotifyEventPK) Then
                        If SetAcknowlegedState = False Then
                            ' When not setting the acknowledged state, the message is stamped
                            ' acknowledged and saved, and no cancel is created.
                            cm.TimeAcknowleged = Now
                            cm.SaveOneProperty(CurrentMessage.Prop.TimeAcknowleged)
                            Return False
                        Else
                            ' With SetAcknowlegedState set, a cancel is created only when there
                            ' are no definitions (Nothing or empty). With definitions it falls
                            ' through to False.
                            If Definition_List Is Nothing Then
                                Return True
                            ElseIf Definition_List.Count = 0 Then
                                Return True
                            End If

                        End If

                    End If
                Case CMCancel.CancelTypes.MachineGroup, CMCancel.CancelTypes.ScanMatchesFromMachine
                    'what this does is when they are going thro the group - when it reaches this section - if its main machine for cancelling - can snapshot really but should jsut remove it.
                    If cm.RemoveByType = CurrentMessage.RemoveByTypes.MessageAction Then
                        'what this does is cancels based on the notifymachinegroup. if its an event like simulate call completion then you may want to stop cancelling other machines in mg
                        If cm.NotifyMachineGroup_Parent IsNot Nothing Then
                            ' A cancel is created only for messages removed by a message action
                            ' whose group parent is set and whose group PK equals this cancel's
                            ' group PK.
                            If MyBase.NotifyMachineGroupPK = cm.NotifyMachineGroupPK Then
                                Return True
                            End If
                        End If
                    End If

            End Select

            Return False
        End Function
    End Class

    ''' <summary>
    ''' The event and machine lists are built on first use and then kept, so later changes to
    ''' Notifications, ParentNotifications or NMGMachine_List are not seen by this instance.
    ''' </summary>
    Public Class NMGLogic
        Inherits DAL.OBJ.NotifyMachineGroup
        Private _lstMachineid As List(Of Long)
        Private _lstpk As List(Of Int32)
        Public Overrides ReadOnly Property GetTypeLookup As Type
            Get
                Return GetType(DAL.OBJ.NotifyMachineGroup)
            End Get
        End Property

        Private Function ContainsEventandIsMainCancel(cmremove As CurrentMessage) As Boolean
            ' The event list here is read from Notifications and not cached; _lstpk holds
            ' ParentNotifications for ContainsEventandMachine and UpdateMachineGroupID.
            Dim lstNotifications = CR.CSV.Converter.Getlist(Notifications)
            If lstNotifications.Contains(cmremove.NotifyEventPK) Then
                If _CancelMachineID = cmremove.Machine_ID Then
                    Return True
                End If
            End If
            Return False
        End Function

        Public Function ShouldCancelMachines(cm As CurrentMessage) As Boolean
            ' In CancellingMachine mode, only messages from the single cancel machine with a
            ' listed event match.
            If CancelBy = CancelBys.Main_Cancel_Button Then 'inbuilt
                Return ContainsEventandIsMainCancel(cm)
            Else
                Return ContainsEventandMachine(cm)
            End If
        End Function

        Public Function ContainsMachine(machineid As Integer) As Boolean
            ' Return Nothing in a Boolean function yields False, so a group without a machine list
            ' contains no machine.
            If NMGMachine_List Is Nothing Then Return Nothing
            If _lstMachineid Is Nothing Then
                _lstMachineid = New List(Of Long)
                For Each m In NMGMachine_List
                    _lstMachineid.Add(m.MachineId)
                Next

            End If
            Return _lstMachineid.Contains(machineid)

        End Function
        Public Function ContainsMachine(cm As CurrentMessage) As Boolean
            If NMGMachine_List Is Nothing Then Return Nothing
            If _lstMachineid Is Nothing Then
                _lstMachineid = New List(Of Long)
                For Each m In NMGMachine_List
                    _lstMachineid.Add(m.MachineId)
                Next

            End If
            Return _lstMachineid.Contains(cm.Machine_ID)

        End Function


        Public Function ContainsEventandMachine(cm As CurrentMessage, Optional eventpk As Int32 = 0) As Boolean
            If _lstpk Is Nothing Then _lstpk = CR.CSV.Converter.Getlist(ParentNotifications)
            '10/1/18
            If eventpk = 0 Then eventpk = cm.NotifyEventPK
            If eventpk = 0 Then eventpk = cm.NotifyEventPK

            Dim t = _lstpk.Contains(eventpk) 'event must always be a parent.

            Dim m = ContainsMachine(cm)

            Return t AndAlso m

        End Function

        Public Function IsCmRemove_a_Cancelling_Machine_For_Group(cmremove As CurrentMessage) As Boolean

            ' CancellingMachine mode compares only _CancelMachineID. Other modes test group
            ' membership.
            If CancelBy = CancelBys.Main_Cancel_Button Then 'inbuilt
                If _CancelMachineID = cmremove.Machine_ID Then Return True
            Else
                Return ContainsMachine(cmremove)
            End If

        End Function

        Public Function UpdateMachineGroupID(cm As CurrentMessage, Optional eventpk As Int32 = 0) As Boolean
            'this func was set up for a reversekeeper message. When a reversekeeper message is created the group_id is left out
            'so when doing keeper reversals we have to work out what mg it should be from the machines.
            If _lstpk Is Nothing Then _lstpk = CR.CSV.Converter.Getlist(ParentNotifications)
            ' eventpk defaults to the message's reverse event PK, not NotifyEventPK.
            If eventpk = 0 Then eventpk = cm.NEReversePK

            If _lstpk.Contains(eventpk) AndAlso ContainsMachine(cm) Then
                ' Group ID and parent are set in memory, but only NotifyMachineGroup_ID is saved.
                cm.NotifyMachineGroup_ID = PrimaryKey
                cm.NotifyMachineGroup_Parent = Me
                CurrentMessage.DB.SaveObjectOneProperty(cm, CurrentMessage.Prop.NotifyMachineGroup_ID)
                Return True
            End If
        End Function

    End Class
End Namespace

Module StringExtensions

    ''' <summary>
    ''' Appends one pair without closing the object. For example, "{ ""a"" : 1" with "b" and 2
    ''' gives "{ ""a"" : 1, ""b"" : 2".
    ''' </summary>
    Public Function AppendJson(InputValue As String, sproperty As String, value As Object, Optional Withcomma As Boolean = True) As String
        'will append the json string to the last pos of the current one
        Dim comma = ","
        If Withcomma = False Then comma = ""
        If value Is Nothing Then
            Return InputValue & comma & " """ & sproperty & """ : null"
        ElseIf value.GetType Is GetType(String) Then
            Return InputValue & comma & " """ & sproperty & """ : """ & CStr(value).Replace("\", "\\").Replace("""", "\""").Replace(vbCr, "\r").Replace(vbLf, "\n").Replace(vbTab, "\t") & Chr(&H22)
        Else
            Return InputValue & comma & " """ & sproperty & """ : " & value.ToString
        End If

    End Function
End Module
