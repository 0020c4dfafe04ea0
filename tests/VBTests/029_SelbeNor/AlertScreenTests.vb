Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Alerts: the list's Edit opens the dialog of the alert's type, which saves the edited alert.
    ''' </summary>
    <Collection("DAL database")>
    Public Class AlertScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Each alert gets its own escalation group, notify group and Alarm event. MaxValue starts
        ''' at 5, so the later values 300, 7 and 42 can only come from the dialog's save.
        ''' </summary>
        Private Function SavedAlert(name As String, type As NMApp.AlertTypes) As Alert
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = name & " steps"})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = name & " group"})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = name, .EventType = NMApp.service.EventTypes.Alarm, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng})
            ' The explicit Saved(Of Alert) makes the result typed as Alert for the callers.
            Return Saved(Of Alert)(Alert.DB, New Alert With {.NotifyEvent_Parent = ne, .AlertType = type, .MaxValue = 5})
        End Function

        ''' <summary>
        ''' Focuses the grid row whose key matches the alert, clicks barEdit, and passes the dialog
        ''' that appears to edit. It returns that dialog's type, so callers can check which editor
        ''' the alert's type opened.
        ''' </summary>
        Private Function EditInList(a As Alert, edit As Action(Of Form)) As Type
            Dim f = Open(Of SelbeNor.frmAlertsNew)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            ' First throws if the alert is not among the grid's rows.
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), Alert).PrimaryKey) = CInt(a.PrimaryKey))
            ' Pump processes pending messages so the focused row is in place before Edit reads it.
            Pump()
            Dim shown As Type = Nothing
            Answering(Sub() Click(f, "barEdit"), Sub(d)
                                                      shown = d.GetType
                                                      edit(d)
                                                  End Sub)
            Return shown
        End Function

        <Fact>
        Public Sub Alerts_EditOpensTheDialogOfTheAlertType_WhichSavesTheAlert()
            Dim avg = SavedAlert("Slow service", NMApp.AlertTypes.Average_Call_Times)
            Dim shown = EditInList(avg, Sub(d)
                                            ' The dialog keeps the alert it edits in its member
                                            ' named "Alert", and the new value is set on that
                                            ' object.
                                            Ctl(Of Alert)(d, "Alert").MaxValue = 300
                                            Click(d, "barSave")
                                        End Sub)
            Assert.Equal(GetType(SelbeNor.frmAverageCalltimes), shown)
            ' The value is read back from the database, so the test checks the saved row and not
            ' only the object in memory.
            Assert.Equal(300, CType(Alert.DB.GetOneByPk(avg.PrimaryKey), Alert).MaxValue)

            ' A type without a dialog of its own gets the general alert editor.
            Dim birthday = SavedAlert("Birthday", NMApp.AlertTypes.Birthday)
            shown = EditInList(birthday, Sub(d)
                                             Ctl(Of Alert)(d, "Alert").MaxValue = 7
                                             Click(d, "barSave")
                                         End Sub)
            ' Birthday is the case with no dialog of its own, so it must open frmAlertEdit.
            Assert.Equal(GetType(SelbeNor.frmAlertEdit), shown)
            Assert.Equal(7, CType(Alert.DB.GetOneByPk(birthday.PrimaryKey), Alert).MaxValue)
        End Sub
        ''' <summary>
        ''' Each row pairs an alert type with the class name of its dialog. The name is checked with
        ''' the "SelbeNor." namespace in front.
        ''' </summary>
        <Theory>
        <InlineData(NMApp.AlertTypes.NotInSafeQueue, "frmQueueLimitEdit")>
        <InlineData(NMApp.AlertTypes.PersonsOfInterest, "frmPersonsOfInterest")>
        <InlineData(NMApp.AlertTypes.TierFIrstCallsNotReadCard, "frmTierFirstCard")>
        <InlineData(NMApp.AlertTypes.SensorAlarm, "frmSensorAlarm")>
        <InlineData(NMApp.AlertTypes.TimeatMachine, "frmTimeatMachineAlert")>
        Public Sub Alerts_EachTypesOwnDialogSavesTheEditedAlert(type As NMApp.AlertTypes, dialog As String)
            ' SiteData.Tag in the name keeps the alerts of each theory row apart.
            Dim a = SavedAlert("Alert " & SiteData.Tag, type)
            Dim failed As Exception = Nothing
            Dim shown = EditInList(a, Sub(d)
                                          ' Exceptions are caught inside the handler and kept in
                                          ' failed, so the dialog is still closed and the error is
                                          ' asserted after Answering returns.
                                          Try
                                              ' Single requires the dialog's binding source to
                                              ' hold exactly one alert, the one being edited.
                                              Rows(Of Alert)(d, "AlertBindingSource").Single().MaxValue = 42
                                              Click(d, "barSave")
                                          Catch ex As Exception
                                              failed = ex
                                          End Try
                                          ' Closes the dialog if the save or an exception left it
                                          ' open, so Answering can return.
                                          If d.Visible Then d.Close()
                                      End Sub)
            Assert.Null(failed)
            Assert.Equal("SelbeNor." & dialog, shown.FullName)
            Assert.Equal(42, CType(Alert.DB.GetOneByPk(a.PrimaryKey), Alert).MaxValue)
        End Sub

        <Theory>
        <InlineData(NMApp.AlertTypes.CountMe, "frmCountMeAlert")>
        <InlineData(NMApp.AlertTypes.BaseUnitAlarm, "frmBaseUnitAlarm")>
        Public Sub Alerts_ADialogSavesThePromptDelayDefault_ForAStoredZero(type As NMApp.AlertTypes, dialog As String)
            Dim a = SavedAlert("Alert " & SiteData.Tag, type)
            ' SavedAlert never sets PromptDelayInMinutes, which is the stored zero in the test's
            ' name. Saving without any change must write 10. Here the dialog is compared by its
            ' short Name.
            Assert.Equal(dialog, EditInList(a, Sub(d) Click(d, "barSave")).Name)
            Assert.Equal(10, CType(Alert.DB.GetOneByPk(a.PrimaryKey), Alert).PromptDelayInMinutes)
        End Sub

        <Fact>
        Public Sub Alerts_AddGivesTheNewAlertItsOwnAlarmEvent_AndDeleteRemovesIt()
            Dim f = Open(Of SelbeNor.frmAlertsNew)()
            Dim before = Rows(Of Alert)(f, "AlertBindingSource").Count
            Click(f, "BarAdd")
            Dim added = Rows(Of Alert)(f, "AlertBindingSource")
            Assert.Equal(before + 1, added.Count)
            ' Add appends a row, and the new row's alert must already have an event of type Alarm.
            Assert.Equal(NMApp.service.EventTypes.Alarm, added.Last.NotifyEvent_Parent.EventType)

            ' The alert is saved while the first form is open. Reopening the form makes its list
            ' load the new row.
            Dim a = SavedAlert("Old alert " & SiteData.Tag, NMApp.AlertTypes.Birthday)
            f.Close()
            f = Open(Of SelbeNor.frmAlertsNew)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), Alert).PrimaryKey) = CInt(a.PrimaryKey))
            Pump()
            ' Delete asks for confirmation. The answer is Yes, after which the row must be gone
            ' from the database and from the binding source.
            Answering(Sub() Click(f, "BarDelete"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"))
            Assert.Null(Alert.DB.GetOneByPk(a.PrimaryKey))
            Assert.False(HasRow(f, "AlertBindingSource", a))
        End Sub
    End Class

End Namespace
