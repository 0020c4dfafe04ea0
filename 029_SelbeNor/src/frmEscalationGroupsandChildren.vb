' Manages escalation schedules and their ordered steps in one window. The schedule grid is driven
' by EscalationGroupListFuncs through the form's own interface members, and the step grid by
' EscalationListFuncs through the EscalationListForm adapter. When a schedule is selected,
' UpdateButtons rebinds EscalationBindingSource to that schedule's Escalation_List, so step edits
' act on the in-memory list the schedule holds. Both helpers are built in the constructor after
' InitializeComponent. The toolbar handlers insert blank, repeat and cancel steps into the current
' schedule, export it to XML, and import a schedule from XML, saving it and its steps before
' adding it to the grid.
Imports NMApp
Imports CalviLio
''' <summary>
''' Lists schedules on the left and the selected schedule's escalation steps on the right. It
''' implements the list-form interface for the schedules; the escalation members are Private and
''' reached only through EscalationListForm.
''' </summary>
Public Class frmEscalationGroupsandChildren
    Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup)
    ''' <summary>
    ''' override to change the default "Add" behaviour
    ''' </summary>
    ''' <remarks></remarks>
    Private Class EscalationGroupListFuncs
        Inherits CalviLio.ListFormFuncBase(Of DAL.OBJ.EscalationGroup)
        Private frm As frmEscalationGroupsandChildren
        Sub New(ByVal frm As frmEscalationGroupsandChildren)
            MyBase.New()
            ' The form itself is the list form here, because it implements IListFormBase for
            ' schedules directly.
            ListForm = frm
            Me.frm = frm
        End Sub
        Protected Overrides Function GetAddButtonText() As String
            Return "Add Schedule"
        End Function
        ''' <summary>
        ''' Adds the schedule inline as the grid's new-item row instead of calling the base add
        ''' path. It also gives the new schedule an empty step list, so the step grid has a real
        ''' list to bind and steps have somewhere to go.
        ''' </summary>
        Protected Overrides Sub OnAddClick()
            gv.AddNewRow()
            ' NewItemRowHandle addresses the row that AddNewRow has just opened, so Group is the
            ' object being created.
            Dim Group As DAL.OBJ.EscalationGroup = gv.GetRow(DevExpress.XtraGrid.GridControl.NewItemRowHandle)
            If (Group.Escalation_List Is Nothing) Then Group.Escalation_List = New List(Of DAL.OBJ.Escalation)
        End Sub
    End Class

    ''' <summary>
    ''' Implementation of LFFBase for the Escalation object
    ''' </summary>
    ''' <remarks></remarks>
    Private Class EscalationListFuncs
        Inherits CalviLio.ListFormFunctions(Of DAL.OBJ.Escalation, frmEditEscalation)
        Private frm As frmEscalationGroupsandChildren

        Sub New(ByVal frm As frmEscalationGroupsandChildren)
            MyBase.New()
            ' The form's own IForm, GV, BS and similar members already serve the schedule list, so
            ' the step list gets an adapter that maps the same interface onto the escalation
            ' controls.
            ListForm = New EscalationListForm(frm)
            Me.frm = frm
        End Sub
        Protected Overrides Function GetAddButtonText() As String
            Return "Add"
        End Function
        Private ReadOnly Property Parent As frmEscalationGroups
            Get
                Return ifrm.form
            End Get
        End Property
        ''' <summary>
        ''' After a step is removed, the current schedule renumbers its remaining steps through
        ''' ReindexEscalations.
        ''' </summary>
        Protected Overrides Sub OnDelete(ByVal obj As DAL.OBJ.Escalation)
            frm._lffEscalationGroup.GetCurrent.ReindexEscalations()
        End Sub
        ''' <summary>
        ''' Links the new step to the selected schedule and places it after the existing steps. For
        ''' example, a schedule holding three steps (levels 0, 1 and 2) gives the new step level 3,
        ''' and a schedule with no list gives it level 0.
        ''' </summary>
        Protected Overrides Sub BeforeAdd(ByVal obj As DAL.OBJ.Escalation)
            Dim p As DAL.OBJ.EscalationGroup = frm._lffEscalationGroup.GetCurrent
            obj.EscalationGroup_Parent = p
            If p.Escalation_List Is Nothing = False Then
                obj.EscalationLevel = p.Escalation_List.Count
            Else
                obj.EscalationLevel = 0
            End If
        End Sub
        Protected Overrides Sub OnAddClick()
            MyBase.OnAddClick()
        End Sub
        ''' <summary>
        ''' Once loading finishes, only the upper bounds of the spin editors are set: 59 for minutes
        ''' and seconds and 99 for the level.
        ''' </summary>
        Protected Overrides Sub AtEndOfLoad()
            frm.respinMins.MaxValue = 59
            frm.respinsecs.MaxValue = 59
            frm.respinlevel.MaxValue = 99
        End Sub

    End Class
    ''' <summary>
    ''' The step list's side of the form. The schedule list already implements the form and data
    ''' source members that both lists share by name (IForm, IGetDataSource), so the step list
    ''' reaches its own grid, binding source and data source through this view of the form.
    ''' </summary>
    Private Class EscalationListForm
        Implements CalviLio.IListForm(Of DAL.OBJ.Escalation)
        Private ReadOnly _f As frmEscalationGroupsandChildren
        Sub New(f As frmEscalationGroupsandChildren)
            _f = f
        End Sub
        Public ReadOnly Property form As Form Implements CalviLio.IForm.form
            Get
                Return _f.EscalForm
            End Get
        End Property
        Public Function GetDatasource() As System.Collections.IList Implements CalviLio.IGetDataSource.GetDatasource
            Return _f.GetDatasourceEscal()
        End Function
        Public ReadOnly Property BS As BindingSource Implements CalviLio.IBindingSource(Of DAL.OBJ.Escalation).BS
            Get
                Return _f.EscalBS
            End Get
        End Property
        Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IGridView(Of DAL.OBJ.Escalation).GV
            Get
                Return _f.GVEscal
            End Get
        End Property
        ''' <summary>
        ''' Forwards to the form's Private UpdateButtons overload. That overload is chosen by its
        ''' Escalation argument type, not the EscalationGroup one used by the schedule list.
        ''' </summary>
        Public Sub UpdateButtons(editobject As DAL.OBJ.Escalation, benable As Boolean) Implements CalviLio.IGridUIEvents(Of DAL.OBJ.Escalation).UpdateButtons
            _f.UpdateButtons(editobject, benable)
        End Sub
        Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormOptions(Of DAL.OBJ.Escalation).EditOnCellChange
            Get
                Return _f.EditOnCellChangeEscal
            End Get
        End Property
        Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.Escalation) Implements CalviLio.IListFormFunction(Of DAL.OBJ.Escalation).ISERV
            Get
                Return _f.ISERVEscal
            End Get
        End Property
        Public ReadOnly Property BarAdd As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).BarAdd
            Get
                Return _f.BarAddEscal1
            End Get
        End Property
        Public ReadOnly Property BarDelete As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Escalation).BarDelete
            Get
                Return _f.BarDeleteEscal
            End Get
        End Property
        Public ReadOnly Property BarEdit As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListForm(Of DAL.OBJ.Escalation).BarEdit
            Get
                Return _f.BarEdit
            End Get
        End Property
    End Class
    ''' <summary>
    ''' The list helpers are created after InitializeComponent because the adapter and its members
    ''' hand out designer controls. The user group binding source is filled once here from
    ''' GetAllByName.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _lffEscalationGroup = New EscalationGroupListFuncs(Me)
        _lffEscalation = New EscalationListFuncs(Me)
        UserGroupBindingSource.DataSource = DAL.OBJ.UserGroup.DB.GetAllByName()
    End Sub
