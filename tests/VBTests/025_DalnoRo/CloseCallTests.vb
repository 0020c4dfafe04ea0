Imports System.Windows.Forms
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Machines
Imports Xunit

Namespace DalnoRoTests

    ''' <summary>
    ''' Closing a call from the call board (frmCurrentMessage.CancelCall, behind the grid's Close Call
    ''' and the ribbon's Close Call button): which dialog decides, who may close through
    ''' frmLoginCancel, and the CMRemoves row each path writes (SQL Server stand-in).
    ''' </summary>
    <Collection("DAL database")>
    Public Class CloseCallTests
        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary>
        ''' Shared and incremented, so each call gets a fresh key from 900001 up. CMRemoves rows
        ''' looked up by CurrentMessage_ID then belong to that call only.
        ''' </summary>
        Private Shared _nextPk As Integer = 900000
        Private Shared Function NewCall(Optional reasonOnClose As Boolean = False, Optional acknowledged As Boolean = True) As CurrentMessage
            _nextPk += 1
            ' The call exists only in memory. CallDefOnClose on its event decides whether closing
            ' asks for a reason, and acknowledged decides whether TimeAcknowleged is set.
            Dim ne As New NotifyEvent With {.NotName = "Hopper fill", .CallDefOnClose = reasonOnClose, .AllowDelete = Users.UserDelete.Always}
            Dim cm As New CurrentMessage With {.PrimaryKey = _nextPk, .NotifyEvent_Parent = ne}
            If acknowledged Then cm.TimeAcknowleged = Now
            Return cm
        End Function

        ''' <summary>A cancel point with no definitions of its own, set on the call.</summary>
        Private Shared Function WithCancelPoint(cm As CurrentMessage, closeType As CloseCallTypes, Optional setAck As Boolean = True) As CMCancel
            ' The cancel point is saved to get a real key. SetAcknowlegedState is the flag the
            ' unacknowledged test varies.
            Dim cmc As New CMCancel With {.CloseCallType = closeType, .SetAcknowlegedState = setAck, .SName = "Cancel point"}
            Assert.True(CMCancel.DB.SaveObject(cmc))
            cmc.Definition_List = New List(Of Definition)
            ' Both the parent object and CMCancel_ID are set, so code reading either one finds the
            ' same point.
            cm.CMCancel_Parent = cmc
            cm.CMCancel_ID = CInt(cmc.PrimaryKey)
            Return cmc
        End Function

        ''' <summary>
        ''' All removal rows written for the call. The tests count them and read who closed the call
        ''' and with what reason.
        ''' </summary>
        Private Function Removals(cm As CurrentMessage) As DataTable
            Return FrontOffice.Rows(_db.Port, "SELECT * FROM CMRemoves WHERE CurrentMessage_ID = @p0", cm.PrimaryKey)
        End Function

        ''' <summary>
        ''' CancelSource is read by loading the CMRemove through its DB helper by the row's key.
        ''' </summary>
        Private Shared Function SourceOf(row As DataRow) As NMApp.Misc.CancelSources
            Return CMRemove.DB.GetOneByPk(CInt(row("CMRemove_ID"))).CancelSource
        End Function

        Private Shared Sub CancelCall(cm As CurrentMessage)
            FrontOffice.CallShared(GetType(DalnoRo.frmCurrentMessage), "CancelCall", cm)
        End Sub

        ''' <summary>
        ''' Returns the login form's error label text, or an empty string when the label is hidden.
        ''' This lets a refused login be read before the next try on the same form.
        ''' </summary>
        Private Shared Function ErrorText(f As Form) As String
            Dim l = FrontOffice.Field(Of DevExpress.XtraEditors.LabelControl)(f, "ErrorLabel")
            Return If(l.Visible, l.Text, "")
        End Function

        <Fact>
        Public Sub CloseCall_WithoutReason_ConfirmWritesALinkRemoval()
            Dim cm = NewCall()
            ' With no reason asked and no cancel point, frmConfirmRemove is the only dialog.
            ' barRemoveCall writes one CMRemoves row whose source is Link.
            Dim seen = FrontOffice.Answer(Sub() CancelCall(cm), Sub(f) FrontOffice.ClickBar(f, "barRemoveCall"))
            Assert.IsType(Of DalnoRo.frmConfirmRemove)(seen.Single())
            Dim r = Removals(cm)
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal(NMApp.Misc.CancelSources.Link, SourceOf(r.Rows(0)))
        End Sub

        <Fact>
        Public Sub CloseCall_ConfirmExit_LeavesTheCallOpen()
            Dim cm = NewCall()
            ' barExit closes the confirmation without writing any removal.
            FrontOffice.Answer(Sub() CancelCall(cm), Sub(f) FrontOffice.ClickBar(f, "barExit"))
            Assert.Equal(0, Removals(cm).Rows.Count)
        End Sub

        <Fact>
        Public Sub CloseCall_EventAsksAReason_SavesTheTypedReason()
            Dim cm = NewCall(reasonOnClose:=True)
            ' Because CallDefOnClose is set, frmDefinitions is the first dialog. The text typed in
            ' txtOtherReason is stored as DefinitionResult when the control showing Other is
            ' clicked.
            Dim seen = FrontOffice.Answer(Sub() CancelCall(cm),
                                          Sub(f)
                                              FrontOffice.Field(Of Control)(f, "txtOtherReason").Text = "Machine refilled"
                                              FrontOffice.ClickControl(FrontOffice.FindText(f, "Other"))
                                          End Sub)
            Assert.IsType(Of DalnoRo.frmDefinitions)(seen(0))
            Dim r = Removals(cm)
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal("Machine refilled", r.Rows(0)("DefinitionResult"))
        End Sub

        <Fact>
        Public Sub CloseCall_CancelPointUnreadable_NeedsALoginThenAReason()
            Dim cm = NewCall()
            ' The test treats this CMCancel_ID as a cancel point that cannot be read. CancelCall
            ' then shows frmLoginCancel first and frmDefinitions after a good login.
            cm.CMCancel_ID = 424242
            Dim u = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            Dim refused As String = Nothing
            Dim seen = FrontOffice.Answer(Sub() CancelCall(cm),
                                          Sub(f)
                                              ' The same login form is tried with a wrong password
                                              ' and its error text kept, then with the right
                                              ' password, which lets the flow go on.
                                              FrontOffice.Login(f, u, "wrong")
                                              refused = ErrorText(f)
                                              FrontOffice.Login(f, u)
                                          End Sub,
                                          Sub(f)
                                              FrontOffice.Field(Of Control)(f, "txtOtherReason").Text = "Checked"
                                              FrontOffice.ClickControl(FrontOffice.FindText(f, "Other"))
                                          End Sub)
            Assert.Equal("Wrong user name or password", refused)
            Assert.IsType(Of DalnoRo.frmLoginCancel)(seen(0))
            Assert.IsType(Of DalnoRo.frmDefinitions)(seen(1))
            Dim r = Removals(cm)
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal("Checked", r.Rows(0)("DefinitionResult"))
        End Sub

        <Fact>
        Public Sub CancelPoint_ConfirmButtonOnly_RemovesWithNoDialog()
            Dim cm = NewCall()
            ' Confirm_Button_Only closes with no dialog. The row records the point's key and the
            ' source From_Cancel_Point.
            Dim cmc = WithCancelPoint(cm, CloseCallTypes.Confirm_Button_Only)
            Dim seen = FrontOffice.Answer(Sub() CancelCall(cm))
            Assert.Empty(seen)
            Dim r = Removals(cm)
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal(CInt(cmc.PrimaryKey), CInt(r.Rows(0)("CMCancel_ID")))
            Assert.Equal(NMApp.Misc.CancelSources.From_Cancel_Point, SourceOf(r.Rows(0)))
        End Sub

        <Fact>
        Public Sub CancelPoint_AccessLevel_OnlyASupervisorMayClose()
            Dim cm = NewCall()
            WithCancelPoint(cm, CloseCallTypes.Cancel_WithAccessLevel)
            Dim standard = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            Dim supervisor = FrontOffice.NewUser(AccessLevels.Supervisor)
            Dim refused As String = Nothing
            ' Under Cancel_WithAccessLevel, the standard user's login is refused while the form
            ' stays open. The supervisor's login then succeeds and is recorded as
            ' CancellingUser_ID.
            FrontOffice.Answer(Sub() CancelCall(cm),
                               Sub(f)
                                   FrontOffice.Login(f, standard)
                                   refused = ErrorText(f)
                                   FrontOffice.Login(f, supervisor)
                               End Sub)
            Assert.Equal("Insufficient access rights", refused)
            Dim r = Removals(cm)
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal(CInt(supervisor.PrimaryKey), CInt(r.Rows(0)("CancellingUser_ID")))
        End Sub

        <Fact>
        Public Sub CancelPoint_DispatchedUser_OnlyTheCallsUserMayClose()
            Dim cm = NewCall()
            WithCancelPoint(cm, CloseCallTypes.Cancel_WithCurrentUserID)
            Dim dispatched = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            Dim other = FrontOffice.NewUser(AccessLevels.SuperUser)
            ' Cancel_WithCurrentUserID compares the login with the user behind the call's
            ' UserAvailable_Parent. Even a SuperUser who is not that user is refused.
            cm.UserAvailable_Parent = New UserAvailable With {.NMUser_Parent = dispatched}
            Dim refused As String = Nothing
            FrontOffice.Answer(Sub() CancelCall(cm),
                               Sub(f)
                                   FrontOffice.Login(f, other)
                                   refused = ErrorText(f)
                                   FrontOffice.Login(f, dispatched)
                               End Sub)
            Assert.Equal("Not the dispathed user", refused)
            Dim r = Removals(cm)
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal(CInt(dispatched.PrimaryKey), CInt(r.Rows(0)("CancellingUser_ID")))
        End Sub

        <Fact>
        Public Sub CancelPoint_WithoutUser_AnyLoginClosesAndNamesNobody()
            Dim cm = NewCall()
            WithCancelPoint(cm, CloseCallTypes.Cancel_WithoutUser)
            Dim u = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            ' Cancel_WithoutUser accepts the login yet records no cancelling user. The assert
            ' allows either NULL or 0 for that column.
            FrontOffice.Answer(Sub() CancelCall(cm), Sub(f) FrontOffice.Login(f, u))
            Dim r = Removals(cm)
            Assert.Equal(1, r.Rows.Count)
            Assert.True(r.Rows(0)("CancellingUser_ID") Is DBNull.Value OrElse CInt(r.Rows(0)("CancellingUser_ID")) = 0)
        End Sub

        <Fact>
        Public Sub CancelPoint_LoginCancelled_LeavesTheCallOpen()
            Dim cm = NewCall()
            WithCancelPoint(cm, CloseCallTypes.Cancel_WithAccessLevel)
            ' Cancelling frmLoginCancel writes no removal.
            FrontOffice.Answer(Sub() CancelCall(cm), Sub(f) CalviLioTests.DialogAnswer.Click(f, "Cancel"))
            Assert.Equal(0, Removals(cm).Rows.Count)
        End Sub

        <Fact>
        Public Sub CancelPoint_Unacknowledged_RemovedOnlyWhenThePointSetsNoAcknowledgedState()
            Dim waits = NewCall(acknowledged:=False)
            WithCancelPoint(waits, CloseCallTypes.Cancel_WithAccessLevel, setAck:=True)
            Dim goes = NewCall(acknowledged:=False)
            WithCancelPoint(goes, CloseCallTypes.Cancel_WithAccessLevel, setAck:=False)
            ' Neither unacknowledged call shows a dialog. The point with SetAcknowlegedState True
            ' leaves its call without a removal, while the point with False removes its call.
            Assert.Empty(FrontOffice.Answer(Sub()
                                                CancelCall(waits)
                                                CancelCall(goes)
                                            End Sub))
            Assert.Equal(0, Removals(waits).Rows.Count)
            Assert.Equal(1, Removals(goes).Rows.Count)
        End Sub
        <Fact>
        Public Sub CancelPoint_UserOrSupervisor_EitherMayCloseButNotAnother()
            Dim dispatched = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            Dim other = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            Dim supervisor = FrontOffice.NewUser(AccessLevels.Supervisor)
            ' Each pass uses a fresh call. A third standard user is refused with the combined
            ' message, then the dispatched user or the supervisor closes the call and is recorded.
            For Each closer In {dispatched, supervisor}
                Dim cm = NewCall()
                WithCancelPoint(cm, CloseCallTypes.Cancel_WithCurrentUserID_OR_AccessLevel)
                cm.UserAvailable_Parent = New UserAvailable With {.NMUser_Parent = dispatched}
                Dim refused As String = Nothing
                FrontOffice.Answer(Sub() CancelCall(cm),
                                   Sub(f)
                                       FrontOffice.Login(f, other)
                                       refused = ErrorText(f)
                                       FrontOffice.Login(f, closer)
                                   End Sub)
                Assert.Equal("Insufficient access rights or wrong user", refused)
                Assert.Equal(CInt(closer.PrimaryKey), CInt(Removals(cm).Rows(0)("CancellingUser_ID")))
            Next
        End Sub

        <Fact>
        Public Sub Dispatch_ConfirmedCall_QueuesADispatchForTheService()
            Dim cm = NewCall(acknowledged:=False)
            cm.Machine_IDString = "M9"
            Dim board As New DalnoRo.frmCurrentMessage()
            Try
                ' TransferDispatchCall belongs to the board's private _PopUpMenuHandler. It is
                ' found by reflection over instance members of any access and called with the call
                ' and Dispatch.
                Dim handler = FrontOffice.Field(Of Object)(board, "_PopUpMenuHandler")
                Dim seen = FrontOffice.Answer(Sub() handler.GetType().GetMethod("TransferDispatchCall", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(handler, {cm, Messaging.CurrentMessageUpdateType.Dispatch}),
                                              Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick())
                ' frmOKCancel is the only dialog, and its OK button confirms the dispatch. The
                ' board is disposed in Finally even when this assert fails.
                Assert.IsType(Of DalnoRo.frmOKCancel)(seen.Single())
            Finally
                board.Dispose()
            End Try
            ' Confirming writes one CurMessageUpdates row of type Dispatch that carries the call's
            ' Machine_IDString.
            Dim r = FrontOffice.Rows(_db.Port, "SELECT * FROM CurMessageUpdates WHERE CurrentMessage_ID = @p0", cm.PrimaryKey)
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal(CInt(Messaging.CurrentMessageUpdateType.Dispatch), CInt(r.Rows(0)("CMUpdateType")))
            Assert.Equal("M9", r.Rows(0)("Machine_IDString"))
        End Sub
    End Class

End Namespace
