Imports DAL.OBJ
Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' "Lock Locations to This Walkthrough" (frmWalkthroughs) turns a location's cancel point into
    ''' ScanMatchesFromMachine: saved, re-read as the check re-reads it, and still a group rule.
    ''' </summary>
    <Collection("DAL database")>
    Public Class CMCancelTests
        Inherits SavedRowsRemoved

        <Fact>
        Public Sub LockedCancelPoint_IsReadBackLocked_AndStillCancelsForItsOwnGroupOnly()
            Dim g = Saved(NotifyMachineGroup.DB, New NotifyMachineGroup With {.GroupName = "Bar"})
            Dim other = Saved(NotifyMachineGroup.DB, New NotifyMachineGroup With {.GroupName = "Lobby"})
            Dim cp = Saved(CMCancel.DB, New CMCancel With {.SName = "Bar tag", .CancelType = CMCancel.CancelTypes.MachineGroup, .NotifyMachineGroup_Parent = g})

            cp.CancelType = CMCancel.CancelTypes.ScanMatchesFromMachine
            CMCancel.DB.SaveObjectOneProperty(cp, CMCancel.Prop.CancelType)

            Dim back = CMCancel.DB.ZGetwithmachinegroup.Single(Function(c) CInt(c.PrimaryKey) = CInt(cp.PrimaryKey))
            Assert.Equal(CMCancel.CancelTypes.ScanMatchesFromMachine, back.CancelType)
            Assert.Equal("Bar", back.NotifyMachineGroupName)
            Assert.True(back.ShouldCreateCancel(New CurrentMessage With {.RemoveByType = CurrentMessage.RemoveByTypes.NotifyMachineGroup, .NotifyMachineGroup_Parent = g}))
            Assert.False(back.ShouldCreateCancel(New CurrentMessage With {.RemoveByType = CurrentMessage.RemoveByTypes.NotifyMachineGroup, .NotifyMachineGroup_Parent = other}))
        End Sub

        ''' <summary>
        ''' A tag such as "1.5" or "99999999999" is kept as the tag but is no cancel machine ID.
        ''' </summary>
        <Fact>
        Public Sub NFCTagId_ThatIsNoWholeInteger_LeavesTheCancelMachineID()
            Dim g As New NotifyMachineGroup With {.NFCTagId = "42"}
            g.NFCTagId = "1.5"
            g.NFCTagId = "99999999999"
            Assert.Equal("99999999999", g.NFCTagId)
            Assert.Equal(42L, g.CancelMachineID)
        End Sub

    End Class

End Namespace
