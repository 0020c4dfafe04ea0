''' <summary>
''' Provides a grid-based editor for sensor category records by implementing the list-form
''' interface. A nested helper, held in lfb, drives the editing through the members this form
''' exposes: binding source, grid view, data service, data source and add/delete buttons. The
''' helper's editor builder fills the ZoneSequence_Parent property's choice list with zone parents
''' and leaves every other property to the base builder. The constructor links the helper to the
''' form only after InitializeComponent, so the controls the helper reaches through those members
''' already exist. Closing the form asks the shared sensor buttons handler to refresh the sensor
''' buttons.
''' </summary>
Public Class frmSensoryCategorys
    Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory)

    Private Class lffSensorCategory
        Inherits CalviLio.ListFormFuncBase(Of DAL.OBJ.SensorCategory)

        Protected Overrides Function getEditorBuilder() As AldaZa.EditorBuilder
            Return New Ebuilder
        End Function

        Private Class Ebuilder
            Inherits AldaZa.EditorBuilder
            ''' <summary>
            ''' The property name is matched against the enum member's ToString text, so renaming
            ''' that enum member changes which name gets the zone-parent list.
            ''' </summary>
            Public Overrides Function GetListofIname(sproperty As String) As System.Collections.IList
                If sproperty = DAL.OBJ.SensorCategory.Prop.ZoneSequence_Parent.ToString Then

                    Return DAL.OBJ.ZoneSequence.DB.GetZoneParents

                Else
                    Return MyBase.GetListofIname(sproperty)

                End If
            End Function

        End Class

    End Class

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        lfb.ListForm = Me
    End Sub

    ''' <summary>
    ''' Field initializers run before the constructor body, so lfb already exists when New assigns
    ''' ListForm.
    ''' </summary>
    Private lfb As New lffSensorCategory


    ReadOnly Property BS As System.Windows.Forms.BindingSource Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory).BS
        Get
            Return Me.SensorCategoryBindingSource
        End Get
    End Property

    ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory).form
        Get
            Return Me
        End Get
    End Property

    Function GetDatasource() As System.Collections.IList Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory).GetDatasource

        ' The cast reaches Getall on the SQL service type; it throws InvalidCastException if DB is
        ' a different service implementation.
        Return CType(DAL.OBJ.SensorCategory.DB, SQLLib.Serv.SQLService(Of DAL.OBJ.SensorCategory)).Getall

    End Function

    ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory).GV
        Get
            Return Me.GridView1
        End Get
    End Property

    ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.SensorCategory) Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory).ISERV
        Get
            Return DAL.OBJ.SensorCategory.DB
        End Get
    End Property

    ''' <summary>
    ''' The caption shows the current category's name and is cleared when no object is given.
    ''' </summary>
    Sub UpdateButtons(editobject As DAL.OBJ.SensorCategory, benable As Boolean) Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory).UpdateButtons
        If editobject IsNot Nothing Then
            Me.barName.Caption = editobject.CategoryName
        Else
            Me.barName.Caption = ""
        End If

    End Sub

    ''' <summary>
    ''' These are private and renamed because the interface member names clash with the designer's
    ''' BarAdd and BarDelete fields.
    ''' </summary>
    Private ReadOnly Property BarAdd1 As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory).BarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property

    Private ReadOnly Property BarDelete1 As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.SensorCategory).BarDelete
        Get
            Return Me.BarDelete
        End Get
    End Property

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()

    End Sub

    Private Sub frmSensorCategorys_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With the control box hidden, the form is closed through the BarExit button, whose
        ' handler calls Close.
        Me.ControlBox = False

    End Sub


    Private Sub frmSensoryCategorys_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim hascats As Boolean
        CalviLio.Sensors.SensorButtonsHandler.Inst.UpdateSensorButtons(hascats)

    End Sub
End Class
