Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Members > "Members" (add and edit in frmCustomerEdit, and the stand-alone frmCustomerAdd),
    ''' the persons-of-interest alert editor, and Compliance > "Cameras".
    ''' </summary>
    <Collection("DAL database")>
    Public Class CustomerScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Values are typed into editors through CalendarScreenTests.Enter.
        ''' </summary>
        Private Shared ReadOnly Enter As Action(Of Object, String, Object) = AddressOf CalendarScreenTests.Enter

        ''' <summary>
        ''' Loads the single member with the given id from all customers. Single fails if the save
        ''' left no such member or more than one.
        ''' </summary>
        Private Function Member(memberId As String) As Customer
            Dim c = CType(Customer.DB.Getall(), IEnumerable).Cast(Of Customer).Single(Function(x) x.MemberId = memberId)
            ' The member settings are set before the caller reads fields such as FirstNameDec.
            c.SetMemsettings(MemberSetting.DB.GetSettings())
            Saved(Customer.DB, c)
            Return c
        End Function

        <Fact>
        Public Sub Members_AddAndEditSaveTheMember()
            ' The member group is made for this test, so choosing it in the lookup can be checked
            ' by primary key.
            Dim tier = Saved(MemberGroup.DB, New MemberGroup With {.DisplayName = "Gold " & SiteData.Tag})
            Dim id = "M" & SiteData.Tag
            Dim f = Open(Of SelbeNor.frmCustomers)()
            Answering(Sub() Click(f, "BarAdd"),
                      Sub(d)
                          Enter(d, "MemberIdTextEdit", id)
                          Enter(d, "FirstNameTextEdit", "Ann")
                          Enter(d, "LastNameTextEdit", "Lee")
                          ' The tier object itself is entered into the group lookup.
                          Enter(d, "MemberGroup_ParentLookUpEdit", tier)
                          Click(d, "BarSave")
                      End Sub)
            Dim c = Member(id)
            Assert.Equal("Ann", c.FirstNameDec)
            Assert.Equal(CInt(tier.PrimaryKey), CInt(c.MemberGroup_Parent.PrimaryKey))
            ' The new member must also appear in the screen's own list, not only in the database.
            Assert.Contains(Rows(Of Customer)(f, "CustomerBindingSource"), Function(r) r.MemberId = id)

            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) CType(gv.GetRow(i), Customer).MemberId = id)
            ' Focus moves to another row and back, so the member's row is freshly focused before
            ' Edit. When the member is on row 0, row 1 serves as the other row.
            gv.FocusedRowHandle = If(h = 0, 1, 0)
            Pump()
            gv.FocusedRowHandle = h
            Pump()
            ' Edit asks for a login at the Busines level first.
            Answering(Sub() Click(f, "barEdit"),
                      Sub(d)
                          ' This handler takes either the sign-in or, when none is asked for, the
                          ' editor. The next handler covers the editor that opens after a sign-in.
                          If Not TypeOf d Is SelbeNor.frmCustomerEdit Then SignIn(d) : Return
                          Enter(d, "FirstNameTextEdit", "Anna")
                          Click(d, "BarSave")
                      End Sub,
                      Sub(d)
                          Enter(d, "FirstNameTextEdit", "Anna")
                          Click(d, "BarSave")
                      End Sub)
            ' Read back from the database, the first name must be the edited one.
            Assert.Equal("Anna", Member(id).FirstNameDec)
        End Sub

        <Fact>
        Public Sub CustomerAdd_SavesTheNewMember()
            Dim id = "N" & SiteData.Tag
            Dim d = Open(Of SelbeNor.frmCustomerAdd)()
            Enter(d, "MemberIdTextEdit", id)
            Enter(d, "LastNameTextEdit", "Brown")
            Click(d, "BarSave")
            ' The add dialog reports success through its DialogResult.
            Assert.Equal(DialogResult.OK, d.DialogResult)
            ' GetCustEnc gives the new member's key, and the row is reloaded from the database
            ' with it.
            Dim c = Saved(Customer.DB, Customer.DB.GetOneByPk(d.GetCustEnc.PrimaryKey))
            Assert.Equal(id, c.MemberId)
            Assert.Equal("Brown", c.LastName)
        End Sub

        <Fact>
        Public Sub PersonsOfInterest_AlertEditorSavesTheChosenZones()
            Dim z = SiteData.NewZone()
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "POI steps " & SiteData.Tag})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = "POI group " & SiteData.Tag})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "POI", .EventType = NMApp.service.EventTypes.Alarm, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng})
            ' The persons-of-interest alert gets its own notify event, which has escalation and
            ' notify groups as its parents.
            Dim a = Saved(Of Alert)(Alert.DB, New Alert With {.NotifyEvent_Parent = ne, .AlertType = NMApp.AlertTypes.PersonsOfInterest})
            Dim f = Open(Of SelbeNor.frmAlertsNew)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            ' The alert's row is focused by primary key, since its place in the list is not known.
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), Alert).PrimaryKey) = CInt(a.PrimaryKey))
            Pump()
            Dim shown As Type = Nothing
            Answering(Sub() Click(f, "barEdit"),
                      Sub(d)
                          shown = d.GetType
                          ' The zone check combo takes the zone's primary key as text, and the
                          ' saved alert's ZonePKs must equal that same text.
                          Enter(d, "ZonePKCheckCombo", CStr(z.PrimaryKey))
                          Click(d, "barSave")
                      End Sub)
            ' Edit on the general alert list must open the persons-of-interest editor for this
            ' alert type.
            Assert.Equal(GetType(SelbeNor.frmPersonsOfInterest), shown)
            Assert.Equal(CStr(z.PrimaryKey), CType(Alert.DB.GetOneByPk(a.PrimaryKey), Alert).ZonePKs)
        End Sub

        <Fact>
        Public Sub FaceRecognitionCameras_EditedCellIsSaved()
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Entry"})
            ' The camera's zone parent is a BPZone that carries only the saved zone's primary key.
            Dim c = Saved(FRCamera.DB, New FRCamera With {.Identifier = "cam-" & SiteData.Tag, .SName = "Front door", .Zone_Parent = New BPZone With {.PrimaryKey = z.PrimaryKey}})
            Dim f = Open(Of SelbeNor.frmFRCameras)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), FRCamera).PrimaryKey) = CInt(c.PrimaryKey))
            gv.FocusedRowHandle = h
            Pump()
            ' No save is clicked, so the edited cell alone must reach the database.
            gv.SetRowCellValue(h, gv.Columns("SName"), "Side door")
            Assert.Equal("Side door", FRCamera.DB.GetOneByPk(c.PrimaryKey).SName)
        End Sub

    End Class

End Namespace
