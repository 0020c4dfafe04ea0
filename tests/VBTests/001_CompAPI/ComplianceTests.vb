Imports System.IO
Imports CompAPI
Imports Xunit

Namespace CompAPITests

    ''' <summary>
    ''' The compliance entry points: AssessmentComplete (CompIncidents, CompIncPersons, CompImages
    ''' and the photo file) and the lookups on behaviours, members, machines, locations and alerts.
    ''' </summary>
    <Collection("CompAPI database")>
    Public Class ComplianceTests
        Private ReadOnly _fx As CompAPIDbFixture

        ''' <summary>
        ''' xUnit passes in the collection fixture, so every test here shares one database. Each
        ''' test uses its own member id (M77, M78, M90 and so on) so that it finds only its own
        ''' rows.
        ''' </summary>
        Public Sub New(fx As CompAPIDbFixture)
            _fx = fx
        End Sub

        ''' <summary>
        ''' The photo is a small real PNG built by FacialRecognitionTests, so the saved file can be
        ''' checked as a readable image.
        ''' </summary>
        Private Shared Function Png() As Byte()
            Return Convert.FromBase64String(FacialRecognitionTests.PngBase64())
        End Function

        <Fact>
        Public Sub VenueIncident_AssessmentCompleteSavesIncidentPersonImageRowAndPhoto()
            ' The payload mixes key casing and lists behaviours 1 and 3. The checks below expect
            ' BehaviourPKS "1,3", LocationId 2 stored as NotifyMachineGroup_ID, and the nonmember
            ' block saved as a person of interest.
            Dim json = "{""userId"":""4"",""Comment"":""Shouting at staff"",""AssesmentType"":""Visual"",""LocationId"":2," &
                """machineId"":""8501"",""FileType"":""png"",""BehaviourList"":[{""BehaviourId"":""1""},{""BehaviourId"":""3""}]," &
                """memberInfo"":{""memberId"":""M77"",""memberName"":""Ann Lee""}," &
                """nonmemberInfo"":{""FirstName"":""Bob"",""LastName"":""Smith"",""State"":""NSW""}}"
            ' serr comes back holding any error text. An empty string after each call is the
            ' success sign these tests check.
            Dim serr = ""
            NMFunctions.VenueIncident.AssessmentComplete(json, Png(), serr)
            Assert.Equal("", serr)

            ' The incident is found by this test's member id, so a count of exactly one also shows
            ' the call wrote no second incident.
            Dim inc = _fx.Rows("SELECT CompIncindent_ID, EventType, NMUser_ID, HasImage, MachineId, NonMemberPOI, AssesmentType, BehaviourPKS, NotifyMachineGroup_ID, MemberName FROM CompIncidents WHERE MemberId = @p0", "M77")
            Assert.Equal(1, inc.Rows.Count)
            Dim r = inc.Rows(0)
            ' The incident key ties together the person row, the image row and the image lookup
            ' checked next.
            Dim id = CLng(r("CompIncindent_ID"))
            Assert.Equal(CInt(EventTypes.Venue_Incident), CInt(r("EventType")))
            Assert.Equal(4, CInt(r("NMUser_ID")))
            Assert.True(CBool(r("HasImage")))
            Assert.True(CBool(r("NonMemberPOI")))
            Assert.Equal(CInt(AssessmentTypes.Visual), CInt(r("AssesmentType")))
            Assert.Equal("1,3", r("BehaviourPKS"))
            Assert.Equal(2, CInt(r("NotifyMachineGroup_ID")))

            ' Only one person row is expected. The member block is stored on the incident itself
            ' (MemberId, MemberName), while the nonmember block becomes the CompIncPersons row
            ' with last name Smith.
            Dim per = _fx.Rows("SELECT FirstName, LastName, State, PersonType FROM CompIncPersons WHERE CompIncindent_ID = @p0", id)
            Assert.Equal(1, per.Rows.Count)
            Assert.Equal("Smith", per.Rows(0)("LastName"))
            Assert.Equal(CInt(PersonTypes.Person_Of_Interest), CInt(per.Rows(0)("PersonType")))

            Dim img = _fx.Rows("SELECT FileLocation FROM CompImages WHERE CompIncindent_ID = @p0", id)
            Assert.Equal(1, img.Rows.Count)
            ' FileLocation is a disk path. It is checked with File.Exists and also passed as the
            ' assert message, so a failure shows the missing path.
            Dim loc = CStr(img.Rows(0)("FileLocation"))
            Assert.True(File.Exists(loc), loc)

            ' The image lookup answers with the HTTP path of the stored file.
            Assert.Equal("http://localhost/ComplianceImages/" & id & ".png", NMFunctions.GetComplianceImage(id, serr))
            Assert.Equal("", serr)
            ' An id 1000 past the saved incident has no image row, so the lookup returns Nothing
            ' and sets the error text.
            Assert.Null(NMFunctions.GetComplianceImage(id + 1000, serr))
            Assert.Equal("Image address not in database", serr)
        End Sub

        <Fact>
        Public Sub ThirdPartyIncident_AssessmentCompleteSavesBothPersonsWithTheirRoles()
            ' This payload uses capitalised MemberInfo and NonmemberInfo keys and adds a
            ' ReportingPersonInfo block. Its userId "x" is not a number.
            Dim json = "{""userId"":""x"",""Comment"":""Reported by a friend""," &
                """MemberInfo"":{""memberId"":""M78"",""memberName"":""Cy""}," &
                """NonmemberInfo"":{""FirstName"":""Poi""},""ReportingPersonInfo"":{""FirstName"":""Rep""}}"
            Dim serr = ""
            ' The third-party overload takes no image bytes, so no image row or file is expected
            ' here.
            NMFunctions.ThirdPartyIncident.AssessmentComplete(json, serr)
            Assert.Equal("", serr)
            Dim inc = _fx.Rows("SELECT CompIncindent_ID, EventType, NMUser_ID FROM CompIncidents WHERE MemberId = @p0", "M78")
            Assert.Equal(CInt(EventTypes.Third_Party_Incident), CInt(inc.Rows(0)("EventType")))
            ' A user id that is not a number is saved as 0.
            Assert.Equal(0, CInt(inc.Rows(0)("NMUser_ID")))
            ' ORDER BY PersonType must put the person of interest before the reporting person,
            ' because the indexed checks below rely on that row order.
            Dim per = _fx.Rows("SELECT FirstName, PersonType FROM CompIncPersons WHERE CompIncindent_ID = @p0 ORDER BY PersonType", CLng(inc.Rows(0)("CompIncindent_ID")))
            Assert.Equal(2, per.Rows.Count)
            Assert.Equal("Poi", per.Rows(0)("FirstName"))
            Assert.Equal(CInt(PersonTypes.Person_Of_Interest), CInt(per.Rows(0)("PersonType")))
            Assert.Equal("Rep", per.Rows(1)("FirstName"))
            Assert.Equal(CInt(PersonTypes.Reporting_Person), CInt(per.Rows(1)("PersonType")))
        End Sub

        <Fact>
        Public Sub Behaviours_TypesAndBehavioursOfAType()
            ' Exec returns the new key, which is used as the behaviour type id for the behaviour
            ' row and for the lookups.
            Dim typeId = _fx.Exec("INSERT INTO CompBehaviourTypes (TypeName) VALUES (@p0)", "Seeking Funds")
            _fx.Exec("INSERT INTO CompBehaviours (SName, CompBehaviourType_ID) VALUES (@p0, @p1)", "Asking for Money", typeId)
            Dim serr = ""
            ' Other tests may have added rows to the shared table, so Contains is used here rather
            ' than an exact list.
            Assert.Contains(NMFunctions.GetBehaviourTypes(serr), Function(t) t.ID = typeId AndAlso t.SName = "Seeking Funds")
            Dim bl = NMFunctions.GetBehavioursFromType(CInt(typeId), serr).ToList
            Assert.Equal("Asking for Money", Assert.Single(bl).SName)
            ' A type with no behaviours answers one empty behaviour, never an empty list.
            Dim none = Assert.Single(NMFunctions.GetBehavioursFromType(CInt(typeId) + 500, serr))
            Assert.Equal(0, none.ID)
            Assert.Equal("", none.SName)
        End Sub

        <Fact>
        Public Sub MemberAndMachine_FoundByCardMovementElseByCustomerRecord()
            ' A card movement puts M90 at machine 8601, while M91 has only a Customers row. This
            ' lets the member lookups below take each of their two paths.
            _fx.Exec("INSERT INTO CardMovements (MemberId, MemberName, MachineId_In, MovementStatus, CardInTime) VALUES (@p0, @p1, @p2, @p3, @p4)", "M90", "Dee", "8601", 6, Now)
            _fx.Exec("INSERT INTO Customers (MemberId, FullName) VALUES (@p0, @p1)", "M91", "Eve Long")
            Dim serr = ""
            Dim byMachine = NMFunctions.FindmemberByMachineId("8601", serr)
            Assert.Equal("M90", byMachine.MemberId)
            Assert.Equal("8601", byMachine.MachineId)

            ' serr is cleared before each lookup, so text left by an earlier call cannot be read
            ' as the next call's result.
            serr = ""
            Assert.Equal("8601", NMFunctions.FindmachineByMemberId("M90", serr).MachineId)
            ' Not at a machine: the customer record answers and the "Not Found" is cleared.
            serr = ""
            Dim cust = NMFunctions.FindmachineByMemberId("M91", serr)
            Assert.Equal("M91", cust.MemberId)
            Assert.Equal("", serr)
            ' Nowhere: a blank result.
            serr = ""
            ' M92 has neither a movement nor a customer row. The miss is checked through the
            ' result's ErrorStatus.
            Dim blank = NMFunctions.FindmachineByMemberId("M92", serr)
            Assert.Equal("", blank.MemberId)
            Assert.Equal("Member not found", blank.ErrorStatus)
        End Sub

        <Fact>
        Public Sub Locations_ListedAndFoundByNfcTag()
            ' These two groups differ only in LocationType (2 and 1). The checks expect
            ' GetLocations to list the first and leave out the second; the NFC lookup is tried on
            ' the first.
            Dim locId = _fx.Exec("INSERT INTO NotifyMachineGroups (Location, NFCTagId, LocationType) VALUES (@p0, @p1, @p2)", "Gaming Floor", "TAG-11", 2)
            _fx.Exec("INSERT INTO NotifyMachineGroups (Location, NFCTagId, LocationType) VALUES (@p0, @p1, @p2)", "Machine group only", "TAG-12", 1)
            Dim serr = ""
            Dim names = NMFunctions.GetLocations(serr).Select(Function(l) l.SName).ToList
            Assert.Contains("Gaming Floor", names)
            Assert.DoesNotContain("Machine group only", names)

            ' GetLocationByNFCTag takes no error string. Its result carries ErrorStatus, which is
            ' empty on a hit and "Not Found" for an unknown tag.
            Dim loc = NMFunctions.GetLocationByNFCTag("TAG-11")
            Assert.Equal(CInt(locId), loc.ID)
            Assert.Equal("", loc.ErrorStatus)
            Assert.Equal("Not Found", NMFunctions.GetLocationByNFCTag("TAG-99").ErrorStatus)
        End Sub

        <Fact>
        Public Sub MemberAlertHistory_MergesCashTraxCancelsAndIncidentsOldestFirst()
            ' The event with PlayerAlertType 1 is the alert kind the history keeps. The event with
            ' type 3 is expected to be dropped.
            Dim cashTrax = _fx.Exec("INSERT INTO NotifyEvents (NotName, PlayerAlertType) VALUES (@p0, @p1)", "CashTrax alert", 1)
            Dim other = _fx.Exec("INSERT INTO NotifyEvents (NotName, PlayerAlertType) VALUES (@p0, @p1)", "Other alert", 3)
            ' M95 gets three cancels: type 1 two days ago (kept), type 3 three days ago (dropped
            ' by type) and type 1 four months ago (dropped by age). An incident from five days ago
            ' is added below, so two entries are expected.
            _fx.Exec("INSERT INTO CMCancelDatas (NotifyEvent_ID, CancelDate, MemberId) VALUES (@p0, @p1, @p2)", cashTrax, Now.AddDays(-2), "M95")
            _fx.Exec("INSERT INTO CMCancelDatas (NotifyEvent_ID, CancelDate, MemberId) VALUES (@p0, @p1, @p2)", other, Now.AddDays(-3), "M95")
            _fx.Exec("INSERT INTO CMCancelDatas (NotifyEvent_ID, CancelDate, MemberId) VALUES (@p0, @p1, @p2)", cashTrax, Now.AddMonths(-4), "M95")
            _fx.Exec("INSERT INTO CompIncidents (EventType, IncidentTime, BehaviourPKS, Comment, HasImage, MemberId) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", 1, Now.AddDays(-5), "", "Loud", False, "M95")
            Dim serr = ""
            Dim hist = NMFunctions.GetMemberAlertHistory("M95", serr).ToList
            ' The other alert type and the cancel older than 3 months are left out.
            Assert.Equal(2, hist.Count)
            ' Oldest first means the five-day-old incident comes before the two-day-old cancel, so
            ' hist(0) carries the incident's comment as AlertData.
            Assert.True(hist(0).AlertDateTime < hist(1).AlertDateTime)
            Assert.Equal("Loud", hist(0).AlertData)
            Assert.Equal("", serr)
        End Sub
    End Class

End Namespace
