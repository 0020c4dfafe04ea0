Imports DAL.OBJ
Imports DevExpress.XtraGrid.Views.Grid
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Set Up > Location "Venues Zones": the zone list shows the zones of the focused venue, and an
    ''' edited zone is saved under that venue.
    ''' </summary>
    <Collection("DAL database")>
    Public Class VenuesTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub VenuesAndZones_ListTheFocusedVenuesZones_AndSaveAnEditedZone()
            SiteData.Site()
            Dim z = SiteData.NewZone()
            Dim f = Open(Of SelbeNor.frmVenuesandZones)()
            Dim venues = Rows(Of Venue)(f, "VenueBindingSource")
            f.GV.FocusedRowHandle = f.GV.GetRowHandle(venues.FindIndex(Function(v) CInt(v.PrimaryKey) = CInt(z.Venue_Parent.PrimaryKey)))
            Pump()
            Dim zones = Rows(Of Zone)(f, "ZoneBindingSource")
            Assert.Equal({CInt(z.PrimaryKey)}, zones.Select(Function(x) CInt(x.PrimaryKey)))

            Dim gvZone = Ctl(Of GridView)(f, "gvZone")
            gvZone.FocusedRowHandle = gvZone.GetRowHandle(0)
            gvZone.SetRowCellValue(gvZone.FocusedRowHandle, gvZone.Columns("ZoneName"), "Terrace")
            Pump()
            Dim saved = Zone.DB.GetOneByPk(z.PrimaryKey)
            Assert.Equal("Terrace", saved.ZoneName)
        End Sub

    End Class

End Namespace
