Imports DAL.OBJ
Imports NMLogic.Users
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Back-office jobs that pass where the screens meet Mono's WinForms or the DevExpress stand-in:
    ''' a new grid row, a grid's drop-down columns, a lookup with no value, a removed list row.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MonoSeamTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' There is no explicit assert: Single fails unless the newly named schedule was saved
        ''' exactly once. Deleting it afterwards keeps the name from matching again.
        ''' </summary>
        <Fact>
        Public Sub Escalations_AddSchedule_SavesTheNamedNewSchedule()
            Dim f = Open(Of SelbeNor.frmEscalationGroupsandChildren)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvSchedules")
            Click(f, "barAddSchedule")
            Dim name = "Pit " & SiteData.Tag
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("GroupName"), name)
            ' The result of GetAllandChildren is cast through IEnumerable so that Cast can give
            ' typed EscalationGroup items.
            Dim added = CType(EscalationGroup.DB.GetAllandChildren(), IEnumerable).Cast(Of EscalationGroup).Single(Function(g) g.GroupName = name)
            EscalationGroup.DB.Delete(added)
        End Sub

        ''' <summary>The texts a grid column's drop-down offers.</summary>
        Private Shared Function Offered(form As Object, grid As String, column As String) As List(Of String)
            ' Treats the first child control of the named grid control as a DataGridView and reads
            ' the items of its combo-box column. i.Text is late-bound on Object.
            Dim dgv = CType(Ctl(Of Control)(form, grid).Controls(0), DataGridView)
            Return CType(dgv.Columns(column), DataGridViewComboBoxColumn).Items.Cast(Of Object).Select(Function(i) CStr(i.Text)).ToList
        End Function

        <Fact>
        Public Sub GridLookupColumns_OfferTheAlertTypesAndTheZones()
            Dim f = Open(Of SelbeNor.frmAlertsNew)()
            Dim lookup = Ctl(Of DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)(f, "RepositoryItemLookUpEdit2")
            ' The alert-type column must offer as many entries as the lookup's binding source
            ' holds.
            Assert.Equal(CType(lookup.DataSource, BindingSource).Count, Offered(f, "GridControl1", "colAlertType").Count)
            Dim z = SiteData.NewZone()
            ' The zone is made before the machines screen opens, so it must already be in the
            ' column's list.
            Assert.Contains(z.DisplayName, Offered(Open(Of SelbeNor.frmMachines)(), "GridControl1", "colZone_Parent"))
        End Sub

        <Fact>
        Public Sub TagReaders_AddOpensTheNewReaderWithoutAZone_AndSavesItInTheChosenZone()
            Dim z = SiteData.NewZone()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Tags" & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.TagInterface, .IPAddress = "127.0.0.1"})
            Dim f = Show(New SelbeNor.frmTagReaders(c))
            Dim name = "Gate" & SiteData.Tag
            ' The add dialog is filled through its bound TagReader.
            Answering(Sub() Click(f, "BarAdd"),
                      Sub(d)
                          Dim bs = Ctl(Of BindingSource)(d, "tagereaderBindingSource")
                          Dim tr = CType(bs.DataSource, TagReader)
                          tr.Name = name
                          tr.IPAddress = "127.0.0.1"
                          tr.RemotePort = 4001
                          tr.Zone_Parent = z
                          ' ResetBindings(False) pushes the changed property values to the bound
                          ' controls before barEdit saves them.
                          bs.ResetBindings(False)
                          Click(d, "barEdit")
                      End Sub)
            ' Single fails unless exactly one reader with this name was stored. The reader is then
            ' checked for the chosen zone and removed.
            Dim added = TagReader.DB.GetZoneSequencesandZones().Single(Function(r) r.Name = name)
            Assert.Equal(CInt(z.PrimaryKey), CInt(added.Zone_Parent.PrimaryKey))
            TagReader.DB.Delete(added)
        End Sub

        <Fact>
        Public Sub ImportVariables_DeletedGroupMatch_IsGoneAfterSave()
            ' The screen is given Importer.Inst.AllData.FF, and the result is read back from that
            ' same object after Save.
            Dim ff As New Importer.FixedFieldData
            ff.UGMatchList.Add(New Importer.UserGroupMatch With {.GroupIdentifier = "KEEP"})
            ff.UGMatchList.Add(New Importer.UserGroupMatch With {.GroupIdentifier = "DROP"})
            Importer.Inst.AllData.FF = ff
            Dim d = Show(New SelbeNor.frmImportVariables(Importer.Inst.AllData.FF))
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(d, "GridView1")
            ' Handle 1 is the second match, DROP, taken in list order.
            gv.FocusedRowHandle = 1
            Answering(Sub() Click(d, "barDelete"), Sub(m) CalviLioTests.DialogAnswer.Click(m, "Yes"))
            Click(d, "BarSave")
            Assert.Equal({"KEEP"}, Importer.Inst.AllData.FF.UGMatchList.Select(Function(m) m.GroupIdentifier).ToArray)
        End Sub

    End Class

End Namespace