#Region "List Definitions"
    Public ReadOnly Property BarAdd As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).BarAdd
        Get
            Return barAddSchedule
        End Get
    End Property
    Public ReadOnly Property BarDelete As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).BarDelete
        Get
            Return barDeleteSchedule
        End Get
    End Property
    Public ReadOnly Property BS As System.Windows.Forms.BindingSource Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).BS
        Get
            Return EscalationGroupBindingSource
        End Get
    End Property
    Public ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).form
        Get
            Return Me
        End Get
    End Property
    ''' <summary>
    ''' Shadows the form's inherited member of the same name. The schedule objects returned here are
    ''' the ones whose Escalation_List UpdateButtons later binds, so the steps shown are those
    ''' loaded with each schedule.
    ''' </summary>
    Public Shadows Function GetDatasource() As System.Collections.IList Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).GetDatasource
        Return DAL.OBJ.EscalationGroup.DB.GetAllandChildren()
    End Function
    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).GV
        Get
            Return gvSchedules
        End Get
    End Property
    Private _lffEscalationGroup As EscalationGroupListFuncs
    ''' <summary>
    ''' Receives the selected schedule from the schedule list. It creates an empty step list when
    ''' none exists, so steps added in the grid land in the schedule object. With no selection, the
    ''' binding source is given the Escalation type, which keeps the grid's columns but shows no
    ''' rows, and inserting is disabled.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As DAL.OBJ.EscalationGroup, ByVal benable As Boolean) Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).UpdateButtons
        If (editobject Is Nothing = False) Then
            If editobject.Escalation_List Is Nothing Then editobject.Escalation_List = New List(Of DAL.OBJ.Escalation)
            EscalationBindingSource.DataSource = editobject.Escalation_List
            barInsertEscalation.Enabled = True
        Else
            barInsertEscalation.Enabled = False
            EscalationBindingSource.DataSource = GetType(DAL.OBJ.Escalation)
        End If
    End Sub

    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.EscalationGroup) Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).ISERV
        Get
            Return DAL.OBJ.EscalationGroup.DB
        End Get
    End Property
    Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormBase(Of DAL.OBJ.EscalationGroup).EditOnCellChange
        Get
            ' Schedules are edited directly in the cell, while the step list returns False from
            ' EditOnCellChangeEscal and uses its edit form instead.
            Return True
        End Get
    End Property

