Imports DAL.OBJ

Partial Public Class ServiceBase
    Partial Public Class MessageHandler
        Partial Private Class MessageRemover
            Partial Public Class ClosingCalls

                ''' <summary>
                ''' The calls a cancel message (cmremove) closes through the cancel rules: a rule
                ''' applies when cmremove's event is one of the rule's and its machine is a cancelling
                ''' machine of the rule's group; then every other open call the group cancels
                ''' (ShouldCancelMachines) is marked removed by machine group and added to lstdelete,
                ''' or, when the rule only sets the acknowledged state, stamped acknowledged and kept.
                ''' </summary>
                Private Function SetRemovesOrAcknowledgedBase(cmremove As CurrentMessage, listcm As List(Of CurrentMessage), lstdelete As List(Of CurrentMessage)) As List(Of CurrentMessage)
                    If lstdelete Is Nothing Then lstdelete = New List(Of CurrentMessage)
                    For Each rule In _lst
                        Dim grp = TryCast(rule.NotifyMachineGroup_Parent, Overides.NMGLogic)
                        If grp Is Nothing Then Continue For
                        If Not grp.ContainsEventandMachine(cmremove, cmremove.NotifyEventPK) Then Continue For
                        If Not grp.IsCmRemove_a_Cancelling_Machine_For_Group(cmremove) Then Continue For
                        For Each cm In listcm
                            If cm Is cmremove OrElse lstdelete.Contains(cm) Then Continue For
                            If Not grp.ShouldCancelMachines(cm) Then Continue For
                            If rule.SetAcknowlegedState Then
                                If Not cm.IsAcknowledged Then
                                    cm.TimeAcknowleged = Now
                                    cm.SaveOneProperty(CurrentMessage.Prop.TimeAcknowleged)
                                End If
                            Else
                                cm.RemoveByType = CurrentMessage.RemoveByTypes.NotifyMachineGroup
                                cm.NotifyMachineGroup_Parent = grp
                                cm.CMCancel_ID = CInt(rule.PrimaryKey)
                                cm.CMCancel_Parent = rule
                                cm.SetToBedeleted(NMApp.Misc.CancelSources.ReversingMessage)
                                lstdelete.Add(cm)
                            End If
                        Next
                    Next
                    Return lstdelete
                End Function

                ''' <summary>
                ''' Gives a new call the machine group and cancel rule it falls under: the first rule
                ''' whose group holds the call's event and machine.
                ''' </summary>
                Private Function SetMachineGroupandCancelIdbase(cm As CurrentMessage) As Object
                    For Each rule In _lst
                        Dim grp = TryCast(rule.NotifyMachineGroup_Parent, Overides.NMGLogic)
                        If grp IsNot Nothing AndAlso grp.ContainsEventandMachine(cm) Then
                            cm.NotifyMachineGroup_Parent = grp
                            cm.NotifyMachineGroup_ID = CLng(grp.PrimaryKey)
                            cm.CMCancel_ID = CInt(rule.PrimaryKey)
                            cm.CMCancel_Parent = rule
                            Exit For
                        End If
                    Next
                    Return Nothing
                End Function
            End Class
        End Class
    End Class
End Class
