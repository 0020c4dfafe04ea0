' Lists and edits sensor base unit records in a DevExpress grid. The nested list helper supplies
' the generic list behaviour, and the form exposes its grid, binding source, buttons, data service
' and data source to it through the interface members. When the form is built with a connection,
' it shows only the units under that connection and attaches that connection to each new or saved
' unit. A five-second timer reloads the list while updating is switched on, and closing the form
' asks the shared sensor button handler to update the sensor buttons.
Imports CodeEx
Imports [Stypes] = CodeEx.STypes
Imports NMApp
Imports DAL.CoreDAL
Imports CalviLio
Imports CalviLio.VarioSC.App.UILogicMain
Imports AldaZa

Public Class frmSensorBaseUnits
    Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit)
    ''' <summary>
    ''' Built with the form as its parent so its save and add hooks can read _nmcon; both
    ''' constructors also set ListForm after InitializeComponent.
    ''' </summary>
    Private _lfb As lffSensorBaseUnit = New lffSensorBaseUnit(Me)
    ''' <summary>
    ''' Stays Nothing when the parameterless constructor is used, which sends GetDatasource,
    ''' BeforeSave and onAddObject down their unfiltered paths.
    ''' </summary>
    Private _nmcon As DAL.OBJ.NMConnection
    Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection)
        InitializeComponent()
        _lfb.ListForm = Me
        _nmcon = nmcon
    End Sub
    Public Sub New()
        InitializeComponent()
        _lfb.ListForm = Me
    End Sub
    ReadOnly Property BS As BindingSource Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit).BS
        Get
            Return SensorBaseUnitBindingSource
        End Get
    End Property
    ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit).EditOnCellChange
        Get
            Return True
        End Get
    End Property
    ReadOnly Property form As Form Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit).GetDatasource
        ' With no connection the list comes from GetNmconParents; otherwise it holds only the
        ' units loaded for that connection.
        If _nmcon Is Nothing Then
            Return DAL.OBJ.SensorBaseUnit.DB.GetNmconParents
        Else
            Return DAL.OBJ.SensorBaseUnit.DB.GetAllFomNMcon(_nmcon)
        End If

    End Function
    ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit).GV
        Get
            Return GridView1
        End Get
    End Property

    ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.SensorBaseUnit) Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit).ISERV
        Get
            Return DAL.OBJ.SensorBaseUnit.DB
        End Get
    End Property

    ''' <summary>
    ''' Only the caption is updated here: it shows the selected unit's name, or goes blank when
    ''' nothing is selected.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As DAL.OBJ.SensorBaseUnit, ByVal benable As Boolean) Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit).UpdateButtons

        If Not editobject Is Nothing Then
            barName.Caption = editobject.UnitName
        Else
            barName.Caption = ""
        End If
    End Sub
    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
    Private ReadOnly Property IListFormBase_BarAdd As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit).BarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property
    Private ReadOnly Property IListFormBase_BarDelete As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of DAL.OBJ.SensorBaseUnit).BarDelete
        Get
            Return Me.BarDelete
        End Get
    End Property

    Private Sub frmSensorBaseUnits_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        BarToggleUpdate.Caption = "Stop Update"
        ' The interval is 5000 milliseconds, so each tick comes about five seconds apart.
        Timer1.Interval = 5000
        Timer1.Enabled = True

        ' With the control box hidden, BarExit is the form's visible way to close.
        Me.ControlBox = False
    End Sub

    Private Sub frmSensoryCategorys_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The variable is never assigned, so it holds the Boolean default False when passed.
        Dim doShowOnStart As Boolean
        CalviLio.Sensors.SensorButtonsHandler.Inst.UpdateSensorButtons(doShowOnStart)
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The button caption doubles as the on/off flag, so this text must match the strings set
        ' in the Load handler and the toggle handler exactly.
        If BarToggleUpdate.Caption = "Stop Update" Then
            _lfb.RefreshDatasource()
        End If
    End Sub

    Private Sub BarToggleUpdate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarToggleUpdate.ItemClick
        ' Switching the caption alone pauses or resumes the timer's refresh; the timer itself
        ' keeps ticking.
        If BarToggleUpdate.Caption = "Stop Update" Then
            BarToggleUpdate.Caption = "Start Update"
        Else
            BarToggleUpdate.Caption = "Stop Update"
        End If
    End Sub

    Private Class eb
        Inherits AldaZa.EditorBuilder
        Private prop As DAL.OBJ.SensorBaseUnit.XProp = DAL.OBJ.SensorBaseUnit.Prop
        ''' <summary>
        ''' For the parent-connection property, the choices are the connections whose target type is
        ''' SensorBaseUnit, shown by DeviceName; every other property uses the base list.
        ''' </summary>
        Protected Overrides Function GetListData(sproperty As String) As EditorBuilder.ListData
            If sproperty = prop.NMConnection_Parent.ToString Then
                Return New EditorBuilder.ListData(DAL.OBJ.NMConnection.DB.GetByTargetType(ConnectionTargets.SensorBaseUnit), DAL.OBJ.NMConnection.Prop.DeviceName.ToString)
            Else
                Return MyBase.GetListData(sproperty)
            End If
        End Function
        ''' <summary>
        ''' Lookup editors get the same connection list as GetListData, so both editor kinds offer
        ''' identical choices.
        ''' </summary>
        Protected Overrides Function GetLookUpEditList(Of t)(sproperty As String, ph As [Stypes].TDWrapper) As EditorBuilder.ListData
            If sproperty = prop.NMConnection_Parent.ToString Then
                Return New EditorBuilder.ListData(DAL.OBJ.NMConnection.DB.GetByTargetType(ConnectionTargets.SensorBaseUnit), DAL.OBJ.NMConnection.Prop.DeviceName.ToString)
            Else
                Return MyBase.GetLookUpEditList(Of t)(sproperty, ph)
            End If
        End Function

    End Class


    Private Class lffSensorBaseUnit
        Inherits CalviLio.ListFormFuncBase(Of DAL.OBJ.SensorBaseUnit)
        Private _parent As frmSensorBaseUnits
        Public Sub New(ByVal parent As frmSensorBaseUnits)
            _parent = parent
        End Sub
        ''' <summary>
        ''' The filter connection is assigned before the base save runs, so the saved record carries
        ''' it even if the user changed it in the grid.
        ''' </summary>
        Public Overloads Overrides Sub BeforeSave(ByVal editobject As DAL.OBJ.SensorBaseUnit)
            If Not _parent._nmcon Is Nothing Then
                editobject.NMConnection_Parent = _parent._nmcon
            End If

            MyBase.BeforeSave(editobject)

        End Sub
        ''' <summary>
        ''' New rows get the filter connection before the base add logic sees them, so they fit the
        ''' current filtered list.
        ''' </summary>
        Protected Overrides Sub onAddObject(ByVal OBJ As DAL.OBJ.SensorBaseUnit)
            If Not _parent._nmcon Is Nothing Then
                OBJ.NMConnection_Parent = _parent._nmcon
            End If
            MyBase.onAddObject(OBJ)
        End Sub
        ''' <summary>
        ''' Plugs in the nested builder so edits of the parent connection use its filtered choices.
        ''' </summary>
        Protected Overrides Function getEditorBuilder() As EditorBuilder
            Return New eb
        End Function
    End Class

End Class
