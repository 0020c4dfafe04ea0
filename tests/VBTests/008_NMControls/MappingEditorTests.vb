Imports DAL.OBJ
Imports NMControls
Imports VBTests.CalviLioTests
Imports Xunit

Namespace NMControlsTests

    ''' <summary>
    ''' The message-mapping editor (DbMappControl) as the back office's mapping forms drive it: map
    ''' items added for a connection are saved to the MapItem table and load back for it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MappingEditorTests

        <Fact>
        Public Sub DbMappControl_ItemsAddedForAConnectionAreSavedAndLoadBack()
            ' Six hex characters of a GUID make the connection name unique, so its map items are
            ' not mixed up with other rows in the shared database.
            Dim con As New NMConnection With {.DeviceName = "Map " & Guid.NewGuid.ToString("N").Substring(0, 6)}
            Assert.True(NMConnection.DB.SaveObject(con))

            ' The control is put on a form, as the mapping forms host it.
            Using f As New Form, c As New DbMappControl
                f.Controls.Add(c)
                ' Loadme and InitDecoder run before LoadMapitems, in the order a form drives them.
                c.Loadme(Nothing)
                c.InitDecoder(Nothing)
                c.LoadMapitems(con)
                ' A connection that was just saved has no map items yet.
                Assert.Equal(0, c.ItemCount)
                c.AddTopItem(con)
                c.AddTopItem(con)
                Assert.Equal(2, c.ItemCount)
                ' SaveToDatabase opens a dialog, so Answering clicks its OK button while the save
                ' runs.
                DialogAnswer.Answering(Sub(d) DialogAnswer.Click(d, "OK"), Function()
                                                                             c.SaveToDatabase()
                                                                             Return True
                                                                         End Function)
            End Using
            ' The table itself is checked, not only the control's count.
            Assert.True(MapItem.DB.HaveMapitemsForCon(con))

            ' A new control reads the two items back from the MapItem table for the same
            ' connection.
            Using f As New Form, c As New DbMappControl
                f.Controls.Add(c)
                c.Loadme(Nothing)
                c.InitDecoder(Nothing)
                c.LoadMapitems(con)
                Assert.Equal(2, c.ItemCount)
            End Using
        End Sub

    End Class

End Namespace
