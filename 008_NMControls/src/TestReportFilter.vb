' Lets the user choose report filters in checked list boxes and stores those choices in a
' ReportInfo. The filters are days of the week, escalation groups and levels, zones, member
' groups, notification groups and notification events. Loadme fills the binding sources first,
' because the private list properties cast them back, and then wraps each list box in a
' listBoxOnly or CheckandlistBox. The wrappers key items by PrimaryKey, keep each item's
' DisplaySelected flag and turn the flags into a comma-separated key string, where an empty string
' stands for every item. GetItemsChosen reads those strings back into ReportInfo and clears the
' ones for panels the report type hides.
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Reports
Imports DAL
Imports System.Windows.Forms
Imports DORMERIX.Utilities
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports NMLogic.Reports
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports SQLLib
Imports SQLLib.Serv

Public Class TestReportFilter
    Private _CLBNG As CheckandlistBox(Of NotifyGroup)
    Private _CLBNe As listBoxOnly(Of NotifyEvent)
    Private _clZone As CheckandlistBox(Of Zone)
    Private _clbEG As CheckandlistBox(Of EscalationGroup)
    Private _clbdow As CheckandlistBox(Of EHolder)
    Private _clbMG As CheckandlistBox(Of MemberGroup)
    Private _clbescLevels As CheckandlistBox(Of IHolder)

