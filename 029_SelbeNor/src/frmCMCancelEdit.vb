' Provides the edit dialog for a CMCancel record and connects it to a generic EditFormBuilder
' through IEditForm, which hands the builder the form's exit and save bars, layout group and
' binding source. The nested builder's AfterLoad calls back into the form so field visibility
' matches the loaded record. After that, visibility follows the cancel-type lookup and the
' acknowledged checkbox as the user edits them. The builder also supplies the NotifyEventPKs list
' from dispatch events. A toolbar button opens a definitions dialog for the record being edited.
Imports DAL
Imports AldaZa.Redesign
Imports AldaZa.Redesign.EditForm

Public Class frmCMCancelEdit
    Implements IEditForm

    Private _builder As EB
    Public Sub New(cmc As OBJ.CMCancel)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _builder = New EB(OBJ.CMCancel.DB, Me, cmc)
    End Sub

    Public ReadOnly Property Frm As Form Implements IEditForm.Frm
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ExitBar As DevExpress.XtraBars.BarButtonItem Implements IEditForm.ExitBar
        Get
            Return Me.BarExit
        End Get

    End Property

    Public ReadOnly Property SaveBar As DevExpress.XtraBars.BarButtonItem Implements IEditForm.SaveBar
        Get
            Return Me.BarSave
        End Get
    End Property

    Public ReadOnly Property ControlGroup As DevExpress.XtraLayout.LayoutControlGroup Implements IEditForm.ControlGroup
        Get
            Return Me.LayoutControlGroup1
        End Get
    End Property

    Public ReadOnly Property BindingSource As BindingSource Implements IEditForm.BindingSource
        Get
            Return Me.CMCancelBindingSource
        End Get
    End Property

    Private Class EB
        Inherits EditFormBuilder(Of OBJ.CMCancel)
        Public Sub New(ByVal listbuider As CR.Serv.IService(Of OBJ.CMCancel), frm As frmCMCancelEdit, obj As OBJ.CMCancel)
            MyBase.New(listbuider, frm, obj)

        End Sub

        ''' <summary>
        ''' Returns the base builder's _frm as this form type. Because EB is nested, it can call the
        ''' form's private visibility methods through it.
        ''' </summary>
        Private ReadOnly Property fm As frmCMCancelEdit
            Get
                Return _frm
            End Get
        End Property


        ''' <summary>
        ''' The change handlers below only react to later edits, so the initial visibility is set
        ''' here from the loaded object.
        ''' </summary>
        Public Overrides Sub AfterLoad(obj As OBJ.CMCancel)
            fm.SetVisCancel(obj.CancelType)
            fm.setclosecallvis()
        End Sub

        Public Overrides Function GetListData(fieldName As String) As ListData

            ' Only NotifyEventPKs gets a custom list: each dispatch event is stored by its
            ' PrimaryKey and shown by its NotName. Every other field uses the base list.
            If fieldName = OBJ.CMCancel.Prop.NotifyEventPKs.ToString Then
                Dim ld As New ListData


                Dim lst = OBJ.NotifyEvent.DB.GetDispatchEvents
                ld.Lst = lst
                ld.ValueMember = "PrimaryKey"
                ld.DisplayMember = OBJ.NotifyEvent.Prop.NotName.ToString
                Return ld
            Else
                Return MyBase.GetListData(fieldName)
            End If
        End Function

    End Class

    Private Sub CancelTypeLookUpEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles CancelTypeLookUpEdit.EditValueChanging
        ' EditValueChanging fires before the new value is committed, so e.NewValue is used and the
        ' editor's current value is not read.
        Dim ct As OBJ.CMCancel.CancelTypes = e.NewValue
        SetVisCancel(ct)
    End Sub

    Private Sub SetVisCancel(ct As OBJ.CMCancel.CancelTypes)
        ' Only two cancel types change the layout. For example, All_Machines hides the
        ' machine-group item and shows the event list. Any other value leaves visibility as it
        ' was.
        Select Case ct
            Case OBJ.CMCancel.CancelTypes.All_Machines
                Me.ItemForNotifyMachineGroup_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForNotifyEventPKs.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Case OBJ.CMCancel.CancelTypes.MachineGroup
                Me.ItemForNotifyMachineGroup_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.ItemForNotifyEventPKs.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End Select
    End Sub

    Private Sub SetAcknowlegedStateCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles SetAcknowlegedStateCheckEdit.CheckedChanged
        setclosecallvis()
    End Sub


    ''' <summary>
    ''' The close-call type is only relevant once acknowledged is checked, so its item is hidden
    ''' otherwise.
    ''' </summary>
    Private Sub setclosecallvis()
        If (Me.SetAcknowlegedStateCheckEdit.Checked) Then
            Me.ItemForCloseCallType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            Me.ItemForCloseCallType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
    End Sub

    Private Sub BarDefinitions_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDefinitions.ItemClick
        ' EditObject can be Nothing; the dialog opens only for an existing object, and Using
        ' disposes it after the modal closes.
        Dim cmc As OBJ.CMCancel = _builder.EditObject

        If cmc Is Nothing = False Then
            Using f As New frmDefinitionsFromCancel(cmc)
                f.ShowDialog()
            End Using
        End If

    End Sub

    Private Class nameoj

        Public Overrides Function ToString() As String
            Return _ino.DisplayName
        End Function

        Public ReadOnly Property PrimaryKey As Object
            Get
                ' Objects that do not implement IPK report 0 as their key, while ToString always
                ' shows DisplayName.
                Dim ipk As GPI.IPK = TryCast(_ino, GPI.IPK)
                If ipk Is Nothing = False Then
                    Return ipk.PrimaryKey
                End If
                Return 0
            End Get
        End Property

        Private _ino As GPI.IDisplayFieldObject
        Public Sub New(ByVal ino As GPI.IDisplayFieldObject)
            _ino = ino
        End Sub
    End Class

    Private Sub frmCMCancelEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
