Imports DAL.OBJ
Imports NMLogic
Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' A client closes a call with a reason: the service reads the removal row, and the reason is
    ''' kept on the member when the definition asks for it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ClientSaverTests
        Inherits DALTests.SavedRowsRemoved

        <Fact>
        Public Sub SaveMemberDefinitionandCMR_WritesTheRemoval_AndTheMemberOnlyWhenAsked()
            ' The removal's message is read back through an outer join, so it must be a stored row.
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Floor"})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Service", .Identifier = "SV"})
            Dim cm = Saved(CurrentMessage.DB, New CurrentMessage With {.Memberid = "M-77", .MemberName = "Gus H", .Machine_IDString = "301",
                                                                   .Zone_Parent = z, .ZPObject = z, .NotifyEvent_Parent = ne, .Time_Received = Now})
            DataBaseSaver.ClientSaver.Inst.SaveMemberDefinitionandCMR(cm, Nothing, New Definition With {.DefName = "Served", .SavetoMember = True})
            DataBaseSaver.ClientSaver.Inst.SaveMemberDefinitionandCMR(New CurrentMessage With {.Memberid = "M-78", .MemberName = "Ida J"},
                Nothing, New Definition With {.DefName = "No show", .SavetoMember = False})

            Dim md = MemberDefinition.DB.GetAll().Find(Function(m) m.MemberId = "M-77")
            Assert.Equal("Served", md.LastDefinition)
            Assert.Equal("Gus H", md.MemberName)
            Assert.Null(MemberDefinition.DB.GetAll().Find(Function(m) m.MemberId = "M-78"))
            Dim removals = CMRemove.DB.GetAll()
            Assert.Contains(removals, Function(r) r.Definition = "Served" AndAlso CInt(r.CurrentMessage_Parent.PrimaryKey) = CInt(cm.PrimaryKey))
            Assert.Contains(removals, Function(r) r.Definition = "No show")
        End Sub

    End Class

End Namespace