#Region "PublicSub"

    ''' <summary>
    ''' The order of calls matters: panel visibility uses ri's report type, the data sources must
    ''' exist before the wrappers cast them, and the wrappers must exist before their check state is
    ''' adjusted.
    ''' </summary>
    Public Sub Loadme(rt As ReportTypes, Optional ri As ReportInfo = Nothing)

        ShowctlsUpdateBuilders(rt, ri)
        SetDataSourses()
        Me.CreateCheckListboxes(ri)
        ' With no saved report, checking chkNG makes the group wrapper's CheckedChanged handler
        ' mark every group selected, unless the box was already checked.
        If ri Is Nothing Then
            chkNG.Checked = True
        Else
            _CLBNG.CheckifAllselected()
            ' A new report keeps the event list as it was built, while a saved one restores its
            ' chosen events.
            If Not ri.IsNew Then
                _CLBNe.SetObjsChosen(ri.NotifyInts)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Reapplies saved filter strings to wrappers that already exist, so CreateCheckListboxes must
    ''' have run.
    ''' </summary>
    Public Sub SetItemsChosen(ri As ReportInfo)
        Me._clbescLevels.SetObjsChosen(ri.ESCInts)
        Me._clbdow.SetObjsChosen(ri.DayOfWeekEnumVals)

        Me._clbEG.SetObjsChosen(ri.EscGroupInts)
        Me._clZone.SetObjsChosen(ri.ZoneInts)

        Me._CLBNe.SetObjsChosen(ri.NotifyInts)
        Me._CLBNG.SetObjsChosen(ri.NotGroupInts)
    End Sub

#Region "PrivateSubs for loading Treelists and ListBoxes"

    Private Sub SetDataSourses()


        '**ListBoxes
        'Zone
        'Membergroup	
        'EscalationGroup	
        'Days of week	

        'Escalation Level	

        Dim lstEsLevelIntTypes As New List(Of Integer)


        For Each esc As Escalation In Escalation.DB.Getall()
            If Not lstEsLevelIntTypes.Contains(esc.EscalationLevel) Then
                lstEsLevelIntTypes.Add(esc.EscalationLevel)
            End If
        Next

        lstEsLevelIntTypes.Sort()
        IntHolderBindingSource.DataSource = IntHolder.GetIntHolders(Of IHolder)(lstEsLevelIntTypes)


        Dim lstNg As List(Of NotifyGroup) = NotifyGroup.DB.GetALLandNotifyEvents()
        NotifyGroupBindingSource.DataSource = lstNg
        ZoneBindingSource.DataSource = Zone.DB.GetAllByName()
        MemberGroupBindingSource.DataSource = MemberGroup.DB.GetAllByName()
        EscalationGroupBindingSource.DataSource = EscalationGroup.DB.GetAllByName()

        MemberGroupBindingSource.DataSource = MemberGroup.DB.GetAllByName()
        'Need to Create a Flat List of the notification Events

        Dim lst As New List(Of NotifyEvent)
        For Each ng As NotifyGroup In lstNg
            For Each ne As NotifyEvent In ng.NotifyEvent_List
                lst.Add(ne)
            Next
        Next

        NotifyEventBindingSource.DataSource = lst


        Dim lstEnumHolders As List(Of EHolder) = EnumHolder.GetHolderList(Of DayOfWeek, EHolder)(DaysOftheWeek.GetDays)
        DayofWeekEHBindingSource.DataSource = lstEnumHolders

    End Sub

    Private Sub CreateCheckListboxes(ri As ReportInfo)

        ' ri?.X passes Nothing when there is no saved report, and VB string comparison treats
        ' Nothing like "", so the wrapper starts with every item selected.
        Me._clbdow = New CheckandlistBox(Of EHolder)(clbDaysOfWeek, chkAllDaysOfWeek, DowList, ri?.DayOfWeekEnumVals)

        Me._clbEG = New CheckandlistBox(Of EscalationGroup)(clbEscGroups, chkAllEscGroups, EgList, ri?.EscGroupInts)
        Me._clbescLevels = New CheckandlistBox(Of IHolder)(clbEscalationLevels, chkAllEscLevels, EscLevelList, ri?.ESCInts)

        Me._clZone = New CheckandlistBox(Of Zone)(clbZones, chkAllZones, ZoneList, ri?.ZoneInts)


        ' The lambda reads the _CLBNe field when it runs, not when it is created, so it relies on
        ' _CLBNe being assigned below before any group invokes it.
        For Each ngr As NotifyGroup In NotifyGroupList
            ngr.ActionBeforeNE = Sub(ne) _CLBNe.MovetoItem(ne)
        Next

        Me._CLBNe = New listBoxOnly(Of NotifyEvent)(clbNotiifyEvent, NelList)
        ' The saved group filter is passed, so an empty or missing one leaves all groups checked;
        ' Loadme then adjusts the check box from the saved selection.
        Me._CLBNG = New CheckandlistBox(Of NotifyGroup)(clbNotGroups, chkNG, NotifyGroupList, ri?.NotGroupInts)
        Me._clbMG = New CheckandlistBox(Of MemberGroup)(clbMemberGroups, chlAllmemberGroups, MemberGroupList, ri?.TierInts)

        ' Each event's callback moves the group list box to the given group, and it reads _CLBNG
        ' at call time, after that field has been set.
        For Each ngr As NotifyGroup In NotifyGroupList
            For Each ne As NotifyEvent In ngr.NotifyEvent_List
                ne.ActionBeforeNGChange = Sub(ngr1) _CLBNG.MovetoItem(ngr1)
            Next
        Next

    End Sub


    ''' <summary>
    ''' A saved report's own type overrides rt. Days of week are always shown, escalation filters
    ''' only for EscalationGrphics, and notifications for every type except NotesTab.
    ''' </summary>
    Public Sub ShowctlsUpdateBuilders(rt As ReportTypes, Optional ri As ReportInfo = Nothing)


        If ri IsNot Nothing Then
            rt = ri.ReportType
        End If

        spDaysofWeek.Visible = True

        spEscGroupsandLevels.Visible = (rt = ReportTypes.EscalationGrphics)

        spNotsandNotgroups.Visible = (rt <> ReportTypes.NotesTab)


        ' Tiers appear for NotesTab or when the report includes only members; for example, an
        ' EscalationGrphics report with IncludeOnlyMembers shows them.
        If ri IsNot Nothing Then
            If ri.IncludeOnlyMembers Then
                spTiers.Visible = True
            Else
                spTiers.Visible = (rt = ReportTypes.NotesTab)
            End If
        Else
            spTiers.Visible = (rt = ReportTypes.NotesTab)

        End If

    End Sub

#End Region
#End Region


#Region "Properties"

    ''' <summary>
    ''' Each list property casts a binding source's DataSource, so it is valid only after
    ''' SetDataSourses, and a DataSource of another type throws InvalidCastException.
    ''' </summary>
    Private ReadOnly Property NelList As List(Of NotifyEvent)
        Get
            Return CType(NotifyEventBindingSource.DataSource, List(Of NotifyEvent))
        End Get
    End Property

    Private ReadOnly Property NotifyGroupList As List(Of NotifyGroup)
        Get
            Return CType(NotifyGroupBindingSource.DataSource, List(Of NotifyGroup))
        End Get
    End Property

    Private ReadOnly Property ZoneList As List(Of Zone)
        Get
            Return CType(ZoneBindingSource.DataSource, List(Of Zone))
        End Get
    End Property


    Private ReadOnly Property MemberGroupList As List(Of MemberGroup)
        Get
            Return CType(MemberGroupBindingSource.DataSource, List(Of MemberGroup))
        End Get
    End Property

    Private ReadOnly Property EgList As List(Of EscalationGroup)
        Get
            Return CType(EscalationGroupBindingSource.DataSource, List(Of EscalationGroup))
        End Get
    End Property


    Private ReadOnly Property DowList As List(Of EHolder)
        Get
            Return CType(DayofWeekEHBindingSource.DataSource, List(Of EHolder))
        End Get
    End Property

    Private ReadOnly Property EscLevelList As List(Of IHolder)
        Get
            Return CType(IntHolderBindingSource.DataSource, List(Of IHolder))
        End Get
    End Property

#End Region

#Region "Utility Classes"

    ''' <summary>
    ''' Wraps a DayOfWeek value so it can sit in a wrapper; PrimaryKey reads and writes the
    ''' inherited enum value.
    ''' </summary>
    Public Class EHolder
        Inherits EnumHolder
        Implements IDisplaySelected, System.ComponentModel.INotifyPropertyChanged

        Private _DisplaySelected As Boolean
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Property DisplaySelected As Boolean Implements IDisplaySelected.DisplaySelected
            Get
                Return _DisplaySelected
            End Get
            Set(value As Boolean)
                _DisplaySelected = value
                ' Raising PropertyChanged lets controls bound to the item pick up the new
                ' selection state.
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("DisplaySelected"))
            End Set
        End Property

        Property PrimaryKey As Object Implements IDisplaySelected.PrimaryKey
            Get
                Return _enumVal
            End Get
            Set(value As Object)
                _enumVal = value
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("PrimaryKey"))
            End Set
        End Property

    End Class
    ''' <summary>
    ''' Wraps an escalation level integer with the same selection flag and change notice as EHolder.
    ''' </summary>
    Public Class IHolder
        Inherits IntHolder
        Implements IDisplaySelected, System.ComponentModel.INotifyPropertyChanged

        Private _DisplaySelected As Boolean
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Public Sub New()

        End Sub
        Public Sub New(intval As Integer)
            MyBase.New(intval)

        End Sub

        Property DisplaySelected As Boolean Implements IDisplaySelected.DisplaySelected
            Get
                Return _DisplaySelected
            End Get
            Set(value As Boolean)
                _DisplaySelected = value
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("DisplaySelected"))
            End Set
        End Property

    End Class

    Partial Public Class listBoxOnly(Of t As IDisplaySelected)
        ''' <summary>
        ''' WithEvents wires clb_Click to whichever control is passed to the constructor.
        ''' </summary>
        Friend WithEvents clb As CheckedListBoxControl
        ''' <summary>
        ''' Maps CInt(PrimaryKey) to its item; Valuestring and SetObjsChosen walk these keys, and a
        ''' duplicate key makes the constructor throw.
        ''' </summary>
        Protected _dict As Dictionary(Of Integer, t)

        ''' <summary>
        ''' clb is already bound (by the designer) to the binding source holding lst; _dict keys
        ''' each item by its PrimaryKey.
        ''' </summary>
        Public Sub New(ByVal clb As CheckedListBoxControl, ByVal lst As List(Of t))
            Me.clb = clb
            _dict = New Dictionary(Of Integer, t)
            For Each item As t In lst
                _dict.Add(CInt(item.PrimaryKey), item)
            Next
        End Sub

        ''' <summary>
        ''' When the clicked item is a NotifyEvent, it is flagged afterclick; any other item type is
        ''' ignored.
        ''' </summary>
        Protected Overridable Sub clb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clb.Click
            Dim ne As NotifyEvent = TryCast(clb.SelectedItem, NotifyEvent)
            If ne IsNot Nothing Then ne.afterclick = True

        End Sub

        Friend Overridable Sub MovetoItem(item As t)
            clb.SelectedItem = item

        End Sub
        ''' <summary>
        ''' Each item in turn becomes the selected item, and events get the afterclick flag. Then an
        ''' empty str selects every item, while a non-empty str selects only keys found in its
        ''' parsed list; for example, "2,5" over keys 1, 2, 5 clears 1 and selects 2 and 5. Other
        ''' keys in str are ignored.
        ''' </summary>
        Public Overridable Sub SetObjsChosen(str As String)

            Dim lst As List(Of Integer) = CR.CSV.Converter.Getlist(str)
            For Each key As Integer In _dict.Keys
                clb.SelectedItem = _dict(key)

                Dim ne As NotifyEvent = TryCast(clb.SelectedItem, NotifyEvent)
                If ne IsNot Nothing Then ne.afterclick = True

                'It is in the list so should be checked if is New so shoud be All checked
                If str <> "" Then
                    If lst.Contains(key) Then
                        Dim ig = _dict(key)
                        ig.DisplaySelected = True
                    Else
                        Dim ig = _dict(key)
                        ig.DisplaySelected = False
                    End If
                Else
                    Dim ig = _dict(key)
                    ig.DisplaySelected = True
                End If
            Next

        End Sub
        ''' <summary>
        ''' Joins selected keys in dictionary order, for example keys 1, 2, 3 with 1 and 3 selected
        ''' give "1,3". When all are selected it returns "", matching SetObjsChosen's meaning of an
        ''' empty string. An empty list, or a list with nothing selected, also gives "".
        ''' </summary>
        Public ReadOnly Property Valuestring As String
            Get
                Dim str As String = ""

                Dim cnt As Integer
                Dim blnAllselected As Boolean = True
                For Each key As Integer In _dict.Keys
                    If _dict(key).DisplaySelected Then
                        If (cnt <> 0) Then str &= ","
                        str &= key.ToString
                        cnt += 1
                    Else
                        blnAllselected = False
                    End If
                Next

                If blnAllselected Then
                    Return ""
                Else
                    Return str
                End If
            End Get
        End Property

    End Class

    Public Class CheckandlistBox(Of t As IDisplaySelected)
        Inherits listBoxOnly(Of t)

        ''' <summary>
        ''' Assigned only at the end of the constructor, so check changes made before that do not
        ''' reach chkNG_CheckedChanged.
        ''' </summary>
        Friend WithEvents _chk As CheckEdit

        Public Sub New(ByVal clbNotGroups As DevExpress.XtraEditors.CheckedListBoxControl,
                       ByVal chkEdit As DevExpress.XtraEditors.CheckEdit, lst As List(Of t), Optional Filterstr As String = "")
            MyBase.New(clbNotGroups, lst)
            ' The check box is passed explicitly because _chk is still Nothing here, and it is
            ' checked only when the saved filter selects every item.
            If Filterstr <> "" Then
                SetObjsChosen(Filterstr)
                CheckifAllselected(chkEdit)
            End If

            _chk = chkEdit
            ' With no filter, checking the box fires the handler, if it was unchecked, to mark
            ' every item selected; items were not flagged yet otherwise.
            If Filterstr = "" Then _chk.Checked = True
        End Sub
        Protected Overridable Sub setactionBeforeEvents(lst As List(Of t))

        End Sub

        ''' <summary>
        ''' Sets every item's flag to the check box state. It steps the control selection to the
        ''' i-th item alongside the i-th dictionary value, both filled from the same list, and then
        ''' restores the previous selection.
        ''' </summary>
        Private Sub chkNG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chk.CheckedChanged

            Dim i As Integer = 0
            Dim idx As Object = clb.SelectedItem
            For Each igr As t In _dict.Values
                clb.SelectedItem = clb.GetItem(i)
                igr.DisplaySelected = _chk.Checked
                i += 1
            Next
            clb.SelectedItem = idx
        End Sub

        ''' <summary>
        ''' Only ever checks the box, never clears it; one unselected item leaves it unchanged, and
        ''' an empty list counts as all selected.
        ''' </summary>
        Friend Sub CheckifAllselected(Optional chk As CheckEdit = Nothing)
            For Each igr As t In _dict.Values
                If igr.DisplaySelected = False Then Exit Sub
            Next

            If chk IsNot Nothing Then
                chk.Checked = True
            Else
                _chk.Checked = True
            End If
        End Sub

    End Class
#End Region

    ''' <summary>
    ''' Visibility rules mirror ShowctlsUpdateBuilders. Filters for hidden panels are set to "",
    ''' except TierInts, which is left as it was when tiers are hidden.
    ''' </summary>
    Public Sub GetItemsChosen(ri As ReportInfo)
        ri.DayOfWeekEnumVals = _clbdow.Valuestring
        If ri.ReportType = ReportTypes.EscalationGrphics Then
            ri.EscGroupInts = _clbEG.Valuestring
            ri.ESCInts = _clbescLevels.Valuestring
        Else
            ri.EscGroupInts = ""
            ri.ESCInts = ""
        End If

        ri.ZoneInts = _clZone.Valuestring
        If ri.IncludeOnlyMembers Then
            ri.TierInts = Me._clbMG.Valuestring
        ElseIf ri.ReportType = ReportTypes.NotesTab Then
            ri.TierInts = Me._clbMG.Valuestring
        End If
        If ri.ReportType = ReportTypes.NotesTab Then
            ri.NotifyInts = ""
            ri.NotGroupInts = ""
        Else
            ri.NotifyInts = _CLBNe.Valuestring
            ri.NotGroupInts = _CLBNG.Valuestring
        End If

    End Sub

End Class
