' Shows every analog sensor in an editable DevExpress grid and reloads the list from the database
' every five seconds. The form implements IListFormBase, so the nested lffAnaSensor helper can
' reach the binding source, grid view, service and add/delete buttons through it. New and cloned
' sensors get their SIndex and ConIndex from the saved rows before they are stored. A shared pause
' flag, toggled from the toolbar, stops the timer's reloads while the user edits.
Imports DORMERIX.Objects
Imports CR.Serv
Imports NMApp
Imports DAL.OBJ
Imports WelneRia
Imports CalviLio
Imports DAL
Imports CodeEx
Imports DORMERIX
Imports AldaZa
Imports AldaZa.GridForm
Imports SQLLib
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Grid
Public Class frmAnaSensorConfig
    Implements IListFormBase(Of AnaSensor)
    ''' <summary>
    ''' The helper exists from field initialisation, but it has no form until the constructor
    ''' assigns ListForm after InitializeComponent has created the controls it exposes.
    ''' </summary>
    Private lfb As New lffAnaSensor
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lfb.ListForm = Me

    End Sub


    ''' <summary>
    ''' Editor builder that gives the SensorBaseUnit_Parent column a list from
    ''' SensorBaseUnit.DB.GetNmconParents, displayed by UnitName; every other property falls back to
    ''' the base behaviour.
    ''' </summary>
    Private Class eb
        Inherits EditorBuilder
        Private prop As AnaSensor.XProp = AnaSensor.Prop
        Protected Overrides Function GetListData(ByVal sproperty As String) As ListData
            If sproperty = prop.SensorBaseUnit_Parent.ToString Then
                Return New ListData(SensorBaseUnit.DB.GetNmconParents, SensorBaseUnit.Prop.UnitName.ToString)
            End If
            Return MyBase.GetListData(sproperty)
        End Function

        ''' <summary>
        ''' Repeats the GetListData rule so that lookup editors offer the same parent list as plain
        ''' list editors.
        ''' </summary>
        Protected Overrides Function GetLookUpEditList(Of t)(ByVal sproperty As String, ByVal ph As STypes.TDWrapper) As ListData
            If sproperty = prop.SensorBaseUnit_Parent.ToString Then
                Return New ListData(SensorBaseUnit.DB.GetNmconParents, SensorBaseUnit.Prop.UnitName.ToString)
            End If
            Return MyBase.GetLookUpEditList(Of t)(sproperty, ph)
        End Function
    End Class

    Private Class Fgh
        Inherits FormGridH(Of AnaSensor)

        Public Sub New(ByVal frm As frmSensorConnections)
            MyBase.New(frm, NMConnection.DB, New eb, False)

        End Sub
        Private ReadOnly Property frmlb() As frmSensorConnections
            Get
                Return _frm
            End Get
        End Property
        Protected Overrides Function GetDataSource() As System.Collections.Generic.IList(Of AnaSensor)
            Return CType(NMConnection.DB.GetByTargetType(ConnectionTargets.Analog), List(Of NMConnection))
        End Function

        Protected Overrides Sub OnAddnew(ByVal ansnew As AnaSensor)
            MyBase.OnAddnew(ansnew)

        End Sub
        Private Class eb
            Inherits EditorBuilder

            Protected Overrides Function GetListData(ByVal sproperty As String) As ListData
                Return MyBase.GetListData(sproperty)
            End Function
            Protected Overrides Function GetLookUpEditList(Of t)(ByVal sproperty As String, ByVal ph As STypes.TDWrapper) As ListData
                Return MyBase.GetLookUpEditList(Of t)(sproperty, ph)
            End Function
        End Class
    End Class

    ''' <summary>
    ''' A 5000 ms interval makes the grid reload every five seconds. Hiding the control box leaves
    ''' the Exit bar button as the way to close the form.
    ''' </summary>
    Private Sub frmAnaSensors_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Interval = 5000
        Timer1.Enabled = True
        ControlBox = False
    End Sub

    Private Class lffAnaSensor
        Inherits ListFormFuncBase(Of AnaSensor)
        Public Sub New()
        End Sub
        Protected Overrides Sub onAddObject(ByVal OBJ As AnaSensor)
            UpdateNew(OBJ)
        End Sub
        ''' <summary>
        ''' Resets the key to 0 so the object counts as new, then gives it the next free indexes.
        ''' For each saved row (key not 0) with the same category instance, SIndex rises to at least
        ''' that row's SIndex + 1. ConIndex follows the same rule for rows with the same base unit.
        ''' Example: saved SIndex values 2 and 5 in one category, new value 0 → 3 → 6. The parents
        ''' are compared by reference with Is, so rows whose parents are equal but are other
        ''' instances are not counted.
        ''' </summary>
        Public Sub UpdateNew(ByVal ansNew As AnaSensor)

            If ansNew IsNot Nothing Then
                ansNew.PrimaryKey = 0
                Dim ana As AnaSensor
                For Each ana In GetList
                    If ana.PrimaryKey <> 0 Then
                        If ana.SensorCategory_Parent Is ansNew.SensorCategory_Parent Then
                            ansNew.SIndex = CShort(Math.Max(ana.SIndex + 1, ansNew.SIndex))
                        End If
                        If ana.SensorBaseUnit_Parent Is ansNew.SensorBaseUnit_Parent Then
                            ansNew.ConIndex = Math.Max(ana.ConIndex + 1, ansNew.ConIndex)
                        End If

                    End If

                Next ana
            End If
        End Sub
        Protected Overrides Sub SaveObject(ByVal obj As AnaSensor)
            AnaSensor.DB.SaveWithProplist(obj)
        End Sub
        ''' <summary>
        ''' Here eb resolves to the form-level builder, so the helper's editors get the base-unit
        ''' parent list.
        ''' </summary>
        Protected Overrides Function getEditorBuilder() As EditorBuilder
            Return New eb
        End Function

    End Class


    Public ReadOnly Property BS As BindingSource Implements IListFormBase(Of AnaSensor).BS
        Get
            Return AnaSensorBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of AnaSensor).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As Form Implements IListFormBase(Of AnaSensor).form
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Loads every sensor through AnaSensor.DB.Getall.
    ''' </summary>
    Public Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of AnaSensor).GetDatasource
        Return AnaSensor.DB.Getall
    End Function

    Public ReadOnly Property GV As GridView Implements IListFormBase(Of AnaSensor).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As IService(Of AnaSensor) Implements IListFormBase(Of AnaSensor).ISERV
        Get
            Return AnaSensor.DB
        End Get
    End Property

    ''' <summary>
    ''' Puts the edited sensor's name on the caption bar, or clears it when no object is selected.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As AnaSensor, ByVal benable As Boolean) Implements IListFormBase(Of AnaSensor).UpdateButtons
        If editobject IsNot Nothing Then
            barName.Caption = editobject.SensorName
        Else
            barName.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' These private implementations hand the interface the designer's bar buttons without making
    ''' them public members of the form.
    ''' </summary>
    Private ReadOnly Property BarAdd1 As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of AnaSensor).BarAdd
        Get
            Return BarAdd
        End Get
    End Property
    Private ReadOnly Property BarDelette As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of AnaSensor).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' The clone gets new indexes and joins the grid list before validation, so it is added even
    ''' when it fails IsValid. Only a valid clone is saved; otherwise the user sees its SError text.
    ''' </summary>
    Private Sub barclone_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barclone.ItemClick
        Dim currentitem As AnaSensor = lfb.GetCurrent
        If currentitem IsNot Nothing Then
            Dim newitem As AnaSensor = CType(currentitem.DBCloneMe, AnaSensor)
            lfb.UpdateNew(newitem)
            lfb.GetList.Add(newitem)
            If newitem.IsValid Then
                AnaSensor.DB.SaveWithProplist(newitem)
            Else
                MsgBox(newitem.SError)
            End If

            GridView1.RefreshData()
        End If

    End Sub
    ''' <summary>
    ''' Shared by the timer and the pause button; while True, ticks leave the binding source alone.
    ''' </summary>
    Dim _pause As Boolean = False
    ''' <summary>
    ''' Each tick replaces the data source with a fresh list from the database, then redraws the
    ''' CurrentLevel cell in every visible row. With zero rows the loop does nothing.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Not _pause Then
            Dim Newlist As Generic.List(Of AnaSensor) = AnaSensor.DB.Getall
            AnaSensorBindingSource.DataSource = Newlist
            Dim i As Int32
            For i = 0 To GridView1.RowCount - 1
                GridView1.RefreshRowCell(i, colCurrentLevel)
            Next
        End If
    End Sub

    ''' <summary>
    ''' After the toggle, the caption names what the next click will do.
    ''' </summary>
    Private Sub BarPause_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPause.ItemClick
        _pause = Not _pause
        If _pause Then
            BarPause.Caption = "Resume Update"
        Else
            BarPause.Caption = "Pause Update"
        End If
    End Sub
End Class
