Imports System.Text

Partial Public Class ServiceBase
	Inherits CR.ThreadClasses.SafeNewThread
	Implements NMLogic.LogicServiceFuncs.IServiceFunctions
	Implements SQLLib.Serv.Init.IWinServFunctions
	Implements UpgraderApp.Registration.IRegGrandparent
	Implements PelroLia.FileClient.IGrandParent


	Partial Public Class MessageHandler
		Inherits ADebug.FileWriterObject
		Implements DAL.Interfaces.IMessageHandler


		Partial Private Class MessageRemover

			''' <summary>
			''' set manually removed calls (CMRemove records) to be deleted.
			''' </summary>
			Friend Sub SetManuallyRemovedToBeDeleted()
				' Every CMRemove record is deleted in every branch below, including refused and
				' unmatched ones, so each close request is handled once and never retried.
				Dim cmrs = DAL.OBJ.CMRemove.DB.GetAllOf(Of CMRemoveLogic)()
				For Each cmr In cmrs
					If cmr.CurrentMessage_Parent IsNot Nothing Then
						Dim cm = FindMessageFromCMR(cmr)
						If cm IsNot Nothing Then
							' An unacknowledged call always closes with source NmLogic.
							' Acknowledged calls close only when the request carries a mobile
							' cancel or the event allows user close; otherwise the request is
							' refused.
							If Not cm.IsAcknowledged Then
								cm.CMRemove_parent = cmr
								cm.SetToBedeleted(NMApp.Misc.CancelSources.NmLogic)
								' Stays "Unknown" when no user id is given (0) or the id matches
								' no user.
								Dim cancelUser As String = "Unknown"
								If cmr.CancellingUser_ID <> 0 Then
									Dim cancellingUserObj = DAL.OBJ.NMUser.DB.GetOneByPk(cmr.CancellingUser_ID)
									If cancellingUserObj IsNot Nothing Then
										cancelUser = cancellingUserObj.NMUserName
									End If
								End If
								cm.LogCall(NMApp.AppLogging.AppLogLevel.Info, "MessageRemover",
									$"[{cm.CallId}] Call manually cancelled from back-office. Cancelled by: {cancelUser}. Duration: {DAL.OBJ.CurrentMessage.FormatCallDuration(Now - cm.Time_Received)}.",
									New String() {"Call", "Cancelled"}, ReasonDetail(cmr))
								DF.DebugWrite("cm set to be deleted from cmremove " & cm.PrimaryKey)
								NMLogic.DataBaseSaver.ServiceSaver.Inst.DeleteCMR(cmr)
							ElseIf cmr.CMCancel_Parent IsNot Nothing Then  'so the call exists, and it's been acknowledged but there's a cancel
								cm.CMRemove_parent = cmr
								cm.SetToBedeleted(NMApp.Misc.CancelSources.UserMobile)
								DF.DebugWrite("cm set to be deleted from cmremove " & cm.PrimaryKey)
								NMLogic.DataBaseSaver.ServiceSaver.Inst.DeleteCMR(cmr)
							ElseIf cm.AllowsUserClose = True Then
								cm.CMRemove_parent = cmr
								Dim closeFrom As NMApp.Misc.CancelSources = cmr.CancelSource
								' A request with no source is recorded as NmLogic, so the call
								' always gets a concrete cancel source.
								If closeFrom = NMApp.Misc.CancelSources.None Then closeFrom = NMApp.Misc.CancelSources.NmLogic
								cm.SetToBedeleted(closeFrom)
								Dim cancelUser As String = "Unknown"
								If cmr.CancellingUser_ID <> 0 Then
									Dim cancellingUserObj = DAL.OBJ.NMUser.DB.GetOneByPk(cmr.CancellingUser_ID)
									If cancellingUserObj IsNot Nothing Then
										cancelUser = cancellingUserObj.NMUserName
									End If
								End If
								cm.LogCall(NMApp.AppLogging.AppLogLevel.Info, "MessageRemover",
									$"[{cm.CallId}] Acknowledged call manually cancelled from back-office. Cancelled by: {cancelUser}. Duration: {DAL.OBJ.CurrentMessage.FormatCallDuration(Now - cm.Time_Received)}.",
									New String() {"Call", "Cancelled"}, ReasonDetail(cmr))
								DF.DebugWrite("acknowledged cm set to be deleted from cmremove " & cm.PrimaryKey)
								NMLogic.DataBaseSaver.ServiceSaver.Inst.DeleteCMR(cmr)
							Else
								cm.LogCall(NMApp.AppLogging.AppLogLevel.Warn, "MessageRemover",
									$"[{cm.CallId}] Manual close REFUSED - this event does not allow the call to be closed by a user (AllowDelete = {cm.AllowDelete.ToString}).",
									New String() {"Call", "Cancelled"},
									"The close request has been discarded. The call stays open and will end by its normal escalation path.")
								DF.DebugWrite("cmremove refused - event does not allow user close " & cm.PrimaryKey)
								NMLogic.DataBaseSaver.ServiceSaver.Inst.DeleteCMR(cmr)
							End If
						Else
							DF.DebugWrite("cm return nothing " & cmr.Currentmessage_ID.ToString)
							NMLogic.DataBaseSaver.ServiceSaver.Inst.DeleteCMR(cmr)
						End If
					Else
						DF.DebugWrite("cmr parent was nothing " & cmr.PrimaryKey)
						NMLogic.DataBaseSaver.ServiceSaver.Inst.DeleteCMR(cmr)
					End If
				Next
			End Sub
			''' <summary>
			''' Builds one line per non-empty part. For example, Definition "X" with user id 5 gives
			''' "Reason: X" and "Authorised by user id: 5". Any exception returns "", so a bad
			''' record never blocks logging.
			''' </summary>
			Private Function ReasonDetail(ByVal cmr As CMRemoveLogic) As String
				Try
					Dim sb = New StringBuilder()
					If String.IsNullOrEmpty(cmr.Definition) = False Then sb.AppendLine("Reason: " & cmr.Definition)
					If String.IsNullOrEmpty(cmr.DefinitionResult) = False Then sb.AppendLine("Result: " & cmr.DefinitionResult)
					If cmr.CancellingUser_ID <> 0 Then sb.AppendLine("Authorised by user id: " & cmr.CancellingUser_ID.ToString)
					Return sb.ToString()
				Catch
					Return ""
				End Try
			End Function
			''' <summary>
			''' The caller must ensure CurrentMessage_Parent is not Nothing. If the machine is in
			''' the dictionary, that lookup's result is returned even when it is Nothing, and the
			''' holders are not searched.
			''' </summary>
			Private Function FindMessageFromCMR(ByVal cmr As DAL.OBJ.CMRemove) As DAL.OBJ.CurrentMessage
				Dim intMachine As Integer = cmr.CurrentMessage_Parent.Machine_ID
				Dim cm As DAL.OBJ.CurrentMessage = Nothing
				If DictMachine.ContainsKey(intMachine) Then

					cm = CType(DictMachine(intMachine).GetMessageFromCMR(cmr), DAL.OBJ.CurrentMessage)
					Return cm
				End If


				' Only reached for machines not in the dictionary: machine holders first, then the
				' non-machine holder.
				For Each Holders In _Parent._LstCmHolder
					cm = CType(Holders.FindMessage(cmr.CurrentMessage_Parent), DAL.OBJ.CurrentMessage)
					If cm IsNot Nothing Then
						Return cm
					End If
				Next
				cm = CType(_Parent._NonMachinMessageHolder.FindMessage(cmr.CurrentMessage_Parent), DAL.OBJ.CurrentMessage)
				Return cm
			End Function

			Private Function Removefromcmholders(ByVal cm As DAL.OBJ.CurrentMessage) As List(Of DAL.OBJ.CurrentMessage)
				Dim lstRemove As New List(Of DAL.OBJ.CurrentMessage)
				For Each Holders In _Parent._LstCmHolder
					Holders.RemoveLocally(lstRemove)
				Next
				_Parent._NonMachinMessageHolder.RemoveLocally(lstRemove)
				Dim intCount As Integer = lstRemove.Count
				Return lstRemove
			End Function

#Region " CANCEL "
			Private Sub NotifyOutputCancellations(ByVal cm As DAL.OBJ.CurrentMessage, ByVal cmc As DAL.OBJ.CMCancel, _
			  ByVal DefinitionResult As String, ByVal canceltime As Date, ByVal cmr As DAL.OBJ.CMRemove)

				' Outside systems are told only while a cash connection exists; otherwise the
				' cancellation is not sent anywhere.
				Dim Cash = _Parent._parent._conSourceHandler.cashTraxConnection
				If Cash IsNot Nothing Then
					Cash.Con.NotifyOutputCancellations(cm, cmc, DefinitionResult, Now, cmr)
				End If

			End Sub
#End Region


#Region " REMOVE "

			''' <summary>
			''' Two passes: cancel data is saved and notified for every call before any call is
			''' finalised. A CMRemove parent takes precedence over a CMCancel parent.
			''' </summary>
			Private Sub RemovefromList(ByVal lstdelete As List(Of DAL.OBJ.CurrentMessage), ByVal bManualDelete As Boolean)
				If lstdelete.Count = 0 Then Exit Sub
				For Each cm In lstdelete
					Dim CMRCast = TryCast(cm.CMRemove_parent, CMRemoveLogic)
					If CMRCast IsNot Nothing Then
						' Returns False once cancel data is saved for this call, so the
						' notification goes out at most once per call.
						If CMRCast.CreateCancelDataSave(cm) = True Then
							'  must be add a cancel Data message.
							NotifyOutputCancellations(cm, cm.CMCancel_Parent, CMRCast.DefinitionResult, Now, CMRCast)
						End If
					Else
						Dim CancelCast = TryCast(cm.CMCancel_Parent, CMCancelLogic)
						If CancelCast IsNot Nothing Then
							If CancelCast.CreateCancelDataSave(cm) = True Then
								NotifyOutputCancellations(cm, CancelCast, "", Now, Nothing)
							End If
						End If
					End If
				Next
				Dim logi = ServiceParent

				For Each cm In lstdelete
					cm.TimeFinalised = Now
					Dim closeReason As String = ""
					Dim CMRCast = TryCast(cm.CMRemove_parent, CMRemoveLogic)
					Dim cancelCast = TryCast(cm.CMCancel_Parent, CMCancelLogic)
					If CMRCast IsNot Nothing Then
						' Outcome precedence: mobile cancel through CMRemove, then back-office
						' remove, then device cancel, then expiry, then any other cancel.
						closeReason = If(CMRCast.CMCancel_Parent IsNot Nothing, "Mobile app", "Manual cancel (back-office)")
					ElseIf cancelCast IsNot Nothing Then
						closeReason = "Device cancel"
					ElseIf cm.RemoveByType = DAL.OBJ.CurrentMessage.RemoveByTypes.Expired Then
						closeReason = "Expired"
					Else
						closeReason = "Cancel received"
					End If
					cm.LogCall(NMApp.AppLogging.AppLogLevel.Info, "MessageRemover",
						$"[{cm.CallId}] Call finalised. Duration: {DAL.OBJ.CurrentMessage.FormatCallDuration(cm.TimeFinalised - cm.Time_Received)}. Outcome: {closeReason}.",
						New String() {"Call", "Finalised"}, Nothing)
					cm.UpdateMessageData()
					Dim uaParentEmpty As Boolean = cm.UaParentIsEmpty
					If cm.UserAvailable_list IsNot Nothing Then
						For Each UP In cm.UserAvailable_list
							UP.RemoveCall(cm)
						Next
					End If
					' The call is cleared from every user's handled queue and rejected/escalated
					' lists, not only from users it was offered to.
					For Each usr In _Parent.UserHandler.UserList
						usr.RemoveFromQMHandled(cm)
					Next
					For Each usr In _Parent.UserHandler.UserList
						usr.RemoveRejectedorEscalated(cm)
					Next

					cm.EH.EscalationStatusDebug()

					Dim outError As String = ""
					'Failsafe - resolve un-closed mobile app messages before the call is removed.
					If DAL.OBJ.MobileAppMessage.DB.GetwhereNotClosed(cm).Count > 0 Then
						DAL.OBJ.MobileAppMessage.DB.UpdateOnManualclose(cm)
					End If

					' A save error only goes to the debug log; the loop still finalises the
					' remaining calls.
					NMLogic.DataBaseSaver.ServiceSaver.Inst.OnMessageRemoved(cm, outError)
					If outError <> "" Then DF.DebugWrite(outError)
				Next

			End Sub
#End Region


#Region " DELETE, CLEAR DICT AND LISTS "

			''' <summary>
			''' Entries are copied first because a dictionary cannot be changed while it is being
			''' enumerated.
			''' </summary>
			Friend Sub DeleteZeroCountMMs()
				Dim lst As New List(Of MachineandMessages)
				For Each mm In DictMachine.Values
					lst.Add(mm)
				Next
				For Each itm In lst
					If itm.Messagedict.Count = 0 Then
						DictMachine.Remove(itm.MachineId)
					End If
				Next

			End Sub
			Friend Sub ClearAll()
				For Each mm In DictMachine.Values
					mm.Clear()
				Next
			End Sub

			''' <summary>
			''' Holders are cleared before the machine dictionary. OnListChange is raised only when
			''' a round removed something.
			''' </summary>
			Friend Sub Removefromcmholders()
				Dim lst As New List(Of DAL.OBJ.CurrentMessage)
				For Each itm In _Parent._LstCmHolder
					itm.AddtoDeleteListRemoveandLocally(lst)
				Next
				_Parent._NonMachinMessageHolder.AddtoDeleteListRemoveandLocally(lst)
				If lst.Count > 0 Then
					RemovefromList(lst, False)
					ServiceParent.OnListChange()
				End If
				lst.Clear()
				For Each mm In DictMachine.Values
					mm.AddtoDeleteListRemoveandLocally(lst)
				Next
				If lst.Count > 0 Then
					RemovefromList(lst, False)
					ServiceParent.OnListChange()
				End If
			End Sub
			''' <summary>
			''' Each remover appends to the same list in _lstRemovers order, and everything
			''' collected is finalised in one call.
			''' </summary>
			Friend Sub RemoveRelatedMessages(ByVal cm As DAL.OBJ.CurrentMessage)
				Dim lst As New List(Of DAL.OBJ.CurrentMessage)

				For Each rmvr In _lstRemovers
					rmvr.GetdeletelistHandle(cm, lst)
				Next
				ClearRelatedFromDictionarySavclosecalls(lst)
			End Sub
			''' <summary>
			''' A machine entry is dropped as soon as its last message is removed, so no empty
			''' entries are left behind.
			''' </summary>
			Friend Overridable Sub ClearRelatedFromDictionarySavclosecalls(ByVal lstdelete As List(Of DAL.OBJ.CurrentMessage))

				For Each cm In lstdelete
					If DictMachine.ContainsKey(cm.Machine_ID) Then
						Dim mm = _Parent.DictMachine(cm.Machine_ID)
						Dim lst As New List(Of DAL.OBJ.CurrentMessage)
						lst.Add(cm)
						mm.RemoveFomList(lst)
						If mm.Messagedict.Count = 0 Then
							DictMachine.Remove(cm.Machine_ID)
						End If

					End If
				Next
				' Nothing is finalised and no list change is raised for an empty list.
				If lstdelete.Count > 0 Then
					RemovefromList(lstdelete, False)
					ServiceParent.OnListChange()
				End If
			End Sub
#End Region

			Friend ReadOnly Property Closecalls As ClosingCalls
				Get
					Return _ClosingCalls
				End Get
			End Property


#Region " REMOVERS "

			Public MustInherit Class RemoverFromBase
				Protected _parent As MessageRemover

				Public Sub New(ByVal parent As MessageRemover)

					_parent = parent

				End Sub

				Friend MustOverride Function GetAddToDeletelist(ByVal cm As DAL.OBJ.CurrentMessage, ByVal lstdelete As List(Of DAL.OBJ.CurrentMessage)) As List(Of DAL.OBJ.CurrentMessage)

				''' <summary>
				''' Removers append to the list they are given and return that same list.
				''' </summary>
				Friend Function GetdeletelistHandle(ByVal cm As DAL.OBJ.CurrentMessage, ByVal lstdelete As List(Of DAL.OBJ.CurrentMessage))
					lstdelete = GetAddToDeletelist(cm, lstdelete)
					Return lstdelete
				End Function
			End Class

			Public Class RemoverFromMachineDictionary
				Inherits RemoverFromBase


				Public Sub New(ByVal parent As MessageRemover)
					MyBase.New(parent)
				End Sub


				'returns a list of messages to be deleted.
				'makes sure the machine list has no deleted message queued
				'removes the deleted messages from the machine list.
				Friend Overrides Function GetAddToDeletelist(ByVal cm As DAL.OBJ.CurrentMessage, ByVal lstdelete As List(Of DAL.OBJ.CurrentMessage)) As List(Of DAL.OBJ.CurrentMessage)

					' Machines missing from the dictionary add nothing here; other removers cover
					' holders and closing rules.
					Dim intmachine As Integer = cm.Machine_ID

					'if the machine list contains the cm to be deleted
					If _parent.DictMachine.ContainsKey(intmachine) Then
						' create a list of all messages to be deleted, ensuring there is no queued message on delete list
						' remove all deletelist messages form the machine dictionary and list holders.

						Dim lstMachinedelete As List(Of DAL.OBJ.CurrentMessage) = _parent.DictMachine(intmachine).GetRemoveRelatedList(cm)
						For Each cmdelete In lstMachinedelete
							lstdelete.Add(cmdelete)
						Next
					End If
					Return lstdelete
				End Function
			End Class

			Public Class RemoverFromCallClosing
				Inherits RemoverFromBase


				Public Sub New(ByVal parent As MessageRemover)
					MyBase.New(parent)
				End Sub


				'returns a list of messages to be deleted.
				'  the cancel can remove acknowledged calls as it won't be actually be removed.so this stays the sameS
				'  acknowledged calls are not acknowledged by any other command
				Friend Overrides Function GetAddToDeletelist(ByVal cm As DAL.OBJ.CurrentMessage, ByVal lstdelete As List(Of DAL.OBJ.CurrentMessage)) As List(Of DAL.OBJ.CurrentMessage)
					' Checks the call against all messages while holding the ClosingCalls lock, so
					' it cannot run during a Refresh.
					Dim lstCm = _parent._Parent.GetAllMessages
					_parent._ClosingCalls.SetRemovesOrAcknowledged(cm, lstCm, lstdelete)
					Return lstdelete
				End Function

			End Class
