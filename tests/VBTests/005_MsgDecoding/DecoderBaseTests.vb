Imports DAL.OBJ
Imports MsgDecoding.Decoding
Imports NMApp.MessageParts
Imports ScriptBuilding
Imports Xunit

Namespace MsgDecodingTests

    ''' <summary>
    ''' DecoderBase turns a raw message into a CurrentMessage through the map items stored for a
    ''' connection and, when one is saved, the user's mapping script, against the SQL Server stand-in.
    ''' </summary>
    <Collection("DAL database")>
    Public Class DecoderBaseTests

        ''' <summary>
        ''' A machine in a zone, a notify event as the event form saves it (type Server) and a
        ''' connection whose map reads "machine,event,member" (column names for a database source).
        ''' </summary>
        Private Shared Function Setup(machineid As String, ident As String, ByRef con As NMConnection) As NotifyEvent
            ' Each test passes its own ident, so the venue, zone, event and connection names stay
            ' apart in the shared database.
            Dim v As New Venue With {.DisplayName = "Decode " & ident}
            Venue.DB.SaveObject(v)
            Dim z As New Zone With {.DisplayName = "Zone " & ident, .ZoneNumber = 70, .Venue_Parent = v}
            Zone.DB.SaveObject(z)
            ' Machine_ID is the numeric form of the identifier, and it is what cm.Machine_ID is
            ' compared with.
            NMMachine.DB.SaveObject(New NMMachine With {.MachineIdentifier = machineid, .Machine_ID = CInt(machineid), .Zone_Parent = z})
            ' Identifier is the text the message's event field must match for this event to be
            ' found.
            Dim ne As New NotifyEvent With {.DisplayName = "Event " & ident, .Identifier = ident, .EventType = NMApp.service.EventTypes.Server}
            NotifyEvent.DB.SaveObject(ne)
            ' The connection's key is passed to Decode to choose this map.
            con = New NMConnection With {.DeviceName = "Feed " & ident}
            NMConnection.DB.SaveObject(con)
            ' The root describes a comma-delimited message of three fields. A message with another
            ' field count gives no call, as the last test shows.
            Dim root As New MapItem("Feed " & ident) With {.NMConnection_Parent = con, .DelimitedFixed = MSGStructure.Delimited,
                .Delimiter = Delimiters.Comma, .Expectedlength = 3}
            ' Each item is given a name, a field position (0, 1, 2) and the message part it fills.
            ' DBColumnName names the column read when the source is a DataRow.
            root.AddItem("machine", 0, -1, MessagePartNames.MachineId).DBColumnName = "Mach"
            root.AddItem("event", 1, -1, MessagePartNames.NotificationType).DBColumnName = "Evt"
            root.AddItem("member", 2, -1, MessagePartNames.MemberName).DBColumnName = "Who"
            root.Save()
            Return ne
        End Function

        Private Shared Function NewDecoder() As DecoderBase
            ' Each test creates a fresh decoder after Setup, so its Init and Refresh run against
            ' the rows just saved.
            Dim d As New DecoderBase(True)
            d.Init(Nothing)
            d.Refresh()
            Return d
        End Function

        <Fact>
        Public Sub Decode_RawText_GivesACallForTheMachineEventAndMember()
            Dim con As NMConnection = Nothing
            Dim ne = Setup("4711", "SR", con)
            ' The raw text is split on commas into machine 4711, event SR and the member name.
            Dim cm = NewDecoder().Decode("4711,SR,Ann Lee", CInt(con.PrimaryKey))
            Assert.NotNull(cm)
            Assert.Equal(4711, cm.Machine_ID)
            Assert.Equal(CInt(ne.PrimaryKey), CInt(cm.NotifyEvent_Parent.PrimaryKey))
            Assert.Equal("Ann Lee", cm.MemberName)
        End Sub

        <Fact>
        Public Sub Decode_DataRowOfADatabaseSource_ReadsTheMappedColumns()
            Dim con As NMConnection = Nothing
            Dim ne = Setup("4712", "DR", con)
            Dim t As New DataTable
            t.Columns.Add("Mach") : t.Columns.Add("Evt") : t.Columns.Add("Who")
            ' t.Rows.Add returns the new row, and the decoder reads its values by the mapped
            ' column names.
            Dim cm = NewDecoder().Decode(t.Rows.Add("4712", "DR", "Bo Chen"), CInt(con.PrimaryKey))
            Assert.NotNull(cm)
            Assert.Equal(4712, cm.Machine_ID)
            Assert.Equal(CInt(ne.PrimaryKey), CInt(cm.NotifyEvent_Parent.PrimaryKey))
            Assert.Equal("Bo Chen", cm.MemberName)
        End Sub

        <Fact>
        Public Sub Decode_WithASavedScript_RunsItOnTheMessageBeforeTheCallIsMade()
            Dim con As NMConnection = Nothing
            Setup("4713", "SC", con)
            ' The script refers to the message part by its map item name, 'member'. Finally saves
            ' empty code and calls Init again, so later tests decode without the script.
            MappingScriptBuilder.Inst.Init()
            MappingScriptBuilder.Inst.SaveCode("mb.MemberName = 'VIP ' & mb.GetMessagePart('member')")
            Try
                Dim cm = NewDecoder().Decode("4713,SC,Cy Dee", CInt(con.PrimaryKey))
                Assert.Equal("VIP Cy Dee", cm.MemberName)
            Finally
                MappingScriptBuilder.Inst.SaveCode("")
                MappingScriptBuilder.Inst.Init()
            End Try
        End Sub

        <Fact>
        Public Sub Decode_NumberInsideAZoneSequence_GivesACallForThatSequence()
            Dim con As NMConnection = Nothing
            Setup("4715", "ZS", con)
            Dim z = Zone.DB.GetAll().Find(Function(x) x.DisplayName = "Zone ZS")
            ' 81042 falls inside this sequence's range of 81000 to 81099. The call is tied to the
            ' sequence and keeps the number as Machine_ID.
            Dim zs As New ZoneSequence With {.SequenceName = "Tables 810xx", .StartNumber = 81000, .EndNumber = 81099, .Zone_Parent = z}
            ZoneSequence.DB.SaveObject(zs)
            Dim cm = NewDecoder().Decode("81042,ZS,Lu", CInt(con.PrimaryKey))
            Assert.Equal(CInt(zs.PrimaryKey), CInt(cm.ZoneSequence_Parent.PrimaryKey))
            Assert.Equal(81042, cm.Machine_ID)
        End Sub

        <Fact>
        Public Sub Decode_UnknownMachineEventOrFieldCount_GivesNoCall()
            Dim con As NMConnection = Nothing
            Setup("4714", "NF", con)
            Dim d = NewDecoder()
            ' The unchanged message decodes, so each Null below comes from the one part that was
            ' changed: an unknown machine, an unknown event, or two fields instead of three.
            Assert.NotNull(d.Decode("4714,NF,Di", CInt(con.PrimaryKey)))
            Assert.Null(d.Decode("9999,NF,Di", CInt(con.PrimaryKey)))
            Assert.Null(d.Decode("4714,XX,Di", CInt(con.PrimaryKey)))
            Assert.Null(d.Decode("4714,NF", CInt(con.PrimaryKey)))
        End Sub

    End Class

    ''' <summary>
    ''' The direct targets a mapped message carries for e-mail and SMS outputs.
    ''' </summary>
    Public Class MessageWithItemTests

        <Fact>
        Public Sub DirectTargets_SplitOnTheSeparator_AndOnlyValidOnesAreKept()
            ' Splitting on ";;" gives three targets. The ten-digit number is kept as an SMS
            ' target, the address as an e-mail, and the third target passes neither check.
            Dim mb As New MessageWithItem With {.DirectTarget = "0412345678;;ann@club.test;;041234", .DirectSeperationString = ";;"}
            Assert.Equal({"0412345678", "ann@club.test", "041234"}, mb.GetDirectTargets())
            Assert.Equal({"0412345678"}, mb.GetValidSMSs())
            Assert.Equal({"ann@club.test"}, mb.GetValidEmails())
            ' With targets of mixed kinds, both IsValidSMS and IsValidEmail are expected to be
            ' false.
            Assert.False(mb.IsValidSMS)
            Assert.False(mb.IsValidEmail)
            ' Once every target is an e-mail address, IsValidEmail becomes true.
            mb.DirectTarget = "bo@club.test;;cy@club.test"
            Assert.True(mb.IsValidEmail)
        End Sub

    End Class

End Namespace
