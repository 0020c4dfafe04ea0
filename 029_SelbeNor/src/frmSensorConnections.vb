''' <summary>
''' Shows and edits the connections whose target is Sensors in a grid, by exposing the form's bar
''' buttons, grid view, binding source and the form itself through IGridForm. On load, the nested
''' Fgh helper takes this form and runs the shared grid-form behaviour through those members. Fgh
''' loads the data, and it stamps each new connection as a Sensors connection.
''' </summary>
Public Class frmSensorConnections
  Implements AldaZa.GridForm.IGridForm

  Private _FormgridH As AldaZa.GridForm.FormGridH(Of DAL.OBJ.NMConnection)

  Public ReadOnly Property DeleteButton As DevExpress.XtraBars.BarButtonItem Implements AldaZa.GridForm.IGridForm.DeleteButton
    Get

      Return Me.barDelete
    End Get

  End Property

  Public ReadOnly Property AddButton As DevExpress.XtraBars.BarButtonItem Implements AldaZa.GridForm.IGridForm.AddButton
    Get
      Return BarAdd
    End Get
  End Property

  Public ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView Implements AldaZa.GridForm.IGridForm.GridView
    Get
      Return Me.GridView1
    End Get
  End Property

  Public ReadOnly Property BindingSource As BindingSource Implements AldaZa.GridForm.IGridForm.BindingSource
    Get
      Return Me.nmConnectionBindingSource
    End Get
  End Property

  Public ReadOnly Property Form As Form Implements AldaZa.GridForm.IGridForm.Form
    Get
      Return Me
    End Get
  End Property
  Private Sub frmnmConnections_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' The helper reaches the grid controls only through the IGridForm properties above, so they
    ' must return the live designer controls.
    _FormgridH = New Fgh(Me)
    _FormgridH.Load()
    ' Hiding the control box removes the title-bar close, minimize and maximize buttons, which
    ' leaves the Exit bar button to close the form.
    Me.ControlBox = False
  End Sub

  Private Class Fgh
    Inherits AldaZa.GridForm.FormGridH(Of DAL.OBJ.NMConnection)

    Public Sub New(ByVal frm As frmSensorConnections)
      MyBase.New(frm, DAL.OBJ.NMConnection.DB, New eb, False)
    End Sub
    Private ReadOnly Property frmlb As frmSensorConnections

      Get
        Return CType(_frm, frmSensorConnections)
      End Get

    End Property

    Private Class eb
      Inherits AldaZa.EditorBuilder

      ''' <summary>
      ''' Both overrides in eb call the base unchanged, so editors get the default list and lookup
      ''' data.
      ''' </summary>
      Protected Overrides Function GetListData(sproperty As String) As AldaZa.EditorBuilder.ListData
        Return MyBase.GetListData(sproperty)
      End Function

      Protected Overrides Function GetLookUpEditList(Of t)(sproperty As String, ph As CodeEx.STypes.TDWrapper) As AldaZa.EditorBuilder.ListData
        Return MyBase.GetLookUpEditList(Of t)(sproperty, ph)
      End Function

    End Class


    ''' <summary>
    ''' The grid is filled only with connections whose target type is Sensors.
    ''' </summary>
    Protected Overrides Function GetDataSource() As IList(Of DAL.OBJ.NMConnection)
      Return DAL.OBJ.NMConnection.DB.GetByTargetType(NMApp.ConnectionTargets.Sensors)
    End Function

    Protected Overrides Sub OnAddnew(obj As DAL.OBJ.NMConnection)
      ' Setting Target before the base handling makes new rows match the Sensors filter that
      ' GetDataSource applies.
      obj.Target = NMApp.ConnectionTargets.Sensors
      MyBase.OnAddnew(obj)

    End Sub

  End Class

  Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
    Me.Close()
  End Sub
End Class
