' Provides an edit form for an Alert, built on DevExpress bars and layout controls. The
' constructor first sets the alert's ReverseNotType from its parent notify event, when there is
' one. It then passes the Alert data service, the form and the alert to a nested builder. That
' builder supplies lookup lists for the zone and ReverseNotType fields and leaves every other
' field to its base class. The form meets the IEditForm contract by exposing itself, its save and
' exit buttons, its layout group and its binding source.
Imports AldaZa
Imports DAL.OBJ
Imports CR


Public Class frmTimeatMachineAlert

    Implements Redesign.IEditForm

    Private Class EB
        Inherits AldaZa.Redesign.EditForm.EditFormBuilder(Of Alert)

        Private prop As New Alert.XProp()
        Public Sub New(ByVal listbuider As Serv.IService(Of Alert), ByVal frm As frmTimeatMachineAlert, obj As Alert)

            MyBase.New(listbuider, frm, obj)

        End Sub

        Private ReadOnly Property fm() As frmTimeatMachineAlert
            Get
                Return Me._frm
            End Get
        End Property

        Public Overloads Overrides Function GetListData(fieldName As String) As Redesign.ListData
            ' The zone lookup shows zone names, but its value member is the name of Alert's
            ' PrimaryKey property, not a zone property.
            If fieldName = prop.ZonePKs.ToString Then
                Dim lst = Zone.DB.GetLookupList
                Dim ld As New Redesign.ListData
                ld.Lst = lst
                ld.DisplayMember = Zone.Prop.ZoneName.ToString
                ld.ValueMember = prop.PrimaryKey.ToString
                Return ld
            ElseIf fieldName = "ReverseNotType" Then
                ' ReverseNotType offers only the cancel events as choices.
                Dim lkNot As List(Of NotifyEvent) = NotifyEvent.DB.GetCancelEvents
                Return New Redesign.ListData(lkNot)
            Else
                Return MyBase.GetListData(fieldName)
            End If

        End Function
    End Class

    Public Sub New(al As Alert)

        InitializeComponent()
        ' This runs before the builder is created, so the builder receives the alert with
        ' ReverseNotType already set. An alert without a parent event keeps its current value.
        If Not al.NotifyEvent_Parent Is Nothing Then
            al.ReverseNotType = NotifyEvent.DB.GetReversNotifyEvent(al.NotifyEvent_Parent)
        End If
        _builder = New EB(Alert.DB, Me, al)

    End Sub
    Private _builder As EB

    Private Sub frmNMConnectionEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Turning off ControlBox removes the title-bar buttons, so the bar buttons are left to
        ' close the form.
        Me.ControlBox = False
    End Sub
    Private Class nameoj
        Private _ino As GPI.IDisplayFieldObject
        Public Sub New(ByVal ino As GPI.IDisplayFieldObject)
            _ino = ino
        End Sub
        ''' <summary>
        ''' ToString returns DisplayName so that list controls show the object by its name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _ino.DisplayName
        End Function
        Public ReadOnly Property PrimaryKey
            Get
                ' If the wrapped object implements GPI.IPK, its key is returned; otherwise the
                ' result is 0.
                Dim ino = TryCast(_ino, GPI.IPK)
                If Not ino Is Nothing Then
                    Return ino.PrimaryKey
                Else
                    Return 0
                End If

            End Get
        End Property

    End Class


    ''' <summary>
    ''' These IEditForm members return this form and the controls placed on it in the designer.
    ''' </summary>
    ReadOnly Property Frm As Form Implements Redesign.IEditForm.Frm
        Get
            Return Me
        End Get
    End Property

    ReadOnly Property ExitBar As DevExpress.XtraBars.BarButtonItem Implements Redesign.IEditForm.ExitBar
        Get
            Return BarExit
        End Get
    End Property

    ReadOnly Property SaveBar As DevExpress.XtraBars.BarButtonItem Implements Redesign.IEditForm.SaveBar
        Get
            Return barSave
        End Get
    End Property

    ReadOnly Property ControlGroup As DevExpress.XtraLayout.LayoutControlGroup Implements Redesign.IEditForm.ControlGroup
        Get
            Return LayoutControlGroup2
        End Get
    End Property

    ReadOnly Property BindingSource As BindingSource Implements Redesign.IEditForm.BindingSource
        Get
            Return AlertBindingSource
        End Get
    End Property
End Class
