' Builds a report filter panel of check groups for days, zones, notification groups and events,
' escalation groups and levels, and member tiers, and copies the choices to and from a ReportInfo.
' ShowctlsUpdateBuilders picks which filters a report type shows, then loads each shown filter's
' data once through Builderinit and lays the panels out left to right with CtlPositioner.
' SetItemsChosen and GetItemsChosen then move values between the controls and ReportInfo, using
' the comma-separated ID strings the builders produce. NotifyHandler keeps the notification group
' and event selections consistent as the user checks items.
Imports MiveRix
Imports NMApp.Reports
Imports DAL.OBJ
Public Class ReportFilter

    ''' <summary>
    ''' Created on the first load of escalations. SetItemsChosen and GetItemsChosen use it whenever
    ''' escalations are shown, so it must exist by then.
    ''' </summary>
    Private _EscalationLevelBuilder As EscalationLevelBuilder
    Private _NotifyHandler As NotifyHandler
    Private _CtlPositioner As CtlPositioner
    ''' <summary>
    ''' Remembers which filter types are already loaded, so switching report types does not rebuild
    ''' lists and lose the user's checks.
    ''' </summary>
    Private _BuilderInit As New Builderinit(Me)

    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub




    ''' <summary>
    ''' Days and zones are always loaded. Tiers, notifications and escalations load only while
    ''' shown, so hidden filters never query their data. Each type loads at most once per control,
    ''' because Builderinit records it even when it was skipped at load time.
    ''' </summary>
    Private Sub UpdateBuilders()
        If DesignMode Then Return

        If Me.ShowTiers Then
            _BuilderInit.InitIfNotDone(FilterTypes.Tier)
        End If

        _BuilderInit.InitIfNotDone(FilterTypes.Days)
        _BuilderInit.InitIfNotDone(FilterTypes.Zones)
        If Me.ShowNotifications Then
            _BuilderInit.InitIfNotDone(FilterTypes.Notifications)
        End If
        If Me.ShowEscalations Then
            _BuilderInit.InitIfNotDone(FilterTypes.Escalations)
        End If

        Positionfilters()


    End Sub
    ''' <summary>
    ''' Lays out the panels before the base load runs, so the first display already uses the spacing
    ''' worked out from visibility.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        Positionfilters()
        MyBase.OnLoad(e)

    End Sub
    Friend Enum FilterTypes
        Tier = 1
        Days = 2
        Zones = 3
        Notifications = 4
        Escalations = 5

    End Enum

    ''' <summary>
    ''' Widens the event list when it holds many entries. For example, 30 events give two columns
    ''' 322 wide, while 25 or fewer keep one column 161 wide. Because later panels are placed after
    ''' this one's right edge, the width must be set before positioning.
    ''' </summary>
    Private Sub Positionfilters()
        If Me.ecgNots.ControlCount > 25 Then
            ecgNots.ColumnCount = 2
            ecgNots.Width = 322
        Else
            ecgNots.ColumnCount = 1
            ecgNots.Width = 161
        End If
        ' The positioner is created on first use because the property setters call this method,
        ' and they may run before OnLoad.
        If _CtlPositioner Is Nothing Then
            _CtlPositioner = New CtlPositioner(Me)
        End If
        _CtlPositioner.PrositionCtls()

    End Sub

    ''' <summary>
    ''' Also shows or hides the escalation level box, and moves the other panels to fill or open the
    ''' gap.
    ''' </summary>
    Public Property ShowEscalations() As Boolean
        Get
            Return ecgEscGroups.Visible
        End Get
        Set(ByVal value As Boolean)
            ecgEscGroups.Visible = value
            gbEscNum.Visible = value
            Positionfilters()
        End Set
    End Property
    ''' <summary>
    ''' The getter reads only the event list, while the setter shows or hides both the groups and
    ''' the events together.
    ''' </summary>
    Public Property ShowNotifications() As Boolean
        Get
            Return ecgNots.Visible
        End Get
        Set(ByVal value As Boolean)
            ecgNotGroups.Visible = value
            ecgNots.Visible = value
            Positionfilters()
        End Set
    End Property

    Public Property ShowTiers() As Boolean
        Get
            Return Me.ecgTier.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.ecgTier.Visible = value
            Positionfilters()

        End Set
    End Property
    ''' <summary>
    ''' Fills the escalation groups from the database and builds the level checkboxes only on the
    ''' first visible call. Later calls keep the existing controls and the user's checks.
    ''' </summary>
    Private Sub LoadEscalations()
        If Me.DesignMode Then Return
        If Me.ecgEscGroups.Visible Then
            If _EscalationLevelBuilder Is Nothing Then
                _EscalationLevelBuilder = New EscalationLevelBuilder(Me.gbEscNum, Me)
                Me.ecgEscGroups.BuildFromBaseObjects(EscalationGroup.DB.Getall)
                _EscalationLevelBuilder.Init()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the handler only once, so its event wiring and list contents are built a single
    ''' time.
    ''' </summary>
    Private Sub LoadNotifications()
        If Me.DesignMode Then Return
        If Me.ecgNots.Visible Then
            If _NotifyHandler Is Nothing Then
                _NotifyHandler = New NotifyHandler(Me)
                _NotifyHandler.Init()
            End If
        End If
    End Sub
    ''' <summary>
    ''' For EscalationStats, escalations are shown. For RepeatAlarms, tiers are shown and
    ''' notifications hidden. Any other type shows notifications only, and days and zones always
    ''' stay visible. UpdateBuilders runs last so it can see the visibility set here.
    ''' </summary>
    Public Sub ShowctlsUpdateBuilders(ByVal rt As ReportTypes)
        ecbDays.Visible = True

        Me.ShowEscalations = rt = ReportTypes.EscalationStats

        ecgNotGroups.Visible = True
        ecgNots.Visible = True
        Me.ShowNotifications = Not rt = ReportTypes.RepeatAlarms


        Me.ShowTiers = rt = ReportTypes.RepeatAlarms
        UpdateBuilders()

    End Sub
    ''' <summary>
    ''' Expects ShowctlsUpdateBuilders to have run for the current report type, because shown
    ''' notifications and escalations use handlers that only exist after loading. Hidden filters are
    ''' left unchanged.
    ''' </summary>
    Public Sub SetItemsChosen(ByVal ri As DAL.OBJ.ReportInfo)
        If ecbDays.Visible Then
            ecbDays.EditValue = ri.DayOfWeekEnumVals
        End If

        If Me.ShowNotifications Then
            _NotifyHandler.SetitemsChosen(ri)
        End If

        If ecgZones.Visible Then
            ecgZones.EditValue = ri.ZoneInts
        End If
        If Me.ShowEscalations Then

            ecgEscGroups.EditValue = ri.EscGroupInts
            Me._EscalationLevelBuilder.SetItemsChosen(ri.ESCInts)

        End If
        If Me.ShowTiers Then
            Me.ecgTier.EditValue = ri.TierInts
        End If
    End Sub

    ''' <summary>
    ''' Every filter writes a value: shown filters write their current selection, and hidden ones
    ''' write an empty string. This keeps stale values from a different report type out of
    ''' ReportInfo.
    ''' </summary>
    Public Sub GetItemsChosen(ByVal ri As DAL.OBJ.ReportInfo)

        If ecbDays.Visible Then
            ri.DayOfWeekEnumVals = ecbDays.EditValue
        Else
            ri.DayOfWeekEnumVals = ""
        End If

        If Me.ShowEscalations Then

            ri.EscGroupInts = ecgEscGroups.EditValue
            ri.ESCInts = Me._EscalationLevelBuilder.GetChosenString
        Else
            ri.EscGroupInts = ""
            ri.ESCInts = ""
        End If

        If ecgZones.Visible Then
            ri.ZoneInts = ecgZones.EditValue
        Else
            ri.ZoneInts = ""
        End If
        If Me.ShowNotifications Then

            _NotifyHandler.GetItemsChosen(ri)

        Else
            ri.NotGroupInts = ""
            ri.NotifyInts = ""

        End If

        If Me.ShowTiers Then
            ri.TierInts = Me.ecgTier.EditValue
        Else
            ri.TierInts = ""
        End If
    End Sub
    ''' <summary>
    ''' Turns the escalation levels in the database into one checkbox per distinct level. The parent
    ''' argument is accepted but not kept.
    ''' </summary>
    Private Class EscalationLevelBuilder
        Inherits GroupIntCheckBoxBuilder
        Friend Sub New(ByVal gb As GroupBox, ByVal parent As ReportFilter)
            MyBase.New(gb)
        End Sub
        ''' <summary>
        ''' Removes duplicate levels and sorts them before building. For example, levels 3,1,3,2
        ''' become boxes 1, 2 and 3, and all start checked.
        ''' </summary>
        Friend Sub Init()
            Dim lst As New List(Of Integer)
            For Each esc As Escalation In Escalation.DB.Getall
                If Not lst.Contains(esc.EscalationLevel) Then
                    lst.Add(esc.EscalationLevel)
                End If
            Next
            lst.Sort()

            Me.BuildFromList(lst)
            Me.SetAllChosen(True)

        End Sub
    End Class


    ''' <summary>
    ''' Builds one checkbox per zone from the database and checks all of them. Each box's Tag holds
    ''' the zone object.
    ''' </summary>
    Private Class ZoneBuilder
        Inherits GroupCheckBoxBuilder(Of Zone)
        Private _parent As ReportFilter
        Friend Sub New(ByVal gb As GroupBox, ByVal parent As ReportFilter)
            MyBase.New(gb)
            _parent = parent
        End Sub
        Public Sub Init()
            Me.BuildFromList(Zone.DB.Getall)
            Me.SetAllChosen(True)
        End Sub
    End Class

    ''' <summary>
    ''' Manages a GroupBox that holds only integer-tagged CheckBoxes. The other methods cast every
    ''' child control to CheckBox, so nothing else may be added to the box.
    ''' </summary>
    Public Class GroupIntCheckBoxBuilder
        Protected gb As GroupBox
        Public Sub New(ByVal gb As GroupBox)
            Me.gb = gb
        End Sub
        ''' <summary>
        ''' Clears the box, then stacks checkboxes at x=20 from y=20, each one 10 pixels below the
        ''' one before. For example, with two boxes 24 high, they sit at y=20 and y=54, yloc ends at
        ''' 88, and the group height becomes 93.
        ''' </summary>
        Public Sub BuildFromList(ByVal lst As List(Of Integer))

            gb.Controls.Clear()
            Dim yloc As Integer = 20
            For Each obj As Integer In lst

                Dim cb As New System.Windows.Forms.CheckBox
                cb.Text = obj
                cb.Tag = obj
                cb.Location = New Drawing.Point(20, yloc)
                gb.Controls.Add(cb)
                yloc += cb.Height + 10
            Next

            Me.gb.Height = yloc + 5

        End Sub
        Public Sub SetAllChosen(ByVal bchosen As Boolean)
            For Each obj As CheckBox In gb.Controls
                obj.Checked = bchosen
            Next
        End Sub
        ''' <summary>
        ''' Joins the tags of the checked boxes in control order. For example, if 1 and 3 are
        ''' checked the result is "1,3". If none are checked it returns an empty string.
        ''' </summary>
        Public Function GetChosenString() As String
            Dim Str As String = ""
            Dim lng As Integer

            Dim ch As CheckBox
            For Each obj As Control In gb.Controls
                ch = CType(obj, CheckBox)
                If ch.Checked Then
                    lng = ch.Tag
                    If Str = "" Then
                        Str = lng
                    Else
                        Str = Str & "," & lng
                    End If
                End If
            Next
            Return Str

        End Function
        ''' <summary>
        ''' Checks exactly the boxes whose tag appears in the parsed list and unchecks all others,
        ''' so an empty list clears every box.
        ''' </summary>
        Public Sub SetItemsChosen(ByVal strvalue As String)
            Dim lst As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(strvalue)
            Dim ln As Integer
            For Each cb As CheckBox In gb.Controls
                ln = cb.Tag
                If lst.Contains(ln) Then
                    cb.Checked = True
                Else
                    cb.Checked = False
                End If
            Next


        End Sub
    End Class
    ''' <summary>
    ''' Works like the integer builder, but each checkbox Tag holds the data object itself, shows
    ''' its DisplayName as the text, and uses PrimaryKey as its identity in strings and
    ''' dictionaries.
    ''' </summary>
    Public Class GroupCheckBoxBuilder(Of t As {GPI.IPK})
        Protected gb As GroupBox
        Public Sub New(ByVal gb As GroupBox)
            Me.gb = gb
        End Sub
        Public Sub SetAllChosen(ByVal bchosen As Boolean)
            For Each obj As CheckBox In gb.Controls
                obj.Checked = bchosen
            Next

        End Sub
        ''' <summary>
        ''' Hook called after each checkbox is added and given its tag, so a subclass can adjust the
        ''' box or attach handlers.
        ''' </summary>
        Protected Overridable Sub OnAdd(ByVal cb As CheckBox, ByVal objt As t)

        End Sub
        ''' <summary>
        ''' Uses only the dictionary's values, in its enumeration order. The keys are not used for
        ''' layout or tags.
        ''' </summary>
        Public Sub BuildFromdict(ByVal dict As Generic.IDictionary(Of Integer, t))
            gb.Controls.Clear()
            Dim yloc As Integer = 20
            For Each disp As GPI.IDisplayFieldObject In dict.Values

                Dim cb As New System.Windows.Forms.CheckBox
                cb.Text = disp.DisplayName
                cb.Tag = disp
                cb.Location = New Drawing.Point(20, yloc)
                gb.Controls.Add(cb)
                OnAdd(cb, disp)
                yloc += cb.Height + 10
            Next

            Me.gb.Height = yloc + 5
        End Sub
        Public Sub BuildFromList(ByVal lst As IList(Of t))
            gb.Controls.Clear()
            Dim yloc As Integer = 20
            For Each disp As GPI.IDisplayFieldObject In lst

                Dim cb As New System.Windows.Forms.CheckBox
                cb.Text = disp.DisplayName
                cb.Tag = disp
                cb.Location = New Drawing.Point(20, yloc)
                gb.Controls.Add(cb)
                OnAdd(cb, disp)
                yloc += cb.Height + 10
            Next

            Me.gb.Height = yloc + 5
        End Sub
        Public ReadOnly Property ItemsChosen() As List(Of t)
            Get
                Dim lst As New List(Of t)
                Dim cb As System.Windows.Forms.CheckBox
                For Each obj As Object In gb.Controls
                    cb = obj
                    If cb.Checked Then
                        lst.Add(cb.Tag)
                    End If
                Next
                Return lst
            End Get
        End Property
        ''' <summary>
        ''' Keys the result by each checked item's PrimaryKey. Two checked items with the same key
        ''' make Dictionary.Add throw.
        ''' </summary>
        Public Function ItemChosenDict() As Generic.Dictionary(Of Integer, t)
            Dim dict As New Generic.Dictionary(Of Integer, t)
            Dim ch As CheckBox
            Dim rt As t
            For Each obj As System.Windows.Forms.Control In gb.Controls
                ch = obj
                If ch.Checked Then

                    rt = ch.Tag
                    dict.Add(rt.PrimaryKey, rt)
                End If


            Next
            Return dict
        End Function


        ''' <summary>
        ''' Match is by PrimaryKey, not by object identity, so objects loaded separately with the
        ''' same key still match.
        ''' </summary>
        Public Sub SetItemsChosen(ByVal dict As Generic.Dictionary(Of Integer, t))
            Dim ln As t

            For Each cb As CheckBox In gb.Controls
                ln = cb.Tag
                If dict.ContainsKey(ln.PrimaryKey) Then
                    cb.Checked = True
                Else
                    cb.Checked = False
                End If
            Next
        End Sub

        Public Sub SetItemsChosen(ByVal strvalue As String)
            Dim lst As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(strvalue)
            Dim ln As t
            For Each cb As CheckBox In gb.Controls
                ln = cb.Tag
                If lst.Contains(ln.PrimaryKey) Then
                    cb.Checked = True
                Else
                    cb.Checked = False
                End If
            Next


        End Sub
        ''' <summary>
        ''' Same as the integer version, but joins each checked object's PrimaryKey. For example,
        ''' checked objects with keys 5 and 9 give "5,9".
        ''' </summary>
        Public Function GetChosenString() As String
            Dim Str As String = ""
            Dim lng As t

            Dim ch As CheckBox
            For Each obj As Control In gb.Controls
                ch = CType(obj, CheckBox)
                If ch.Checked Then
                    lng = ch.Tag
                    If Str = "" Then
                        Str = lng.PrimaryKey
                    Else
                        Str = Str & "," & lng.PrimaryKey
                    End If
                End If
            Next
            Return Str

        End Function
    End Class
    ''' <summary>
    ''' Links the notification groups list to the notification events list. Checking groups selects
    ''' all their events, and checking events selects the groups that own them.
    ''' </summary>
    Private Class NotifyHandler
        Public Sub New(ByVal parent As ReportFilter)
            ecgNotGroups = parent.ecgNotGroups
            Me.ecgnots = parent.ecgNots
            _parent = parent
        End Sub
        Private _parent As ReportFilter
        ''' <summary>
        ''' Declared WithEvents so the Handles clauses below react to selection changes in the
        ''' parent's two controls.
        ''' </summary>
        WithEvents ecgNotGroups As EnumCheckGroup
        WithEvents ecgnots As EnumCheckGroup

        Friend Sub Init()
            ecgnots.BuildFromBaseObjects(NotifyEvent.DB.GetNotifyeventsForReportForm)
            Dim lst As List(Of NotifyGroup) = NotifyGroup.DB.GetALLandNotifyEvents()
            ecgNotGroups.BuildFromBaseObjects(lst)
        End Sub
        ''' <summary>
        ''' Returns the key string of the distinct parent groups of the given events. For example,
        ''' events A and B in group 1 plus C in group 2 give the keys of groups 1 and 2. A Nothing
        ''' list gives an empty string.
        ''' </summary>
        Friend Function GetNotifyGroupsString(ByVal lst As IList) As String
            Dim strRet As String
            If lst Is Nothing Then
                strRet = ""

            Else

                Dim l1 As New List(Of NotifyGroup)
                Dim ne As NotifyEvent
                For Each obj As Object In lst
                    ne = obj
                    If Not l1.Contains(ne.NotifyGroup_Parent) Then
                        l1.Add(ne.NotifyGroup_Parent)
                    End If
                Next

                strRet = CR.PropertyConverter.GetPkStringFromList(l1)
            End If
            Return strRet
        End Function
        ''' <summary>
        ''' Expands the groups into all of their events. A group's events are added even if they
        ''' appear in another selected group, and Nothing yields the result for an empty list.
        ''' </summary>
        Friend Function GetNotifyEventsstring(ByVal lst As IList(Of NotifyGroup)) As String
            Dim l1 As New List(Of NotifyEvent)
            If Not lst Is Nothing Then
                For Each ng1 As NotifyGroup In lst
                    For Each ne As NotifyEvent In ng1.NotifyEvent_List
                        l1.Add(ne)
                    Next

                Next
            End If
            Return CR.PropertyConverter.GetPkStringFromList(l1)
        End Function
        ''' <summary>
        ''' Restores only the events from ReportInfo. The group selection is then derived from those
        ''' events, so the saved group string is not read.
        ''' </summary>
        Public Sub SetitemsChosen(ByVal ri As DAL.OBJ.ReportInfo)
            ecgnots.EditValue = ri.NotifyInts
            Me.ecgNotGroups.EditValue = GetNotifyGroupsString(ecgnots.AllSelected)
        End Sub
        ''' <summary>
        ''' Selecting all groups replaces the event selection with every event of those groups.
        ''' </summary>
        Private Sub ecgNotGroups_AllObjectsareSelected(ByVal lstvalues As System.Collections.IList) Handles ecgNotGroups.AllObjectsareSelected
            ecgnots.EditValue = GetNotifyEventsstring(lstvalues)

        End Sub
        Private Sub ecgNotGroups_OneSelectionChanged(ByVal bIsSelected As Boolean, ByVal Listobj As Object) Handles ecgNotGroups.OneSelectionChanged
            ecgnots.EditValue = GetNotifyEventsstring(ecgNotGroups.AllSelected)
        End Sub
        Private Sub ecgnots_AllSelectedev(ByVal lstvalues As System.Collections.IList) Handles ecgnots.AllObjectsareSelected
            ecgNotGroups.EditValue = Me.GetNotifyGroupsString(lstvalues)
        End Sub

        ''' <summary>
        ''' Each single event toggle recomputes the group selection from all currently selected
        ''' events.
        ''' </summary>
        Private Sub ecgnots_OneSelectionChanged(ByVal bIsSelected As Boolean, ByVal Listobj As Object) Handles ecgnots.OneSelectionChanged
            Dim lst As System.Collections.IList = ecgnots.AllSelected
            ecgNotGroups.EditValue = GetNotifyGroupsString(lst)

        End Sub

        Public Sub GetItemsChosen(ByVal ri As ReportInfo)

            ri.NotGroupInts = ecgNotGroups.EditValue

            ri.NotifyInts = Me.ecgnots.EditValue

        End Sub

    End Class

    ''' <summary>
    ''' Places filter panels side by side in a fixed order: notification groups, events, zones with
    ''' days, escalation levels with groups, then tiers. The row starts at the notification groups'
    ''' current X.
    ''' </summary>
    Private Class CtlPositioner
        Private _frm As ReportFilter
        Private _ctlLIst As New List(Of TwoCtl)
        Public Sub New(ByVal frm As ReportFilter)
            _frm = frm
            Me._ctlLIst.Add(New TwoCtl(frm.ecgNotGroups, Nothing))
            Me._ctlLIst.Add(New TwoCtl(frm.ecgNots, Nothing))

            Me._ctlLIst.Add(New TwoCtl(frm.ecgZones, frm.ecbDays))
            Me._ctlLIst.Add(New TwoCtl(frm.gbEscNum, frm.ecgEscGroups))
            Me._ctlLIst.Add(New TwoCtl(frm.ecgTier, Nothing))

        End Sub
        ''' <summary>
        ''' Each pair is moved to the running x, but x only advances past visible pairs, with a 5
        ''' pixel gap. Hidden pairs therefore share a position with the next panel and take no
        ''' space.
        ''' </summary>
        Friend Sub PrositionCtls()
            Dim xloc As Integer = Me._frm.ecgNotGroups.Location.X
            For Each d As TwoCtl In _ctlLIst

                d.Left = xloc
                If d.Visible Then
                    xloc = d.Right + 5
                End If

            Next
        End Sub

    End Class

    ''' <summary>
    ''' Treats two controls stacked in one column as a single unit. The first control decides
    ''' visibility, and the second is optional.
    ''' </summary>
    Private Class TwoCtl
        Friend Ctl0 As Control
        Friend Ctl1 As Control
        Public Sub New(ByVal ctl As Control, ByVal ctl1 As Control)
            Me.Ctl0 = ctl
            Me.Ctl1 = ctl1
        End Sub
        Friend ReadOnly Property Visible As Boolean
            Get
                Return Ctl0.Visible
            End Get
        End Property
        ''' <summary>
        ''' The wider control of the pair decides where the next column may start.
        ''' </summary>
        Friend ReadOnly Property Right() As Integer
            Get
                Dim nRet As Integer
                If Me.Ctl1 IsNot Nothing Then
                    nRet = Math.Max(Ctl0.Right, Ctl1.Right)
                Else
                    nRet = Ctl0.Right
                End If
                Return nRet
            End Get
        End Property
        Friend WriteOnly Property Left As Integer
            Set(value As Integer)
                If Me.Ctl1 IsNot Nothing Then
                    Ctl1.Left = value
                End If
                Ctl0.Left = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Runs each filter type's loading once and records it in _dict. A type is marked done even if
    ''' its loader returned without building, for example when its panel was hidden.
    ''' </summary>
    Private Class Builderinit
        Private _parent As ReportFilter
        Private _dict As New Dictionary(Of FilterTypes, Boolean)
        Public Sub New(ByVal parent As ReportFilter)
            _parent = parent
        End Sub
        Friend Sub InitIfNotDone(ByVal ft As FilterTypes)
            If Not _dict.ContainsKey(ft) Then
                Select Case ft
                    Case FilterTypes.Days
                        _parent.ecbDays.BuildFromEnumList(Of DayOfWeek)(NMApp.DaysOftheWeek.GetDays)
                    Case FilterTypes.Escalations
                        _parent.LoadEscalations()
                    Case FilterTypes.Notifications
                        _parent.LoadNotifications()
                    Case FilterTypes.Tier
                        _parent.ecgTier.BuildFromBaseObjects(MemberGroup.DB.Getall)
                    Case FilterTypes.Zones
                        _parent.ecgZones.BuildFromBaseObjects(Zone.DB.Getall)
                End Select
                _dict.Add(ft, True)
            End If
        End Sub
        ''' <summary>
        ''' Reports whether a filter type has already been through InitIfNotDone.
        ''' </summary>
        Default Friend ReadOnly Property InitDone(ByVal ft As FilterTypes) As Boolean
            Get
                Return _dict.ContainsKey(ft)
            End Get
        End Property
    End Class
End Class
