Imports System.Windows.Forms
Imports CalviLio
Imports CalviLio.MappingFromDB
Imports DAL.OBJ
Imports Xunit

Namespace CalviLioTests

    ''' <summary>
    ''' The message-mapping tree (MappingTVBuilder) as the mapping editor's menu drives it.
    ''' </summary>
    Public Class MappingTreeTests

        <Fact>
        Public Sub MappingTree_PasteLandsUnderTheChosenNode()
            Using tv As New TreeView
                Dim b As New MappingTVBuilder(tv, tv)
                Dim con As New NMConnection With {.DeviceName = "Paste"}
                ' The same connection object backs both top-level nodes, so first and second
                ' differ only by position.
                b.AddNode(con)
                b.AddNode(con)
                Dim first = CType(tv.Nodes(0), MapNode), second = CType(tv.Nodes(1), MapNode)
                ' Passing first as parent puts the new node among first's children.
                b.AddNode(con, first)
                Dim copied = CType(first.Nodes(0), MapNode)

                b.PasteAdd(copied, second, "")
                ' After the paste, second holds one child and the source node has gained none, so
                ' the paste went under the chosen node rather than under what was copied.
                Assert.Equal(1, second.Nodes.Count)
                Assert.Equal(0, copied.Nodes.Count)
            End Using
        End Sub

    End Class

End Namespace