#End Region


#Region " REMOVE CMR "
			''' <summary>
			''' represents a removal for a cm
			''' </summary>
			Public Class CMRemoveLogic
				Inherits DAL.OBJ.CMRemove
				Public Overrides ReadOnly Property GetTypeLookup() As Type
					Get
						Return GetType(DAL.OBJ.CMRemove)
					End Get
				End Property

				''' <summary>
				''' Makes the loaded cancel parent a CMCancelLogic, so casts to CMCancelLogic
				''' elsewhere get a typed object and not Nothing.
				''' </summary>
				Public Overrides Function CreatePropertyObject(ByVal spropname As String, ByVal stype As System.Type) As Object
					If spropname = DAL.OBJ.CMRemove.Prop.CMCancel_Parent.ToString() Then
						Return New CMCancelLogic
					Else
						Return MyBase.CreatePropertyObject(spropname, stype)
					End If

				End Function

				''' <summary>
				''' The flag is set before the save, so a second call for the same message returns
				''' False and writes no duplicate record.
				''' </summary>
				Public Function CreateCancelDataSave(ByVal cm As DAL.OBJ.CurrentMessage) As Boolean
					If cm.CancellationDataSaved = False Then
						cm.CancellationDataSaved = True
					Else : Return False
					End If
					Dim cmcd = New DAL.OBJ.CMCancelData
					cmcd.MachineId = cm.Machine_ID
					cmcd.CancelDate = Now
					cmcd.DefinitionResult = DefinitionResult
					If CMCancel_Parent IsNot Nothing Then
						cmcd.NotifyMachineGroup_ID = CMCancel_Parent.NotifyMachineGroupPK
					End If
					cmcd.MemberId = cm.Memberid
					cmcd.MemberName = cm.MemberName
					cmcd.NMUser_ID = cm.NMCurrentUserPK
					cmcd.NotifyEvent_ID = cm.NotifyEventPK
					If CMCancel_Parent IsNot Nothing Then
						' 0 stands for "no cancel rule" in the saved record, and likewise for the
						' definition below.
						cmcd.CMCancel_ID = CInt(CMCancel_Parent.PrimaryKey)
					Else : cmcd.CMCancel_ID = 0
					End If
					If Definition_Parent IsNot Nothing Then
						cmcd.Definition_ID = CInt(Definition_Parent.PrimaryKey)
					Else : cmcd.Definition_ID = 0
					End If
					cmcd.CancellingUser_ID = Me.CancellingUser_ID
					cmcd.SaveMe()
					Return True
				End Function
			End Class

#End Region
			Public Class RemoverFromCMHolder
				Inherits RemoverFromBase


				Public Sub New(ByVal parent As MessageRemover)
					MyBase.New(parent)
				End Sub
				''' <summary>
				''' Messages found in each holder are removed from that holder locally before being
				''' queued for finalising.
				''' </summary>
				Friend Overrides Function GetAddToDeletelist(ByVal cm As DAL.OBJ.CurrentMessage, ByVal lstdelete As List(Of DAL.OBJ.CurrentMessage)) As List(Of DAL.OBJ.CurrentMessage)
					For Each cmh In _parent._Parent._LstCmHolder
						Dim lst = cmh.FindMessagesTobeReversed(cm)
						If lst IsNot Nothing Then
							cmh.RemoveLocally(lst)
							For Each cmDelete In lst
								lstdelete.Add(cmDelete)
							Next
						End If
					Next
					Dim NMlist = _parent._Parent._NonMachinMessageHolder.FindMessagesTobeReversed(cm)
					If NMlist IsNot Nothing Then
						If NMlist.Count > 0 Then
							For Each cmnLoc In NMlist
								lstdelete.Add(cmnLoc)
							Next
						End If
						_parent._Parent._NonMachinMessageHolder.RemoveLocally(NMlist)
					End If
					Return lstdelete
				End Function

			End Class
			Partial Public Class ClosingCalls
				Private _lst As New List(Of CMCancelLogic)
				Private _parent As MessageRemover
				Private _dictReverse As New Dictionary(Of String, DAL.OBJ.NotifyEvent)

				Public Sub New(ByVal parent As MessageRemover)
					_parent = parent

				End Sub


				''' <summary>
				''' Replaces the cancel rules and rebuilds the reverse lookup by event identifier;
				''' on a duplicate identifier the first event is kept.
				''' </summary>
				Friend Sub Init()
					_lst = DAL.OBJ.CMCancel.DB.ZGetChildren(Of CMCancelLogic)()
					_dictReverse.Clear()
					For Each notiEv In DAL.OBJ.NotifyEvent.DB.GetCancelEvents
						If _dictReverse.ContainsKey(notiEv.Identifier) = False Then _dictReverse.Add(notiEv.Identifier, notiEv)
					Next
				End Sub
				''' <summary>
				''' Runs Init under the same lock as the lookups, so readers never see a
				''' half-rebuilt list or dictionary.
				''' </summary>
				Friend Sub Refresh()
					TryAction(
					Function()
						Init()
						Return Nothing
					End Function)

				End Sub
				''' <summary>
				''' Every action passed here is serialised on this instance.
				''' </summary>
				Protected Function TryAction(ByVal action As System.Func(Of Object)) As Object

					SyncLock Me
						Return action.Invoke
					End SyncLock
				End Function
