Imports DAL.OBJ
Imports NMApp
Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' The message decoders' custom parts: the saved column names, read with their value mappings
    ''' joined, name the custom parts and turn identifiers into mapping keys.
    ''' </summary>
    <Collection("DAL database")>
    Public Class CustomMapperTests
        Inherits SavedRowsRemoved

        <Fact>
        Public Sub CustomParts_NamedFromTheSavedColumnsWithTheirMappings()
            ' Only Custom1 is given a display name; Custom2 is left unnamed on purpose.
            Dim seat = Saved(CustomColName.DB, New CustomColName With {.CustomNum = MessageParts.CustomNumbers.Custom1, .DisplayName = "Seat"})
            Saved(CustomMapping.DB, New CustomMapping With {.CustomColName_Parent = seat, .CustomIdentifier = "A1", .DisplayValue = "Window"})
            Dim b2 = Saved(CustomMapping.DB, New CustomMapping With {.CustomColName_Parent = seat, .CustomIdentifier = "B2", .DisplayValue = "Aisle"})

            ' The mapper is built after the rows are saved, because InitRefresh reads the saved
            ' column names and mappings.
            Dim map As New DAL.Decoding.CustomMapper
            map.InitRefresh()
            Assert.Equal("Seat", map.MapEnumToString(MessageParts.MessagePartNames.Custom1_String))
            ' A custom part with no saved name falls back to its enum name, for example "Custom2".
            Assert.Equal(MessageParts.CustomNumbers.Custom2.ToString, map.MapEnumToString(MessageParts.MessagePartNames.Custom2_String))
            Assert.Equal(MessageParts.MessagePartNames.Custom1_String, map.MapStringToPartName("Seat"))
            ' The identifier "B2" maps to the key of the mapping row that holds it, while an
            ' identifier with no mapping, "C3", gives -1.
            Assert.Equal(CInt(b2.PrimaryKey), map.CParts.GetMappingPK(MessageParts.CustomNumbers.Custom1, "B2"))
            Assert.Equal(-1, map.CParts.GetMappingPK(MessageParts.CustomNumbers.Custom1, "C3"))
        End Sub

    End Class

End Namespace