#End Region
    Private Sub frmEscalationGroups_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Hides the title-bar buttons, which leaves barExit as the form's own close control.
        ControlBox = False
    End Sub
    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub

    Private _lffEscalation As EscalationListFuncs
#Region "Escalation Form Interface"
    Private ReadOnly Property BarAddEscal1 As DevExpress.XtraBars.BarButtonItem
        Get
            Return BarAddEscalation
        End Get
    End Property
    Private ReadOnly Property BarDeleteEscal As DevExpress.XtraBars.BarButtonItem
        Get
            Return barDeleteEscalation
        End Get
    End Property
    Private ReadOnly Property EscalBS As BindingSource
        Get
            Return EscalationBindingSource
        End Get
    End Property
    Private ReadOnly Property EscalForm As System.Windows.Forms.Form
        Get
            Return Me
        End Get
    End Property
    Public Function GetDatasourcedev() As System.Collections.IList
        ' The current schedule's own steps (the list UpdateButtons binds), or none without a schedule.
        Return If(_lffEscalationGroup.GetCurrent?.Escalation_List, New List(Of DAL.OBJ.Escalation))
    End Function
    ''' <summary>
    ''' The step adapter's data source, reached only through EscalationListForm.
    ''' </summary>
    Private Function GetDatasourceEscal() As System.Collections.IList
        Return GetDatasourcedev()
    End Function
    Private ReadOnly Property GVEscal As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return gvEscalation
        End Get
    End Property
    Private ReadOnly Property ISERVEscal As CR.Serv.IService(Of DAL.OBJ.Escalation)
        Get
            Return DAL.OBJ.Escalation.DB
        End Get
    End Property
    Sub UpdateButtonsDev(ByVal editobject As DAL.OBJ.Escalation, ByVal benable As Boolean)
        If editobject Is Nothing = False Then
            ' A step flagged as DefaultEscalation cannot be deleted. The caption shows the step's
            ' level number, converted to text.
            barDeleteEscalation.Enabled = (editobject.DefaultEscalation = False)
            BarEscalationName.Caption = editobject.EscalationLevel
        Else
            BarEscalationName.Caption = ""
        End If
    End Sub
    Private Sub UpdateButtons(ByVal editobject As DAL.OBJ.Escalation, ByVal benable As Boolean)
        UpdateButtonsDev(editobject, benable)
    End Sub
    Private ReadOnly Property EditOnCellChangeEscal As Boolean
        Get
            Return False
        End Get
    End Property
    ReadOnly Property BarEdit As DevExpress.XtraBars.BarButtonItem
        Get
            Return EditBar
        End Get
    End Property
    ''' <summary>
    ''' Blanks the colour editor's text so the cell shows only the colour swatch.
    ''' </summary>
    Private Sub RepositoryItemColorEdit1_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles RepositoryItemColorEdit1.CustomDisplayText
        e.DisplayText = ""
    End Sub
