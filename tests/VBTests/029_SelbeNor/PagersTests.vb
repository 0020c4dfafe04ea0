Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Settings &amp; Devices > "Pagers": only a pager no user holds can be deleted, and an edited
    ''' name is saved without touching who holds the pager.
    ''' </summary>
    <Collection("DAL database")>
    Public Class PagersTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub Pagers_DeleteOnlyAnUnassignedPager_AndAnEditKeepsItsHolder()
            Dim holder = Saved(NMUser.DB, New NMUser With {.NMUserName = "p" & SiteData.Tag, .Password = "x", .AccessLevel = NMApp.AccessLevels.Standard_Read_Only})
            Dim held = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "A" & SiteData.Tag, .DeviceAddress = "11", .DeviceType = NMApp.DeviceTypes.Pager, .NMUser_Parent = holder})
            Dim free = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "B" & SiteData.Tag, .DeviceAddress = "12", .DeviceType = NMApp.DeviceTypes.Pager})
            Dim f = Open(Of SelbeNor.frmPagers)()
            Dim lst = Rows(Of ServiceDevice)(f, "ServiceDeviceBindingSource")
            Dim focus = Sub(d As ServiceDevice)
                            f.GV.FocusedRowHandle = f.GV.GetRowHandle(lst.FindIndex(Function(x) CInt(x.PrimaryKey) = CInt(d.PrimaryKey)))
                            Pump()
                        End Sub
            Dim delete = Ctl(Of DevExpress.XtraBars.BarItem)(f, "BarDelete")

            focus(held)
            Assert.False(delete.Enabled)
            f.GV.SetRowCellValue(f.GV.FocusedRowHandle, f.GV.Columns("DeviceName"), "Renamed")
            Pump()
            Dim db = ServiceDevice.DB.GetServiceDevicesByType(NMApp.DeviceTypes.Pager).First(Function(x) CInt(x.PrimaryKey) = CInt(held.PrimaryKey))
            Assert.Equal("Renamed", db.DeviceName)
            Assert.Equal(CInt(holder.PrimaryKey), CInt(db.NMUser_Parent.PrimaryKey))

            focus(free)
            Assert.True(delete.Enabled)
        End Sub

    End Class

End Namespace
