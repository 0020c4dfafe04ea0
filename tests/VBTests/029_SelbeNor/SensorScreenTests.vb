Imports System.Reflection
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Sensors > Configure (base units, sensor connections, sensor categories) and the tag readers
    ''' of a tag-reader connection: each saves what it edits, under the connection it belongs to.
    ''' </summary>
    <Collection("DAL database")>
    Public Class SensorScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Reads the private instance field msgbox_text from a message form by reflection. If the
        ''' form has no such field, the ?. yields Nothing and CStr passes Nothing through, so the
        ''' caller records Nothing instead of failing here.
        ''' </summary>
        Private Shared Function MsgText(d As Form) As String
            Return CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d))
        End Function

        <Fact>
        Public Sub SensorBaseUnits_OfAConnection_ListItsUnits_AndAnAddedUnitIsSavedUnderIt()
            ' Two sensor connections are needed so the list can be shown to hold only the units of
            ' the connection the screen was opened for. The "Roof" unit under the other connection
            ' must not appear.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "S" & SiteData.Tag, .Target = NMApp.ConnectionTargets.Sensor, .IPAddress = "127.0.0.1"})
            Dim other = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "T" & SiteData.Tag, .Target = NMApp.ConnectionTargets.Sensor, .IPAddress = "127.0.0.1"})
            Dim u = Saved(SensorBaseUnit.DB, New SensorBaseUnit With {.UnitName = "Cellar", .NMConnection_Parent = c})
            Saved(SensorBaseUnit.DB, New SensorBaseUnit With {.UnitName = "Roof", .NMConnection_Parent = other})
            Dim f = Show(New SelbeNor.frmSensorBaseUnits(c))
            ' Keys are compared as Integer. The list must be exactly u's key, so any unit of the
            ' other connection would fail this.
            Assert.Equal({CInt(u.PrimaryKey)}, Rows(Of SensorBaseUnit)(f, "SensorBaseUnitBindingSource").Select(Function(x) CInt(x.PrimaryKey)))

            Click(f, "BarAdd")
            ' The new row is taken to be the last one, so the name is set on that row handle.
            f.GV.FocusedRowHandle = f.GV.RowCount - 1
            f.GV.SetRowCellValue(f.GV.FocusedRowHandle, f.GV.Columns("UnitName"), "Kitchen")
            Pump()
            ' The database is read after the edit, so the grid change must already have been
            ' written under c by the time Pump returns.
            Dim units = SensorBaseUnit.DB.GetAllFomNMcon(c)
            ' The screen created the "Kitchen" row, not Saved, so it is removed here. The
            ' assertion below uses the list already read, so this deletion does not change what it
            ' checks.
            For Each x In units.Where(Function(y) CInt(y.PrimaryKey) <> CInt(u.PrimaryKey))
                SensorBaseUnit.DB.Delete(x)
            Next
            Assert.Equal({"Cellar", "Kitchen"}, units.Select(Function(x) x.UnitName).OrderBy(Function(n) n))
        End Sub

        <Fact>
        Public Sub SensorConnection_BaseUnitTypeSavesTheConnectionAndItsUnitAtTheConnectionsAddress()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "B" & SiteData.Tag, .Target = NMApp.ConnectionTargets.Sensor,
                                                                 .SensorConnectionType = NMApp.Sensors.SensorConnectionType.Base, .IPAddress = "127.0.0.1"})
            Dim f = Show(New SelbeNor.frmSensorConnection(c))
            ' The connection is edited through the object behind the form's binding source, not
            ' through c, so the check below shows what the save wrote.
            Dim ed = CType(Ctl(Of BindingSource)(f, "NMConnectionBindingSource").DataSource, NMConnection)
            ed.IPAddress = "127.0.0.2"
            CType(Ctl(Of BindingSource)(f, "SensorBaseUnitBindingSource").DataSource, SensorBaseUnit).UnitName = "Freezer"
            Click(f, "BarSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal("127.0.0.2", NMConnection.DB.GetOneByPk(c.PrimaryKey).IPAddress)
            ' GetSensorBaseUnit finds the unit by its connection. It is deleted before the
            ' assertions so the row is removed even when one of them fails.
            Dim unit = SensorBaseUnit.DB.GetSensorBaseUnit(c)
            SensorBaseUnit.DB.Delete(unit)
            Assert.Equal("Freezer", unit.UnitName)
            Assert.Equal("127.0.0.2", unit.IPAddress)
        End Sub

        <Fact>
        Public Sub SensorCategories_AnEditIsSavedOnlyWithASensorArea()
            Dim z = Saved(Zone.DB, SiteData.NewZone())
            Dim area = Saved(ZoneSequence.DB, New ZoneSequence With {.SequenceName = "Cool room", .StartNumber = 1, .EndNumber = 5, .Zone_Parent = z})
            Dim cat = Saved(SensorCategory.DB, New SensorCategory With {.DisplayName = "Temp", .ZoneSequence_Parent = area, .ReAlarmOnAckMinutes = 60})
            ' This category has no ZoneSequence_Parent (no sensor area). It is saved with
            ' SaveObject rather than Saved, so it is deleted by hand below.
            Dim bare As New SensorCategory With {.DisplayName = "Bare"}
            SensorCategory.DB.SaveObject(bare)
            Dim f = Open(Of SelbeNor.frmSensoryCategorys)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            Dim edit = Sub(row As SensorCategory, minutes As Integer)
                           ' Grid order is not fixed, so the row index is found by primary key.
                           ' First throws if the category is not listed.
                           gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), SensorCategory).PrimaryKey) = CInt(row.PrimaryKey))
                           gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("ReAlarmOnAckMinutes"), minutes)
                           Pump()
                       End Sub
            edit(cat, 15)
            edit(bare, 15)
            ' Everything is read back before bare is deleted. cat must hold the edited 15, and
            ' bare must still hold 60, because its edit was not saved.
            Dim back = SensorCategory.DB.Getall
            SensorCategory.DB.Delete(bare)
            Assert.Equal(15, back.Single(Function(x) CInt(x.PrimaryKey) = CInt(cat.PrimaryKey)).ReAlarmOnAckMinutes)
            Assert.Equal(60, back.Single(Function(x) CInt(x.PrimaryKey) = CInt(bare.PrimaryKey)).ReAlarmOnAckMinutes)
        End Sub

        <Fact>
        Public Sub TagReaders_EditRefusesAReaderWithoutAnAddress_ThenSavesIt()
            Dim z = Saved(Zone.DB, SiteData.NewZone())
            ' A tag-interface connection is opened on the screen. The reader row below belongs to
            ' a zone, not to this connection.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Tags" & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.TagInterface, .IPAddress = "127.0.0.1"})
            Dim r = Saved(TagReader.DB, New TagReader With {.Name = "Door" & SiteData.Tag, .IPAddress = "127.0.0.1", .RemotePort = 4001, .Zone_Parent = z})
            Dim f = Show(New SelbeNor.frmTagReaders(c))
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), TagReader).PrimaryKey) = CInt(r.PrimaryKey))
            Pump()
            Dim said As New List(Of String)
            Answering(Sub() Click(f, "BarEdit"),
                      Sub(d)
                          Dim bs = Ctl(Of BindingSource)(d, "tagereaderBindingSource")
                          Dim ed = CType(bs.DataSource, TagReader)
                          ' An empty address is what the save must refuse. The port change rides
                          ' along so the final save can be shown to keep it.
                          ed.IPAddress = ""
                          ed.RemotePort = 4002
                          ' ResetBindings(False) makes the bound controls reread the edited
                          ' object, so the dialog's controls show the new values before barEdit is
                          ' clicked.
                          bs.ResetBindings(False)
                          ' The nested Answering catches the message the refused save raises,
                          ' records its text and dismisses it with OK.
                          Answering(Sub() Click(d, "barEdit"), Sub(m)
                                                                   said.Add(MsgText(m))
                                                                   CalviLioTests.DialogAnswer.Click(m, "OK")
                                                               End Sub)
                          ed.IPAddress = "127.0.0.9"
                          bs.ResetBindings(False)
                          ' With a valid address, this third click saves. No second message is
                          ' expected.
                          Click(d, "barEdit")
                      End Sub)
            ' Exactly one message: only the blank-address attempt was refused.
            Assert.Equal({"Please enter an IP Address"}, said)
            Dim back = TagReader.DB.GetOneByPk(r.PrimaryKey)
            Assert.Equal("127.0.0.9", back.IPAddress)
            ' 4002 was set before the refusal. It is saved together with the later address, so the
            ' refused attempt did not drop the edit.
            Assert.Equal(4002, back.RemotePort)
        End Sub

        <Fact>
        Public Sub SensorReports_InEditModeSaveWritesTheChoicesBackToTheScheduledReport()
            Dim cat = Saved(SensorCategory.DB, New SensorCategory With {.DisplayName = "Temp" & SiteData.Tag})
            Dim s = Saved(AnaSensor.DB, New AnaSensor With {.SensorName = "Probe" & SiteData.Tag, .SensorCategory_Parent = cat})
            ' TierInts holds the sensor's key as text. ShowDetails starts False so the check box
            ' change can be seen.
            Dim ri As New ReportInfo With {.ReportType = NMApp.Reports.ReportTypes.Sensor, .TierInts = CStr(s.PrimaryKey), .ShowDetails = False}
            Dim f = Show(New SelbeNor.frmSensorReports(ri))
            Ctl(Of DevExpress.XtraEditors.CheckEdit)(f, "chkShowData").Checked = True
            Click(f, "barSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            ' The save writes into the same ReportInfo instance handed to the form. Nothing is
            ' read back from the database.
            Assert.True(ri.ShowDetails)
            Assert.Equal(CStr(s.PrimaryKey), ri.TierInts)
        End Sub

        <Fact>
        Public Sub SensorReports_EmailSchedulesTheChoicesOnScreen()
            Dim cat = Saved(SensorCategory.DB, New SensorCategory With {.DisplayName = "Temp" & SiteData.Tag})
            Dim s = Saved(AnaSensor.DB, New AnaSensor With {.SensorName = "Probe" & SiteData.Tag, .SensorCategory_Parent = cat})
            Dim ri As New ReportInfo With {.ReportType = NMApp.Reports.ReportTypes.Sensor, .TierInts = CStr(s.PrimaryKey), .ShowDetails = False}
            Dim f = Show(New SelbeNor.frmSensorReports(ri))
            Ctl(Of DevExpress.XtraEditors.CheckEdit)(f, "chkShowData").Checked = True
            ' If the email button opened no form, this stays Nothing and the final line throws
            ' instead of failing an assertion.
            Dim scheduled As ReportInfo = Nothing
            Answering(Sub() Click(f, "BarEmail"), Sub(d)
                                                      ' The schedule form's binding source holds the
                                                      ' ReportInfo it would schedule. Its ShowDetails must
                                                      ' reflect the check box set on the report screen.
                                                      scheduled = CType(Ctl(Of BindingSource)(d, "ReportInfoBindingSource").DataSource, ReportInfo)
                                                      d.Close()
                                                  End Sub)
            Assert.True(scheduled.ShowDetails)
        End Sub

    End Class

End Namespace
