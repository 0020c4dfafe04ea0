Imports DAL.OBJ
Imports NMLogic.Users
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Dialogs other screens open: the user import's fixed variables, the close-call cancel editor
    ''' and its definitions, the alert editors, custom column mappings, choosing a connection,
    ''' restoring a notification file and the IM connection editor.
    ''' </summary>
    <Collection("DAL database")>
    Public Class DialogScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Reuses CalendarScreenTests.Enter as a delegate. It is called with a form, a control name
        ''' and the value to enter.
        ''' </summary>
        Private Shared ReadOnly Enter As Action(Of Object, String, Object) = AddressOf CalendarScreenTests.Enter

        <Fact>
        Public Sub ImportVariables_SaveKeepsTheNameFormatAndTheGroupMatches()
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Bar staff " & SiteData.Tag})
            ' The fixed field data starts with one match "OLD" for the group and is installed as
            ' the importer's data. The dialog is then given that same object to edit.
            Dim ff As New Importer.FixedFieldData
            ff.UGMatchList.Add(New Importer.UserGroupMatch With {.GroupIdentifier = "OLD", .UserGroupPk = CInt(ug.PrimaryKey)})
            Importer.Inst.AllData.FF = ff
            ' User import > "Fixed Variables" opens the editor on the importer's fixed fields.
            Dim d = Show(New SelbeNor.frmImportVariables(Importer.Inst.AllData.FF))
            Enter(d, "FullNameFormatLookUpEdit", Importer.FullNameFormat.Last_Other_First)
            Click(d, "BarAddgroup")
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(d, "GridView1")
            ' The added row is the one whose GroupIdentifier is blank. Rows that return Nothing
            ' are skipped before the cast.
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) gv.GetRow(i) IsNot Nothing AndAlso CType(gv.GetRow(i), Importer.UserGroupMatch).GroupIdentifier = "")
            gv.SetRowCellValue(h, gv.Columns("GroupIdentifier"), "BAR")
            ' Setting the group object on the row must also fill UserGroupPk, as the last
            ' assertion checks.
            gv.SetRowCellValue(h, gv.Columns("UserGroup_Parent"), ug)
            Click(d, "BarSave")

            ' After saving, the importer's data keeps the old match first and the new one second,
            ' both pointing at the same group.
            Dim kept = Importer.Inst.AllData.FF
            Assert.Equal(Importer.FullNameFormat.Last_Other_First, kept.FullNameFormat)
            Assert.Equal({"OLD", "BAR"}, kept.UGMatchList.Select(Function(m) m.GroupIdentifier).ToArray)
            Assert.Equal({CInt(ug.PrimaryKey), CInt(ug.PrimaryKey)}, kept.UGMatchList.Select(Function(m) m.UserGroupPk).ToArray)
        End Sub

        <Fact>
        Public Sub CallDetails_DataAuditWritesTheCallsOfThePeriodToAFile()
            ' One call falls inside the one-day report period and one falls three days before it,
            ' so the audit must count only the first.
            Dim day = New Date(2031, 3, 4)
            ' The hours 9, 9.1 and 9.5 place receipt at 09:00, notification at 09:06 and
            ' finalising at 09:30.
            Saved(MessageData.DB, New MessageData With {.Time_Received = day.AddHours(9), .Time_Notified = day.AddHours(9.1), .TimeFinalised = day.AddHours(9.5), .MemberName = "Audit in"})
            Saved(MessageData.DB, New MessageData With {.Time_Received = day.AddDays(-3), .TimeFinalised = day.AddDays(-3).AddHours(1), .MemberName = "Audit before"})
            Dim f = Open(Of SelbeNor.frmCallDetailsReport)()
            ' The report start and end are set on the date control's own bound object, which the
            ' report reads.
            Dim se = CType(Ctl(Of BindingSource)(Ctl(Of Object)(f, "DevdateControl1"), "StartEndTimesBindingSource").DataSource, DevReports.DevStartEndDates)
            se.ReportStart = day
            se.ReportEnd = day.AddDays(1)
            ' Audit files that already exist are listed first, so the new file can be found as the
            ' difference. Single fails when there is not exactly one new file.
            Dim before = IO.Directory.GetFiles(IO.Path.GetTempPath(), "CallDataAudit_*.txt")
            ' Last takes the final bar item with this caption if more than one exists.
            Dim audit = Ctl(Of DevExpress.XtraBars.BarManager)(f, "BarManager1").Items.Cast(Of DevExpress.XtraBars.BarItem).Last(Function(i) i.Caption = "Data Audit")
            ' The audit opens its file where it can (not under Mono here) and shows its summary.
            Dim said As String = Nothing
            Answering(Sub() audit.PerformClick(), Sub(d)
                                                      ' The message box text is read from its private
                                                      ' field, in the same way as MsgText in
                                                      ' DialogEditorTests.
                                                      said = CStr(d.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(d))
                                                      CalviLioTests.DialogAnswer.Click(d, "OK")
                                                  End Sub)
            Dim written = IO.Directory.GetFiles(IO.Path.GetTempPath(), "CallDataAudit_*.txt").Except(before).Single
            Dim text = IO.File.ReadAllText(written)
            IO.File.Delete(written)
            ' Both the text file and the CSV file with the same name are removed.
            IO.File.Delete(IO.Path.ChangeExtension(written, ".csv"))
            ' The trailing space keeps "Calls: 10" or more from matching.
            Assert.Contains("Calls: 1 ", text)
            Assert.Contains("Saved to: " & written, said)
            Assert.Contains("Received:   2031-03-04 09:00:00", text)
            ' The only call in range is reported with outcome SERVED.
            Assert.Contains("Outcome: SERVED", text)
        End Sub

        <Fact>
        Public Sub CloseCallCancels_EditSavesTheCancelAndTheDefinitionsAddedFromIt()
            Dim c = Saved(CMCancel.DB, New CMCancel With {.SName = "Jackpot " & SiteData.Tag, .CancelType = CMCancel.CancelTypes.All_Machines})
            Dim f = Open(Of SelbeNor.frmCMCancels)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), CMCancel).PrimaryKey) = CInt(c.PrimaryKey))
            Pump()
            Click(f, "BarEdit")
            ' Edit opens the edit form without blocking, so the form is found among the open
            ' forms. Single requires exactly one.
            Dim d = Show(Application.OpenForms.OfType(Of SelbeNor.frmCMCancelEdit).Single)
            Dim name = "Hand pay " & SiteData.Tag
            Enter(d, "SNameTextEdit", name)
            ' In the definitions dialog a row is added, found through IsNew, named and the dialog
            ' closed. The definition is expected to be saved against the cancel when the cancel is
            ' saved.
            Answering(Sub() Click(d, "BarDefinitions"),
                      Sub(defs)
                          Click(defs, "BarAdd")
                          Dim dv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(defs, "GridView1")
                          Dim h = Enumerable.Range(0, dv.RowCount).First(Function(i) dv.GetRow(i) IsNot Nothing AndAlso CType(dv.GetRow(i), Definition).IsNew)
                          dv.FocusedRowHandle = h
                          dv.SetRowCellValue(h, dv.Columns("DefName"), "Paid by hand")
                          defs.Close()
                      End Sub)
            Click(d, "BarSave")
            Assert.Equal(name, CMCancel.DB.GetOneByPk(c.PrimaryKey).SName)
            ' Exactly one definition must belong to this cancel. It is deleted before the
            ' assertions so a failure leaves nothing behind.
            Dim def = Definition.DB.ZGetFromCancelParent(c).Single
            Definition.DB.Delete(def)
            Assert.Equal("Paid by hand", def.DefName)
        End Sub

        ''' <summary>The Count Me and base-unit alerts get their own editors from the alert list's Edit.</summary>
        <Theory>
        <InlineData(NMApp.AlertTypes.CountMe, "frmCountMeAlert", "PromptCountSpinEdit", "PromptCount")>
        <InlineData(NMApp.AlertTypes.BaseUnitAlarm, "frmBaseUnitAlarm", "PromptDelayInMinutesTextEdit", "PromptDelayInMinutes")>
        Public Sub AlertEditors_EditOfTheAlertTypeSavesTheAlert(type As NMApp.AlertTypes, editor As String, field As String, prop As String)
            ' The names include the editor's name, so each theory case gets its own groups and
            ' event.
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = editor & " steps " & SiteData.Tag})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = editor & " group " & SiteData.Tag})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = editor, .EventType = NMApp.service.EventTypes.Alarm, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng})
            ' PromptDelayInMinutes 5 and PromptCount 1 give both editors a known start value other
            ' than 12.
            Dim a = Saved(Of Alert)(Alert.DB, New Alert With {.NotifyEvent_Parent = ne, .AlertType = type, .PromptDelayInMinutes = 5, .PromptCount = 1})
            Dim f = Open(Of SelbeNor.frmAlertsNew)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), Alert).PrimaryKey) = CInt(a.PrimaryKey))
            Pump()
            Dim shown As String = Nothing, name As String = Nothing
            Answering(Sub() Click(f, "barEdit"),
                      Sub(d)
                          shown = d.GetType.Name
                          name = CStr(Ctl(Of DevExpress.XtraEditors.TextEdit)(d, "AlertNameTextEdit").EditValue)
                          ' The value is passed as Decimal 12. It is read back by property name
                          ' with CallByName and compared as Integer.
                          Enter(d, field, 12D)
                          Click(d, "barSave")
                      End Sub)
            Assert.Equal(editor, shown)
            ' The editor shows the alert's name.
            Assert.Equal(editor, name)
            Assert.Equal(12, CInt(CallByName(Alert.DB.GetOneByPk(a.PrimaryKey), prop, CallType.Get)))
        End Sub

        <Fact>
        Public Sub BreakBases_AnEditedCellIsSaved()
            Dim b = Saved(Break.DB, New Break With {.BreakName = "Dinner", .BreakTimeSeconds = 1800})
            Dim f = Open(Of SelbeNor.frmBreakBases)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            ' The break's row is found by primary key, and the name cell is edited with no save
            ' click. The database must still show the new name.
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), Break).PrimaryKey) = CInt(b.PrimaryKey))
            gv.FocusedRowHandle = h
            gv.SetRowCellValue(h, gv.Columns("BreakName"), "Supper")
            Assert.Equal("Supper", Break.DB.GetOneByPk(b.PrimaryKey).BreakName)
        End Sub

        <Fact>
        Public Sub CustomColumnsMapping_AMappingAddedToTheFocusedColumnIsSaved()
            Dim n = Saved(CustomColName.DB, New CustomColName With {.ColumnName = "Tier " & SiteData.Tag, .CustomNum = 2})
            Dim f = Open(Of SelbeNor.frmCustomColumnsmapping)()
            Dim gc = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvCustomColName")
            Dim h = Enumerable.Range(0, gc.RowCount).First(Function(i) CInt(CType(gc.GetRow(i), CustomColName).PrimaryKey) = CInt(n.PrimaryKey))
            ' Focus is first moved to a different row (1 if the target is row 0, otherwise 0) and
            ' then back to the target. The focus change then happens for the target row even when
            ' it started focused. This needs at least two rows.
            gc.FocusedRowHandle = If(h = 0, 1, 0)
            Pump()
            gc.FocusedRowHandle = h
            Pump()
            Click(f, "BarAddCustomMapping")
            Dim gm = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvCustomMapping")
            ' The new mapping row is found through IsNew and filled with an identifier and a
            ' display value.
            Dim m = Enumerable.Range(0, gm.RowCount).First(Function(i) gm.GetRow(i) IsNot Nothing AndAlso CType(gm.GetRow(i), CustomMapping).IsNew)
            gm.FocusedRowHandle = m
            gm.SetRowCellValue(m, gm.Columns("CustomIdentifier"), "P")
            gm.SetRowCellValue(m, gm.Columns("DisplayValue"), "Platinum")
            ' The mapping must be saved under the focused column, and exactly one must exist. It
            ' is deleted before the assertions.
            Dim back = CustomMapping.DB.GetFromColumn(n).Single
            CustomMapping.DB.Delete(back)
            Assert.Equal("P", back.CustomIdentifier)
            Assert.Equal("Platinum", back.DisplayValue)
        End Sub

        <Fact>
        Public Sub ChooseConnection_ListsTheTargetsConnectionsButTheExcludedType_AndReturnsTheChosenOne()
            ' Both connections target MapItem, but the second has the excluded TagInterface type,
            ' so only the first may be listed.
            Dim pick = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Feed " & SiteData.Tag, .Target = NMApp.ConnectionTargets.MapItem, .ConnectionType = NMApp.ConnectionType.Database})
            Dim other = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Tags " & SiteData.Tag, .Target = NMApp.ConnectionTargets.MapItem, .ConnectionType = NMApp.ConnectionType.TagInterface})
            Dim d = Show(New SelbeNor.frmChooseConnection(NMApp.ConnectionTargets.MapItem, NMApp.ConnectionType.TagInterface))
            Assert.True(HasRow(d, "NMConnectionBindingSource", pick))
            Assert.False(HasRow(d, "NMConnectionBindingSource", other))
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(d, "GridView1")
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), NMConnection).PrimaryKey) = CInt(pick.PrimaryKey))
            Click(d, "BarSave")
            Assert.Equal(DialogResult.OK, d.DialogResult)
            ' The dialog's Nmconnection must be the focused connection once Save returns OK.
            Assert.Equal(CInt(pick.PrimaryKey), CInt(d.Nmconnection.PrimaryKey))
        End Sub

        <Fact>
        Public Sub Desrialise_RestoresTheChosenNotificationFile()
            SiteData.Site()
            Dim ne = New NotifyEvent With {.NotName = "Restore " & SiteData.Tag, .Identifier = "R" & SiteData.Tag}
            Dim name = "restore" & SiteData.Tag
            Dim ser As New NMLogic.NESerialiser
            ' The list is serialised under a name unique to this run, and the restore dialog for
            ' NotifyEvent lists that name for selection.
            ser.Serialise(New List(Of NotifyEvent) From {ne}, name)
            Dim d = Show(New SelbeNor.frmDesrialise(GetType(NotifyEvent)))
            Dim lb = Ctl(Of ListBox)(d, "ListBox1")
            lb.SelectedItem = name
            Answering(Sub() Click(d, "BarSave"), Sub(m) CalviLioTests.DialogAnswer.Click(m, "OK"))
            Assert.Equal(DialogResult.OK, d.DialogResult)
            ' SerialLst holds the restored events: exactly one, with the original name.
            Assert.Equal({ne.NotName}, d.SerialLst.Cast(Of NotifyEvent).Select(Function(x) x.NotName).ToArray)
        End Sub

        <Fact>
        Public Sub IMConnectionEdit_SavesTheSettingsAndTheirConnection()
            Dim con = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Chat " & SiteData.Tag})
            Dim d = Show(New SelbeNor.frmIMConnectionEdit(con))
            Enter(d, "HostNameTextEdit", "im.venue.example")
            Enter(d, "UserNameTextEdit", "desk")
            Enter(d, "IPAddressTextEdit", "127.0.0.1")
            Click(d, "barSave")
            Assert.Equal(DialogResult.OK, d.DialogResult)
            ' The settings are saved as a record tied to the connection and are deleted before the
            ' assertions.
            Dim back = IMSettings.DB.GetOneFromConParent(con)
            IMSettings.DB.Delete(back)
            Assert.Equal("im.venue.example", back.HostName)
            Assert.Equal("desk", back.UserName)
            Dim c = NMConnection.DB.GetOneByPk(con.PrimaryKey)
            Assert.Equal("127.0.0.1", c.IPAddress)
            ' The test never enters a port, yet the saved connection's RemotePort must be 5222.
            Assert.Equal(5222, c.RemotePort)
        End Sub

    End Class

End Namespace