#End Region

    ''' <summary>
    ''' Inserts a blank step into the current schedule relative to the selected step, with placement
    ''' decided by InsertEscalation.
    ''' </summary>
    Private Sub barInsertEscalation_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barInsertEscalation.ItemClick
        Dim Escal As New DAL.OBJ.Escalation
        Dim El As List(Of DAL.OBJ.Escalation) = EscalationBindingSource.DataSource
        Dim Group = _lffEscalationGroup.GetCurrent
        Dim Escalation As DAL.OBJ.Escalation = _lffEscalation.GetCurrent
        Escal.EscalationType = EscalationType.BlankEscalation
        Group.InsertEscalation(Escal, Escalation)
        ' Escalation_List is a plain List, which raises no change notifications, so the grid has
        ' to be refreshed by hand after InsertEscalation.
        Me.gvEscalation.RefreshData()

    End Sub

    Private Sub barInsertRepeat_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barInsertREpeat.ItemClick
        ' Without a selected schedule there is nothing to add a repeat step to.
        If _lffEscalationGroup.GetCurrent Is Nothing Then Return
        Dim Escal As List(Of DAL.OBJ.Escalation) = EscalationBindingSource.DataSource
        Dim Group = _lffEscalationGroup.GetCurrent
        Dim Escalation As DAL.OBJ.Escalation = _lffEscalation.GetCurrent
        ' GetRepeatCall builds a repeat step for this schedule. The user edits it in the dialog,
        ' and it is inserted only when the dialog returns OK, so cancelling leaves the schedule
        ' unchanged.
        Dim RepeatCall = DAL.OBJ.Escalation.GetRepeatCall(Group)
        Dim Repeatcall_Form As New frmRepeatCallEsc
        Repeatcall_Form.SetObject(RepeatCall)
        Repeatcall_Form.ShowDialog()
        If Repeatcall_Form.DialogResult = DialogResult.OK Then
            Group.InsertEscalation(RepeatCall, Escalation)
            Me.gvEscalation.RefreshData()
        End If
    End Sub

    Private Sub barAddCancel_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddCancel.ItemClick
        Dim Group = _lffEscalationGroup.GetCurrent
        If Group Is Nothing Then Return
        Dim Escalation As DAL.OBJ.Escalation = _lffEscalation.GetCurrent
        ' The cancel step's level is the current step count, and it is appended with Add rather
        ' than InsertEscalation, so it always goes last. For example, with four steps (levels 0 to
        ' 3) it gets level 4 at index 4.
        Dim RepeatCall = DAL.OBJ.Escalation.GetCancelCall(Group, Group.Escalation_List.Count)
        Dim Repeatcall_Form As New frmRepeatCallEsc
        Repeatcall_Form.SetObject(RepeatCall)
        Repeatcall_Form.ShowDialog()
        If Repeatcall_Form.DialogResult = DialogResult.OK Then
            Group.Escalation_List.Add(RepeatCall)
            Me.gvEscalation.RefreshData()
        End If
    End Sub

    Private Sub barCreateXmlFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCreateXmlFile.ItemClick
        Dim ControlGroup As DAL.OBJ.EscalationGroup = _lffEscalationGroup.GetCurrent
        If ControlGroup Is Nothing Then Return
        With Me.SaveFileDialog1
            ' Reset clears settings left over from an earlier use of the shared dialog before the
            ' folder and name are set.
            .Reset()
            ' CreateDirectory does nothing if the folder already exists, so the initial directory
            ' is always present.
            System.IO.Directory.CreateDirectory(NMApp.Registry.Inst.DocumentPath)
            .InitialDirectory = NMApp.Registry.Inst.DocumentPath
            ' The suggested file name is the schedule's GroupName plus .xml.
            .FileName = ControlGroup.GroupName & ".xml"

            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim x As New CR.Serialisation.XMLSerialise(.FileName)
                x.Serialise(ControlGroup.GetXmlInfo())
                ' XMLSerialise reports failures through serr rather than by throwing, so an empty
                ' serr means the file was written.
                If x.serr <> "" Then MsgBox(x.serr)
            End If
        End With
    End Sub
    Private Sub bargeSerialGroup_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bargeSerialGroup.ItemClick
        With Me.OpenFileDialog1
            System.IO.Directory.CreateDirectory(NMApp.Registry.Inst.DocumentPath)
            .InitialDirectory = NMApp.Registry.Inst.DocumentPath
            ' Limits the dialog to files ending in .xml.
            .Filter = "XmlFiles | *.xml"

            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim x As New CR.Serialisation.XMLSerialise(.FileName)
                Try
                    ' The file is read as the EScGroupXML shape and then converted into an
                    ' EscalationGroup with its Escalation_List.
                    Dim eg As DAL.OBJ.EscalationGroup = x.Deserialise(Of DAL.OBJ.EscalationGroup.EScGroupXML)().GetEscalationGroup()
                    ' The schedule is saved before its steps, and each step is saved one at a
                    ' time.
                    DAL.OBJ.EscalationGroup.DB.SaveObjectSimple(eg)
                    For Each esc As DAL.OBJ.Escalation In eg.Escalation_List
                        DAL.OBJ.Escalation.DB.SaveObjectSimple(esc)
                    Next
                    ' Adds the saved schedule to the grid's in-memory list instead of reloading
                    ' from the database. The cast requires the binding source to hold a List of
                    ' EscalationGroup.
                    CType(EscalationGroupBindingSource.DataSource, List(Of DAL.OBJ.EscalationGroup)).Add(eg)
                    Me.gvSchedules.RefreshData()
                Catch ex As Exception
                    ' Exceptions are moved into serr so that read, conversion and save failures
                    ' all reach the user through the same message box below.
                    x.serr = ex.Message
                End Try
                If x.serr <> "" Then MsgBox(x.serr)
            End If
        End With
    End Sub

End Class
