Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' The connection edit screens' type and target lookups (ConTypeEnum, TargetEnum through CR.KV):
    ''' one entry per stored value, though the enums carry several names for one value.
    ''' </summary>
    Public Class ConnectionListTests

        <Fact>
        Public Sub ConnectionTypeAndTargetLists_OneEntryPerValue()
            Dim types = NMLogic.ConTypeEnum.Getlist()
            Assert.Equal(types.Count, types.Select(Function(k) k.Key).Distinct().Count())
            Assert.Single(types, Function(k) k.Key = NMApp.ConnectionType.IP_Connection_Server)
            Dim targets = NMLogic.TargetEnum.Getlist()
            Assert.Equal(targets.Count, targets.Select(Function(k) k.Key).Distinct().Count())
            Assert.Single(targets, Function(k) k.Key = NMApp.ConnectionTargets.Pager)
        End Sub

    End Class

End Namespace
