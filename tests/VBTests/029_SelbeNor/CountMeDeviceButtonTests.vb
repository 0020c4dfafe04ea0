Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' frmMain's "Count Me Devices" report button opens the device report, whose Print shows the
    ''' chosen device's daily entries and exits.
    ''' </summary>
    <Collection("DAL database")>
    Public Class CountMeDeviceButtonTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub CountMeDevicesButton_OpensTheDeviceReport_WhichPrintsTheChosenDevicesCounts()
            ' Both devices sit in the same new zone, so the zone name in the CSV row cannot tell
            ' them apart and the device name must.
            Dim z = SiteData.NewZone()
            Dim devs As New List(Of CMeDevice)
            ' Each tuple holds one device's in and out counts for a single count row at 09:00 on 1
            ' August 2033.
            For Each c In {(3, 1), (6, 2)}
                Dim d = Saved(CMeDevice.DB, New CMeDevice With {.DeviceName = "Door " & SiteData.Tag(), .Zone_Parent = z})
                Dim fa = Saved(CMeFlowArea.DB, New CMeFlowArea With {.Name = "In", .CMeDevice_Parent = d})
                Exec("INSERT INTO CMeCounts (CMeFlowArea_ID, innum, outnum, curtime, EndTime) VALUES (@p0, @p1, @p2, @p3, @p3)", CInt(fa.PrimaryKey), c.Item1, c.Item2, New Date(2033, 8, 1, 9, 0, 0))
                devs.Add(d)
            Next
            Try
                ' frmMain is created but never shown, and Using disposes it.
                Using m As New SelbeNor.frmMain(Nothing)
                    Click(m, "barCountmeDevice")
                    ' The button must have opened exactly one report as an MDI child.
                    Assert.Single(m.MdiChildren.OfType(Of SelbeNor.frmCountmeDeviceRpt)())
                    ' frmMain is not shown (its Load runs the registration check), nor are its
                    ' children: the screen it opened is tried as a top-level window.
                    Dim f = Open(Of SelbeNor.frmCountmeDeviceRpt)()
                    ' Chooses the second device, taken from the lookup's own rows by primary key.
                    Ctl(Of DevExpress.XtraEditors.LookUpEdit)(f, "cmedeviceLookUpEdit").EditValue = Rows(Of CMeDevice)(f, "CMeDeviceBindingSource").Single(Function(r) CInt(r.PrimaryKey) = CInt(devs(1).PrimaryKey))
                    Ctl(Of DevExpress.XtraEditors.CheckEdit)(f, "ShowDaily").Checked = True
                    Dim se = Ctl(Of NMControls.DateControl)(f, "DateControl1").GetSET
                    se.ReportStart = New Date(2033, 8, 1)
                    se.ReportEnd = New Date(2033, 8, 2)
                    Dim shown = Preview(Sub() Click(f, "BarPrint"))
                    Dim csv = CStr(Ctl(Of Object)(shown, "_csvb").GetCSVString())
                    ' With daily totals on, the row is dated at the start of the day and carries
                    ' the second device's 6 in and 2 out.
                    Assert.Contains(z.DisplayName & "," & devs(1).DeviceName & ",01/08/2033 00:00:00,6,2", csv)
                    Assert.DoesNotContain(devs(0).DeviceName, csv)
                End Using
            Finally
                ' The count rows are removed by their time, whatever the asserts did.
                Exec("DELETE FROM CMeCounts WHERE curtime = @p0", New Date(2033, 8, 1, 9, 0, 0))
            End Try
        End Sub
    End Class

End Namespace
