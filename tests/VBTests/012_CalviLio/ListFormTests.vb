Imports System.Windows.Forms
Imports CalviLio
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports NMApp
Imports Xunit

Namespace CalviLioTests

    ''' <summary>
    ''' The list form controller (ListFormFuncBase) on a list of zones, as the back office's list
    ''' forms use it: the grid is filled from the service, an edited valid row is saved, and Delete
    ''' asks first and removes the focused row from the table.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ListFormTests

        ''' <summary>
        ''' A bare form that gives ListFormFuncBase the grid, binding source, bar items and service
        ''' it works through.
        ''' </summary>
        Private Class ZoneList
            Inherits Form
            Implements IListFormBase(Of Zone)
            Friend ReadOnly Grid As New GridControl With {.Dock = DockStyle.Fill}
            ''' <summary>
            ''' The view is created in the constructor, attached to Grid.
            ''' </summary>
            Friend ReadOnly View As GridView
            Friend ReadOnly Source As New BindingSource
            Friend ReadOnly AddItem As New BarButtonItem, DeleteItem As New BarButtonItem
            ''' <summary>
            ''' Shown holds the last object passed to UpdateButtons, so the test can see which row
            ''' the controller is tracking.
            ''' </summary>
            Friend Shown As Zone

            Sub New()
                Controls.Add(Grid)
                View = New GridView(Grid)
                View.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.FieldName = "ZoneName", .Visible = True})
                ' The grid shows whatever the controller puts into Source.
                Grid.DataSource = Source
            End Sub
            Public ReadOnly Property form As Form Implements IListFormBase(Of Zone).form
                Get
                    Return Me
                End Get
            End Property
            Public ReadOnly Property BS As BindingSource Implements IListFormBase(Of Zone).BS
                Get
                    Return Source
                End Get
            End Property
            ''' <summary>
            ''' benable is ignored, and only the edited object is recorded.
            ''' </summary>
            Public Sub UpdateButtons(editobject As Zone, benable As Boolean) Implements IListFormBase(Of Zone).UpdateButtons
                Shown = editobject
            End Sub
            ''' <summary>
            ''' The rows come from every zone in the database, not just the ones this test adds.
            ''' </summary>
            Public Function GetDatasource() As IList Implements IListFormBase(Of Zone).GetDatasource
                Return Zone.DB.Getall
            End Function
            Public ReadOnly Property GV As GridView Implements IListFormBase(Of Zone).GV
                Get
                    Return View
                End Get
            End Property
            Public ReadOnly Property BarDelete As BarButtonItem Implements IListFormBase(Of Zone).BarDelete
                Get
                    Return DeleteItem
                End Get
            End Property
            Public ReadOnly Property BarAdd As BarButtonItem Implements IListFormBase(Of Zone).BarAdd
                Get
                    Return AddItem
                End Get
            End Property
            Public ReadOnly Property ISERV As CR.Serv.IService(Of Zone) Implements IListFormBase(Of Zone).ISERV
                Get
                    Return Zone.DB
                End Get
            End Property
            ''' <summary>
            ''' Returning True makes a cell change save the focused row at once.
            ''' </summary>
            Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of Zone).EditOnCellChange
                Get
                    Return True
                End Get
            End Property
        End Class

        <Fact>
        Public Sub ListForm_SavesAnEditedRowAndDeletesTheFocusedRowOnlyWhenConfirmed()
            Dim admin As New NMUser With {.NMUserName = "lf" & Guid.NewGuid.ToString("N").Substring(0, 6), .Password = "x", .AccessLevel = AccessLevels.Administrator}
            NMUser.DB.SaveObject(admin)
            ' An administrator is made the current user before the form is built.
            UserStatController.Inst.SetCurrentUser(admin, False)
            Dim v As New Venue With {.DisplayName = "Floor " & Guid.NewGuid.ToString("N").Substring(0, 6)}
            Venue.DB.SaveObject(v)
            Dim z As New Zone With {.DisplayName = "Patio", .ZoneNumber = 7, .Venue_Parent = v}
            Assert.True(Zone.DB.SaveObject(z))
            Assert.True(Zone.DB.SaveObject(New Zone With {.DisplayName = "Bar", .ZoneNumber = 8, .Venue_Parent = v}))
            Dim pk = CInt(z.PrimaryKey)

            Using frm As New ZoneList()
                Dim lfb As New ListFormFuncBase(Of Zone)
                ' Setting ListForm connects the controller to the form's grid, source and buttons.
                lfb.ListForm = frm
                frm.Show()
                ' DoEvents lets the form finish loading before anything is checked.
                Application.DoEvents()
                ' The form never sets this caption, so the controller built it from the type.
                Assert.Equal("Add Zone", frm.AddItem.Caption)
                Dim row = lfb.GetList.FindIndex(Function(x) CInt(x.PrimaryKey) = pk)
                Assert.True(row >= 0)

                ' Focus first goes to a different row, row 1 when the zone is row 0 and row 0
                ' otherwise, so that the next line is a real focus change.
                frm.View.FocusedRowHandle = frm.View.GetRowHandle(If(row = 0, 1, 0))
                frm.View.FocusedRowHandle = frm.View.GetRowHandle(row)
                ' The focus change has enabled Delete and passed the zone to UpdateButtons.
                Assert.True(frm.DeleteItem.Enabled)
                Assert.Equal(pk, CInt(frm.Shown.PrimaryKey))

                ' A cell edit saves the focused row at once.
                lfb.GetCurrent.DisplayName = "Garden"
                ' This raises the cell change as the grid would.
                lfb.Raisecellchange()
                Assert.True(lfb.BWASEdited)
                ' The zone is re-read from the database to confirm the save.
                Assert.Equal("Garden", Zone.DB.GetOneByPk(pk).DisplayName)

                ' Answering No leaves the zone in the table.
                DialogAnswer.Answering(Sub(f) DialogAnswer.Click(f, "No"),
                                       Function()
                                           frm.DeleteItem.PerformClick()
                                           Return True
                                       End Function)
                Assert.NotNull(Zone.DB.GetOneByPk(pk))

                ' Answering Yes deletes the zone from the table and removes it from the
                ' controller's list.
                DialogAnswer.Answering(Sub(f) DialogAnswer.Click(f, "Yes"),
                                       Function()
                                           frm.DeleteItem.PerformClick()
                                           Return True
                                       End Function)
                Assert.Null(Zone.DB.GetOneByPk(pk))
                Assert.DoesNotContain(lfb.GetList, Function(x) CInt(x.PrimaryKey) = pk)
            End Using
        End Sub

    End Class

End Namespace
