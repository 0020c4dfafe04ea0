' Shows a list of venues and, beside it, the zones of the focused venue. Two ListFormFuncBase
' helpers drive the lists: lfb works through the form itself for venues, and lfz works through a
' ZoneListForm adapter that routes zone members to the form's zone grid, binding source and bars.
' When the venue helper reports a venue, UpdateButtons reloads the zone binding source for that
' venue. Saving a zone stamps it with the current venue as its parent. Choosing a zone image saves
' that zone at once, and a zone's sequences open in a separate modal dialog.
Imports CalviLio
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports NMApp
Imports NMLogic
Public Class frmVenuesandZones
  Implements IListFormBase(Of Venue)

  ''' <summary>
  ''' Created in the Load handler from ImageCollection1 and the reicbImage editor, so the image
  ''' handler below relies on Load having run first.
  ''' </summary>
  Private _rifd As RitemImagesFromDir
  ''' <summary>
  ''' Helper for the venue list; the zone helper's BeforeSave reads its current row.
  ''' </summary>
  Private lfb As New lffVenue
  ''' <summary>
  ''' Helper for the zone list, bound through ZoneListForm rather than through the form directly.
  ''' </summary>
  Private lfz As New lffZone
  Private Class lffVenue
    Inherits ListFormFuncBase(Of Venue)

      Public Sub New()
      End Sub
      ''' <summary>
      ''' Adds nothing to the base save step for venues.
      ''' </summary>
      Public Overrides Sub BeforeSave(editobject As Venue)
        MyBase.BeforeSave(editobject)
      End Sub
  End Class

    Private Class lffZone
        Inherits ListFormFuncBase(Of Zone)

        Public Sub New()
        End Sub
        Public Overrides Sub BeforeSave(editobject As Zone)
            ' The helper's form is this window because ZoneListForm.form returns the owning
            ' frmVenuesandZones, so the cast reaches the venue helper.
            Dim ifrm = DirectCast(Me.ifrm.form, frmVenuesandZones)
            ' The parent is taken from the venue current at save time, not from the venue that was
            ' current when editing began.
            editobject.Venue_Parent = ifrm.lfb.GetCurrent
        End Sub
    End Class
  ''' <summary>
  ''' The zone list's side of the form. The venue list already implements the form and data source
  ''' members that both lists share by name (IForm, IGetDataSource), so the zone list reaches its
  ''' own grid, binding source and data source through this view of the form.
  ''' </summary>
  Private Class ZoneListForm
    Implements IListForm(Of Zone)
    ''' <summary>
    ''' The owning form, whose private zone members this adapter exposes.
    ''' </summary>
    Private ReadOnly _f As frmVenuesandZones
    Sub New(f As frmVenuesandZones)
      _f = f
    End Sub
    Public ReadOnly Property form As Form Implements IForm.form
      Get
        Return _f.ZoneForm
      End Get
    End Property
    Public Function GetDatasource() As IList Implements IGetDataSource.GetDatasource
      Return _f.GetZoneDatasource()
    End Function
    Public ReadOnly Property BS As BindingSource Implements IBindingSource(Of Zone).BS
      Get
        Return _f.ZoneBS
      End Get
    End Property
    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IGridView(Of Zone).GV
      Get
        Return _f.ZoneGV
      End Get
    End Property
    Public Sub UpdateButtons(editobject As Zone, benable As Boolean) Implements IGridUIEvents(Of Zone).UpdateButtons
      _f.UpdateZoneButtons(editobject, benable)
    End Sub
    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormOptions(Of Zone).EditOnCellChange
      Get
        Return _f.ZoneEditOnCellChange
      End Get
    End Property
    Public ReadOnly Property ISERV As CR.Serv.IService(Of Zone) Implements IListFormFunction(Of Zone).ISERV
      Get
        Return _f.ZoneISERV
      End Get
    End Property
    Public ReadOnly Property BarAdd As BarButtonItem Implements IListFormBase(Of Zone).BarAdd
      Get
        Return _f.ZoneBarAdd
      End Get
    End Property
    Public ReadOnly Property BarDelete As BarButtonItem Implements IListFormBase(Of Zone).BarDelete
      Get
        Return _f.ZoneBarDelete
      End Get
    End Property
    Public ReadOnly Property BarEdit As BarButtonItem Implements IListForm(Of Zone).BarEdit
      Get
        Return _f.BarEdit
      End Get
    End Property
  End Class
  Private Class ebNMConnects
      Implements AldaZa.EditorBuilder.IListDataBuilder

      ''' <summary>
      ''' Returns list data only for the NMConnection_Parent property: pager-target connections,
      ''' displayed by device name. For any other property it returns Nothing.
      ''' </summary>
      Function BuildListData(Of t)(sproperty As String) As AldaZa.EditorBuilder.ListData Implements AldaZa.EditorBuilder.IListDataBuilder.BuildListData
          Dim ld As AldaZa.EditorBuilder.ListData
          If (sproperty = Zone.Prop.NMConnection_Parent.ToString) Then
            ld = New AldaZa.EditorBuilder.ListData() With {.DisplayMember = NMConnection.Prop.DeviceName.ToString,
          .Lst = NMConnection.DB.GetNMConnections(ConnectionTargets.Pager)}

          Else
            ld = Nothing
          End If
          Return ld
      End Function
  End Class

    Public Sub New()
      ' This call is required by the Windows Form Designer.
      InitializeComponent()
      ' The form itself implements the venue list members, so it serves as the venue helper's
      ' view.
      lfb.ListForm = Me
      ' Zone members that share names with the venue implementation cannot be implemented twice on
      ' the form, so the adapter supplies them.
      lfz.ListForm = New ZoneListForm(Me)

      ' Registers ebNMConnects as the lookup source for the zone's NMConnection_Parent editor.
      lfz.SetLookupBuilder(Zone.Prop.NMConnection_Parent.ToString, New ebNMConnects)
  End Sub

  Public ReadOnly Property BS As BindingSource Implements IListFormBase(Of Venue).BS
    Get
      Return VenueBindingSource
    End Get
  End Property

  Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of Venue).EditOnCellChange
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property form As System.Windows.Forms.Form Implements IListFormBase(Of Venue).form
    Get
      Return Me
    End Get
  End Property

  Public Function GetDatasource() As IList Implements IListFormBase(Of Venue).GetDatasource
    ' Loads every venue, with no filter.
    Return Venue.DB.Getall()
  End Function
  Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of Venue).GV
    Get
      Return GridView1
    End Get
  End Property

  Public ReadOnly Property ISERV As CR.Serv.IService(Of Venue) Implements IListFormBase(Of Venue).ISERV
    Get
      Return Venue.DB
    End Get
  End Property

  ''' <summary>
  ''' With a venue, shows its name, enables venue editing and reloads the zone list for that venue.
  ''' With Nothing, clears the captions but leaves ZoneBindingSource bound to the last zones loaded.
  ''' The benable argument is not read.
  ''' </summary>
  Public Sub UpdateButtons(editobject As Venue, benable As Boolean) Implements IListFormBase(Of Venue).UpdateButtons
    If editobject IsNot Nothing Then
      barVenueName.Caption = editobject.VenueName
      BarEditVenue.Enabled = True
      BarEditVenue.Hint = editobject.VenueName

    Me.ZoneBindingSource.DataSource = Zone.DB.GetZonesandSequences(editobject)

    Else
      BarEditVenue.Enabled = False
      BarEditVenue.Hint = ""
      barVenueName.Caption = ""
    End If
  End Sub

  Private ReadOnly Property BarAdd1 As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of Venue).BarAdd
    Get
      Return BarAdd
    End Get
  End Property

  Private ReadOnly Property BarDelete1 As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of Venue).BarDelete
    Get
      Return BarDelete
    End Get
  End Property

  Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
    Me.Close()
  End Sub

  Private Sub frmVenues_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' Titles the window with the plural display name of Venue.
    Me.Text = ObjectNames.GetNamePlural(Of Venue)()
    _rifd = New RitemImagesFromDir(ImageCollection1, reicbImage)
    Dim er = ""
      ' Client images are initialised before the image list is loaded from them.
      NMLogic.Init.ImageInit.InitClientImages(NMApp.Debugging.ServerDebugger.This)
    _rifd.InitImageList(er)
    ' InitImageList reports problems through er, and any non-empty text is shown to the user.
    If er <> "" Then
      MsgBox(er)
    End If
    ' Removes the title-bar buttons, which leaves BarExit as the way to close the form.
    Me.ControlBox = False
  End Sub

  Public ReadOnly Property BarEdit As DevExpress.XtraBars.BarButtonItem
    Get

    End Get
  End Property

  Private ReadOnly Property ZoneBarAdd As DevExpress.XtraBars.BarButtonItem
    Get
      Return BarAddZone
    End Get
  End Property

  Private ReadOnly Property ZoneBarDelete As DevExpress.XtraBars.BarButtonItem
    Get
      Return BarDeleteZone1
    End Get
  End Property

  Private ReadOnly Property ZoneBS As BindingSource
    Get
      Return ZoneBindingSource
    End Get
  End Property

  Private ReadOnly Property ZoneEditOnCellChange As Boolean
    Get
      Return True
    End Get
  End Property

  Private ReadOnly Property ZoneForm As System.Windows.Forms.Form
    Get
      Return Me
    End Get
  End Property

  ''' <summary>
  ''' Reads the focused venue row directly from GridView1. When no row is focused or the grid is
  ''' empty, it returns an empty list so the zone grid still binds.
  ''' </summary>
  Public Function GetZoneDatasource() As System.Collections.IList
    Dim v As Venue = GridView1.GetRow(GridView1.FocusedRowHandle)
    If v IsNot Nothing Then
      Return DAL.OBJ.Zone.DB.GetZonesandSequences(v)
    End If
    Return New List(Of Zone)

  End Function

  Private ReadOnly Property ZoneGV As DevExpress.XtraGrid.Views.Grid.GridView
    Get
      Return gvZone
    End Get
  End Property

  Private ReadOnly Property ZoneISERV As CR.Serv.IService(Of Zone)
    Get
      Return Zone.DB
    End Get
  End Property

  ''' <summary>
  ''' With a zone, shows its name and captions the update button "Update " plus the display name of
  ''' ZoneSequence. With Nothing, only the zone name is cleared. The benable argument is not read.
  ''' </summary>
  Public Sub UpdateZoneButtons(editobject As Zone, benable As Boolean)
    If editobject IsNot Nothing Then
      BarZoneName.Caption = editobject.ZoneName
      barUpdateZone1.Caption = "Update " & ObjectNames.GetName(Of ZoneSequence)()

    Else
      BarZoneName.Caption = ""
    End If
  End Sub


  ''' <summary>
  ''' Opens the sequence editor modally for the current zone; does nothing when no zone is current.
  ''' </summary>
  Private Sub barUpdateZone_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barUpdateZone1.ItemClick
    Dim editobject = lfz.GetCurrent
    If editobject IsNot Nothing Then
      Dim ns As New frmSequences(editobject)
      ns.ShowDialog()
    End If
  End Sub

  ''' <summary>
  ''' Handles the change while it is still pending. The new value becomes the zone's ImageName, the
  ''' displayed image is refreshed, and the zone is saved straight through Zone.DB rather than
  ''' through the list helper's save path.
  ''' </summary>
  Private Sub reicbImage_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles reicbImage.EditValueChanging
    Dim i = e.NewValue
    Dim zone = lfz.GetCurrent
    zone.ImageName = i
    _rifd.Updateimage(zone)
    DAL.OBJ.Zone.DB.SaveObject(zone)

  End Sub
End Class
