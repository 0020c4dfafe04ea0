Imports DAL.OBJ
Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' Rows of the main tables saved, read back, updated and deleted through DAL.OBJ.&lt;X&gt;.DB, as
    ''' the programs do, against the SQL Server stand-in.
    ''' </summary>
    <Collection("DAL database")>
    Public Class TableRowTests

        <Fact>
        Public Sub Zone_SavedReadUpdatedAndDeletedUnderItsNameColumn()
            Dim v As New Venue With {.DisplayName = "Main Floor"}
            Assert.True(Venue.DB.SaveObject(v))
            Dim z As New Zone With {.DisplayName = "Bar Area", .ZoneNumber = 4, .Venue_Parent = v}
            Assert.True(Zone.DB.SaveObject(z))
            Assert.True(CInt(z.PrimaryKey) > 0)

            Dim back = Zone.DB.GetOneByPk(z.PrimaryKey)
            Assert.Equal("Bar Area", back.DisplayName)
            Assert.Equal(4, back.ZoneNumber)
            Assert.Equal("Bar", back.ShortName)

            back.DisplayName = "Lounge"
            Zone.DB.SaveObjectOneProperty(back, Zone.Prop.ZoneName)
            Assert.Equal("Lounge", Zone.DB.GetOneByPk(z.PrimaryKey).DisplayName)

            Zone.DB.Delete(back)
            Assert.Null(Zone.DB.GetOneByPk(z.PrimaryKey))
        End Sub

    End Class

End Namespace
