Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The A–L grid screens that save as a cell is edited: machine series, analog sensors, coaster
    ''' pagers, compliance behaviour and assessment types, DECT extensions. A cell typed into the grid
    ''' reaches the table.
    ''' </summary>
    <Collection("DAL database")>
    Public Class GridEditScreenTests
        Inherits ScreenTestBase

        <Theory>
        <InlineData("frmAllSequences", "SequenceName", "Bank B")>
        <InlineData("frmAnaSensorConfig", "SensorPrefix", "C")>
        <InlineData("frmCoasterPagers", "PagerName", "Table 9")>
        <InlineData("frmCompAssessmentTypes", "SName", "Written")>
        <InlineData("FrmCompBehaviors", "TypeName", "Attire")>
        <InlineData("frmDectExtensions", "DeviceName", "Ext 305")>
        Public Sub GridScreen_AnEditedCellIsSaved(screen As String, column As String, value As String)
            ' row is the record the screen must show; each case saves one with the parents its
            ' table requires.
            Dim row As GPI.IPK
            Select Case screen
                Case "frmAllSequences"
                    row = Saved(ZoneSequence.DB, New ZoneSequence With {.SequenceName = "Bank A", .StartNumber = 100, .EndNumber = 120, .Zone_Parent = SiteData.NewZone()})
                Case "frmAnaSensorConfig"
                    ' An analog sensor needs a base unit on an Analog connection and a sensor
                    ' category.
                    Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Sensor hub", .Target = NMApp.ConnectionTargets.Analog})
                    Dim u = Saved(SensorBaseUnit.DB, New SensorBaseUnit With {.UnitName = "Cellar", .NMConnection_Parent = c})
                    Dim cat = Saved(SensorCategory.DB, New SensorCategory With {.DisplayName = "Temperature"})
                    row = Saved(AnaSensor.DB, New AnaSensor With {.SensorPrefix = "T", .SIndex = 1, .ConIndex = 1, .SensorBaseUnit_Parent = u, .SensorCategory_Parent = cat})
                Case "frmCoasterPagers"
                    Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Coaster base", .Target = NMApp.ConnectionTargets.CoasterNET})
                    row = Saved(CoasterPager.DB, New CoasterPager With {.PagerName = "Table 4", .PagerAddress = "4", .NMConnection_Parent = c, .Zone_Parent = SiteData.NewZone()})
                Case "frmCompAssessmentTypes"
                    row = Saved(CompAssesmentType.DB, New CompAssesmentType With {.SName = "Visual"})
                Case "FrmCompBehaviors"
                    row = Saved(CompBehaviourType.DB, New CompBehaviourType With {.TypeName = "Conduct"})
                ' Reached for frmDectExtensions: a DECT service device.
                Case Else
                    row = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Ext 201", .DeviceType = NMApp.DeviceTypes.Dect, .DeviceAddress = "201"})
            End Select
            ' The form is made by name from the assembly that holds frmMain; GetType with True
            ' throws when no type has that name, so a misspelt screen fails at once.
            Dim f = Show(CType(Activator.CreateInstance(GetType(SelbeNor.frmMain).Assembly.GetType("SelbeNor." & screen, True)), Form))
            ' The behaviour types grid sits in a user control of the compliance screen.
            Dim host As Object = If(screen = "FrmCompBehaviors", Ctl(Of Object)(f, "UCCompBehaviourTypes1"), f)
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(host, "GridView1")
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), GPI.IPK).PrimaryKey) = CInt(row.PrimaryKey))
            gv.FocusedRowHandle = h
            Pump()
            ' Setting the cell and pumping is all it takes; no save is clicked.
            gv.SetRowCellValue(h, gv.Columns(column), value)
            Pump()
            ' CObj makes the DB call late-bound, so it resolves on the row's own type and reads
            ' back from whichever table this case used.
            Dim back As Object = CObj(row).DB.GetOneByPk(row.PrimaryKey)
            ' CallByName reads the property named by the column from the read-back row, e.g.
            ' PagerName for frmCoasterPagers.
            Assert.Equal(value, CStr(CallByName(back, column, CallType.Get)))
        End Sub

        <Fact>
        Public Sub ComplianceBehaviours_TheFocusedTypeListsItsBehaviours_WhoseEditsAreSaved()
            ' Two types, each with one behaviour, show that the list follows the focused type.
            Dim t1 = Saved(CompBehaviourType.DB, New CompBehaviourType With {.TypeName = "Conduct " & SiteData.Tag})
            Dim t2 = Saved(CompBehaviourType.DB, New CompBehaviourType With {.TypeName = "Dress " & SiteData.Tag})
            Dim b1 = Saved(CompBehaviour.DB, New CompBehaviour With {.SName = "Shouting", .CompBehaviourType_Parent = t1})
            Dim b2 = Saved(CompBehaviour.DB, New CompBehaviour With {.SName = "No tie", .CompBehaviourType_Parent = t2})
            Dim f = Open(Of SelbeNor.FrmCompBehaviors)()
            Dim gvTypes = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(Ctl(Of Object)(f, "UCCompBehaviourTypes1"), "GridView1")
            Dim h = Enumerable.Range(0, gvTypes.RowCount).First(Function(i) CInt(CType(gvTypes.GetRow(i), GPI.IPK).PrimaryKey) = CInt(t2.PrimaryKey))
            ' Focus first moves to another row, so focusing h is a change that reloads the
            ' behaviours list.
            gvTypes.FocusedRowHandle = If(h = 0, 1, 0)
            Pump()
            gvTypes.FocusedRowHandle = h
            Pump()
            Dim uc = Ctl(Of Object)(f, "UcBehaviours1")
            Dim shown = Rows(Of CompBehaviour)(uc, "CompBehaviourBindingSource")
            ' Only b2, the behaviour of the focused type t2, is listed.
            Assert.Equal({CInt(b2.PrimaryKey)}, shown.Select(Function(b) CInt(b.PrimaryKey)).ToArray())

            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(uc, "GridView1")
            ' Row 0 is b2, the only behaviour shown.
            gv.FocusedRowHandle = 0
            Pump()
            gv.SetRowCellValue(0, gv.Columns("SName"), "Untucked shirt")
            Pump()
            Assert.Equal("Untucked shirt", CompBehaviour.DB.GetOneByPk(b2.PrimaryKey).SName)
        End Sub

        <Fact>
        Public Sub AnalogSensors_CloneSavesACopyOnTheNextIndexes()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Sensor hub", .Target = NMApp.ConnectionTargets.Analog})
            Dim u = Saved(SensorBaseUnit.DB, New SensorBaseUnit With {.UnitName = "Cellar", .NMConnection_Parent = c})
            Dim cat = Saved(SensorCategory.DB, New SensorCategory With {.DisplayName = "Temperature"})
            ' The original sits on indexes 1 and 1.
            Dim s = Saved(AnaSensor.DB, New AnaSensor With {.SensorPrefix = "T", .SIndex = 1, .ConIndex = 1, .SensorBaseUnit_Parent = u, .SensorCategory_Parent = cat})
            Dim f = Open(Of SelbeNor.frmAnaSensorConfig)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), AnaSensor).PrimaryKey) = CInt(s.PrimaryKey))
            Pump()
            Click(f, "barclone")
            ' The copy is the one sensor on unit u other than the original; Single fails if the
            ' clone saved none or several.
            Dim copy = AnaSensor.DB.Getall.Single(Function(a) a.SensorBaseUnit_Parent IsNot Nothing AndAlso CInt(a.SensorBaseUnit_Parent.PrimaryKey) = CInt(u.PrimaryKey) AndAlso CInt(a.PrimaryKey) <> CInt(s.PrimaryKey))
            ' Deleted before the asserts, which use the copy already read.
            AnaSensor.DB.Delete(copy)
            ' Both indexes move to the next value: 1 becomes 2.
            Assert.Equal(2, CInt(copy.SIndex))
            Assert.Equal(2, CInt(copy.ConIndex))
        End Sub

    End Class

End Namespace