#Region " REMOVE "
				''' <summary>
				''' The first matching cancel rule wins and the loop stops. shouldClose is only ever
				''' set to True, never reset.
				''' </summary>
				Friend Sub SetRemoveFromMobileApp(ByVal cm As DAL.OBJ.CurrentMessage, ByVal mam As DAL.OBJ.MobileAppMessage, _
				  ByRef shouldClose As Boolean)

					For Each ClsCancel In _lst
						Dim matched As Boolean
						Dim bMobileAppDeviceMatch As Boolean
						Dim grp As Overides.NMGLogic = Nothing
						If ClsCancel.EventIsCorrectPlayerAlertType(cm.NotifyEvent_Parent) = True Then
							' Game-status-change cancels match any device. Other rules need the
							' rule group's NFC tag to equal the app's tag, compared
							' case-insensitively.
							If ClsCancel.CancelType = DAL.OBJ.CMCancel.CancelTypes.CMRemoveByGameStatusChange Then
								matched = True
							Else
								grp = TryCast(ClsCancel.NotifyMachineGroup_Parent, Overides.NMGLogic)

								If grp IsNot Nothing Then
									If grp.NFCTagId.ToUpper = mam.NFCMachineId.ToUpper Then
										matched = True
										bMobileAppDeviceMatch = True
									End If
									' A credit cancel, or a rule locked to its own machines, also requires
									' the call's machine to belong to the group; otherwise the tag match
									' is discarded.
									If matched = True AndAlso (ClsCancel.CancelType = DAL.OBJ.CMCancel.CancelTypes.CreditCancel OrElse ClsCancel.CancelType = DAL.OBJ.CMCancel.CancelTypes.ScanMatchesFromMachine) Then
										If grp.ContainsMachine(cm) = False Then
											matched = False
											bMobileAppDeviceMatch = False
										End If
									End If
								End If
							End If

							If matched Then
								cm.Cancelling_Mam = mam
								cm.RemoveByType = DAL.OBJ.CurrentMessage.RemoveByTypes.Cancel
								' A tag match is recorded as a bump; a game-status-change match is
								' recorded as a plain mobile cancel.
								cm.SetToBedeleted(If(bMobileAppDeviceMatch = True, NMApp.Misc.CancelSources.UserMobileBump, NMApp.Misc.CancelSources.UserMobile))
								cm.CMCancel_ID = CInt(ClsCancel.PrimaryKey)
								cm.CMCancel_Parent = ClsCancel
								cm.NotifyMachineGroup_Parent = grp
								shouldClose = True
								Return

							End If
						End If

					Next

				End Sub

				Friend Function SetRemovesOrAcknowledged(
				  ByVal cmremove As DAL.OBJ.CurrentMessage,
				  ByVal listcm As List(Of DAL.OBJ.CurrentMessage),
				  Optional ByVal lstdelete As List(Of DAL.OBJ.CurrentMessage) = Nothing) As List(Of DAL.OBJ.CurrentMessage)

					Return CType(TryAction(Function() SetRemovesOrAcknowledgedBase(cmremove, listcm, lstdelete)), List(Of DAL.OBJ.CurrentMessage))

				End Function
#End Region

#Region " SET MACHINE "
				Friend Sub SetMachineGroupandCancelId(ByVal cm As DAL.OBJ.CurrentMessage)
					TryAction(Function() SetMachineGroupandCancelIdbase(cm))
				End Sub

#End Region
			End Class


		End Class
	End Class

End Class
