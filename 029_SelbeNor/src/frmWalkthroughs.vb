' Maintains walkthroughs, each with an ordered list of steps, in two linked grids on one form, and
' lets the user check a walkthrough's configuration, start it now, or lock its locations.
' WalkthroughListFuncs drives the upper grid through this form's IListFormBase members.
' StepListFuncs drives the lower grid through StepListForm, which forwards to the private step
' members here. Selecting a walkthrough runs UpdateButtons, which rebinds the step grid to that
' walkthrough's step list, so the step buttons and move buttons follow the walkthrough selection.
' Step order is a zero-based StepOrder kept contiguous by MoveStep, OnDelete and onAddObject.
Imports System.Text
Imports DAL.OBJ

''' <summary>
''' The form itself is the walkthrough list's view; the step list gets a separate view object
''' because both lists would need the same member names on one class.
''' </summary>
Public Class frmWalkthroughs
    Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Both helpers reach the grids and binding sources through this form, so they are created
        ' only once InitializeComponent has built those controls.
        _lffWalkthrough = New WalkthroughListFuncs(Me)
        _lffStep = New StepListFuncs(Me)
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Walkthrough-list helper; other parts of the form ask it for the selected walkthrough via
    ''' GetCurrent.
    ''' </summary>
    Private _lffWalkthrough As WalkthroughListFuncs
    ''' <summary>
    ''' Step-list helper; SetMoveButtons and MoveStep read the selected step from it.
    ''' </summary>
    Private _lffStep As StepListFuncs

#Region " IListFormBase implementation "

    Public ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough).form
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property BS As BindingSource Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough).BS
        Get
            Return WalkthroughBindingSource
        End Get
    End Property

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough).GV
        Get
            Return gvWalkthroughs
        End Get
    End Property

    Public ReadOnly Property BarAdd As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough).BarAdd
        Get
            Return barAddItem
        End Get
    End Property

    Public ReadOnly Property BarDelete As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough).BarDelete
        Get
            Return barDeleteItem
        End Get
    End Property

    ''' <summary>
    ''' Persistence for walkthroughs goes through the shared DB service on the Walkthrough type.
    ''' </summary>
    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.Walkthrough) Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough).ISERV
        Get
            Return DAL.OBJ.Walkthrough.DB
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Loads every walkthrough together with its children, so each one's step list is already
    ''' filled when it is selected.
    ''' </summary>
    Public Function GetDatasource() As System.Collections.IList Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough).GetDatasource
        Return DAL.OBJ.Walkthrough.DB.GetAllAndChildren
    End Function

    ''' <summary>
    ''' Runs when the selected walkthrough changes; it points the step grid at that walkthrough's
    ''' own list, so edits in the step grid change the walkthrough object directly.
    ''' </summary>
    Public Sub UpdateButtons(editobject As Walkthrough, benable As Boolean) Implements CalviLio.IListFormBase(Of DAL.OBJ.Walkthrough).UpdateButtons
        If (Not (editobject Is Nothing)) Then
            ' A walkthrough with no list yet gets an empty one here, so the step grid has a real
            ' list to add into rather than nothing.
            If (editobject.WalkthroughStep_List Is Nothing) Then
                editobject.WalkthroughStep_List = New List(Of DAL.OBJ.WalkthroughStep)
            End If
            WalkthroughStepBindingSource.DataSource = editobject.WalkthroughStep_List
            barWalkName.Caption = editobject.WalkName
            barAddStep.Enabled = True
            barCheckConfig.Enabled = True
            barMakeStrict.Enabled = True
            barStartNow.Enabled = True
        Else
            ' With no walkthrough selected the step grid is bound to the type alone, which keeps
            ' its columns but shows no rows; SetMoveButtons then finds no list and disables both
            ' move buttons.
            WalkthroughStepBindingSource.DataSource = GetType(DAL.OBJ.WalkthroughStep)
            barWalkName.Caption = ""
            barAddStep.Enabled = False
            barCheckConfig.Enabled = False
            barMakeStrict.Enabled = False
            barStartNow.Enabled = False
        End If
        ' Called on both branches because the move buttons depend on the new step list as well as
        ' on the focused step.
        SetMoveButtons()
    End Sub

#End Region

#Region " IStepListFormBase implementation "

    ''' <summary>
    ''' These private members are what StepListForm forwards to; a nested class can reach them, so
    ''' the step list gets its grid, binding source, buttons and service without widening this
    ''' form's public surface.
    ''' </summary>
    Private ReadOnly Property form1 As System.Windows.Forms.Form
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property BS1 As BindingSource
        Get
            Return WalkthroughStepBindingSource
        End Get
    End Property

    Private ReadOnly Property GV1 As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return gvSteps
        End Get
    End Property

    Private ReadOnly Property BarAdd1 As DevExpress.XtraBars.BarButtonItem
        Get
            Return barAddStep
        End Get
    End Property

    Private ReadOnly Property BarDelete1 As DevExpress.XtraBars.BarButtonItem
        Get
            Return barDeleteStep
        End Get
    End Property

    Private ReadOnly Property ISERV1 As CR.Serv.IService(Of DAL.OBJ.WalkthroughStep)
        Get
            Return DAL.OBJ.WalkthroughStep.DB
        End Get
    End Property

    Private ReadOnly Property EditOnCellChange1 As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Always an empty list: the step grid's real data is set per walkthrough in UpdateButtons, not
    ''' loaded on its own.
    ''' </summary>
    Public Function StGetDatasource() As System.Collections.IList

        Return New List(Of DAL.OBJ.WalkthroughStep)
    End Function
    Private Function GetDatasource1() As System.Collections.IList
        Return StGetDatasource()
    End Function

    ''' <summary>
    ''' Step selection changes only affect the move buttons; the step add and delete buttons are
    ''' enabled from the walkthrough side.
    ''' </summary>
    Public Sub StUpdateButtons(editobject As WalkthroughStep, benable As Boolean)
        SetMoveButtons()
    End Sub
    Private Sub UpdateButtons1(editobject As WalkthroughStep, benable As Boolean)
        StUpdateButtons(editobject, benable)
    End Sub

#End Region

    ''' <summary>
    ''' Hiding the control box removes the caption buttons, so the form is closed through barExit.
    ''' </summary>
    Private Sub frmWalkthroughs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ControlBox = False
    End Sub

    ''' <summary>
    ''' Called from StepListFuncs.AtEndOfLoad, after the lists have loaded.
    ''' </summary>
    Friend Sub ApplyEditorFormats()
        ' Step timeouts are whole minutes from 1 to 29, the same range barCheckConfig accepts; 30
        ' or more is reported as a problem there.
        reSpinTimeout.MaxValue = 29
        reSpinTimeout.MinValue = 1
        reSpinTimeout.IsFloatValue = False

        ' The time editor uses one minute-level pattern for editing, display and input mask, so
        ' what is typed and what is shown stay in the same form.
        reTime.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        reTime.EditFormat.FormatString = NMApp.Formatting.DateFMT.MinuteTime()
        reTime.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        reTime.DisplayFormat.FormatString = NMApp.Formatting.DateFMT.MinuteTime()
        reTime.Mask.EditMask = NMApp.Formatting.DateFMT.MinuteTime()

        colStartTime.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        colStartTime.DisplayFormat.FormatString = NMApp.Formatting.DateFMT.MinuteTime()
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Close()
    End Sub

    ''' <summary>
    ''' Fills the unbound step number column from StepOrder; it is computed, never stored.
    ''' </summary>
    Private Sub gvSteps_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles gvSteps.CustomUnboundColumnData

        If e.Column Is colStepNumber Then
            If e.IsGetData Then
                Dim wst As WalkthroughStep = TryCast(e.Row, WalkthroughStep)
                If wst IsNot Nothing Then
                    ' StepOrder is zero-based and shown one-based: order 0 appears as step 1.
                    e.Value = wst.StepOrder + 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables moving only when a list and a focused step exist and there are at least two steps.
    ''' With three steps, order 0 allows only down (0 &lt; 2), order 2 only up, order 1 both.
    ''' </summary>
    Private Sub SetMoveButtons()
        Dim stepList As List(Of WalkthroughStep) = TryCast(WalkthroughStepBindingSource.DataSource, List(Of WalkthroughStep))
        Dim current As WalkthroughStep = _lffStep.GetCurrent

        Dim benable As Boolean = (stepList IsNot Nothing) AndAlso (current IsNot Nothing) AndAlso (stepList.Count > 1)
        barMoveUp.Enabled = benable AndAlso (current IsNot Nothing) AndAlso (current.StepOrder > 0)
        barMoveDown.Enabled = benable AndAlso (current IsNot Nothing) AndAlso (current.StepOrder < stepList.Count - 1)
    End Sub

    Private Sub barMoveUp_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMoveUp.ItemClick
        MoveStep(-1)
    End Sub

    Private Sub barMoveDown_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMoveDown.ItemClick
        MoveStep(1)
    End Sub

    ''' <summary>
    ''' Swaps the focused step's StepOrder with the step one place above (delta -1) or below (delta
    ''' 1) and saves both, then refocuses the moved step.
    ''' </summary>
    Private Sub MoveStep(delta As Integer)
        Dim stepList As List(Of WalkthroughStep) = TryCast(WalkthroughStepBindingSource.DataSource, List(Of WalkthroughStep))
        Dim current As WalkthroughStep = _lffStep.GetCurrent

        If (stepList IsNot Nothing) AndAlso (current IsNot Nothing) Then

            ' Example: the focused step has order 2 and delta is -1, so newOrder is 1 and the step
            ' now holding order 1 becomes the swap partner.
            Dim newOrder As Short = CShort(current.StepOrder + delta)
            ' Out-of-range targets are ignored, so moving the first step up or the last step down
            ' does nothing even if the button were enabled.
            If (newOrder >= 0) AndAlso (newOrder <= stepList.Count - 1) Then

                Dim other As WalkthroughStep = Nothing
                ' The loop runs to the end, so if two steps shared the target order the last one
                ' in the list would be taken.
                For Each st In stepList
                    If st.StepOrder = newOrder Then
                        other = st
                    End If
                Next

                ' With no step at the target order nothing changes, since that would leave a gap
                ' or a duplicate.
                If other IsNot Nothing Then
                    other.StepOrder = current.StepOrder
                    current.StepOrder = newOrder
                    ' The swapped orders already run without gaps, so ReindexSteps saves neither.
                    WalkthroughStep.DB.SaveObjectOneProperty(other, WalkthroughStep.Prop.StepOrder)
                    WalkthroughStep.DB.SaveObjectOneProperty(current, WalkthroughStep.Prop.StepOrder)

                    ' Reindexing runs after the two saves so the list stays contiguous even if
                    ' orders were already out of line before the swap.
                    WalkthroughStep.DB.ReindexSteps(stepList)
                    gvSteps.RefreshData()
                    ' Refresh re-sorts the grid rows, so the moved step is found again by
                    ' reference and refocused rather than by its old row index.
                    SelectStep(current)
                    SetMoveButtons()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row handles follow the grid's current visible order, which is why this searches instead of
    ''' using the step's position in the list.
    ''' </summary>
    Private Sub SelectStep(st As WalkthroughStep)
        For i As Integer = 0 To gvSteps.RowCount - 1
            Dim s As WalkthroughStep = TryCast(gvSteps.GetRow(i), WalkthroughStep)
            If (s IsNot Nothing) AndAlso (s Is st) Then
                gvSteps.FocusedRowHandle = i
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects every blocking problem and every softer warning for the selected walkthrough and
    ''' its steps, then shows them all at once; nothing is saved or changed here.
    ''' </summary>
    Private Sub barCheckConfig_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCheckConfig.ItemClick
        Dim wt As Walkthrough = _lffWalkthrough.GetCurrent
        If wt Is Nothing Then Exit Sub

        ' Pending grid edits are pushed into the objects first, so the check sees what is on screen.
        gvWalkthroughs.PostEditor()
        gvSteps.PostEditor()
        WalkthroughBindingSource.EndEdit()
        WalkthroughStepBindingSource.EndEdit()

        Dim problems As New List(Of String)
        Dim warnings As New List(Of String)

        ' -- The walkthrough itself -----------------------------------------------------
        If (wt.WalkName Is Nothing) OrElse (wt.WalkName.Trim = "") Then
            problems.Add("The walkthrough has no name.")
        End If

        If wt.Zone_Parent Is Nothing Then
            problems.Add("No zone is set. Step calls are raised in the walkthrough's zone.")
        End If

        ' Relies on GetStartTimes to combine Start Time and the extra times; an empty result means
        ' the scheduler has nothing to fire on.
        If wt.GetStartTimes.Count = 0 Then
            problems.Add("No usable start time, so this walkthrough will never fire. Set Start Time, or enter Extra Times as HH:mm separated by commas.")
        End If
        ' Each comma-separated piece is checked on its own and blank pieces are skipped, so
        ' "06:00,,14:00" is accepted.
        If (wt.StartTimes IsNot Nothing) AndAlso (wt.StartTimes.Trim <> "") Then
            Dim badParts As New List(Of String)
            For Each piece In wt.StartTimes.Split(","c)
                If piece.Trim <> "" Then
                    Dim ts As TimeSpan
                    If Not TimeSpan.TryParse(piece.Trim, ts) Then
                        badParts.Add(piece.Trim)
                    ElseIf (ts < TimeSpan.Zero) OrElse (ts >= New TimeSpan(1, 0, 0, 0)) Then
                        badParts.Add(piece.Trim & " (not a time of day - use HH:mm)")
                    End If
                End If
            Next
            If badParts.Count > 0 Then
                problems.Add("These extra times could not be read and will be ignored: " & String.Join(", ", badParts.ToArray) & ". Use 24-hour HH:mm, e.g. 06:00,14:00,22:00.")
            End If
        End If

        ' Inactive is only a warning: the configuration can still be right, it just will not run.
        If Not wt.IsActive Then
            warnings.Add("The walkthrough is not active, so it will not fire.")
        End If

        ' Steps are checked in their walkthrough order, so labels and duplicate messages use the
        ' same numbering the user sees.
        Dim steps As List(Of WalkthroughStep) = wt.GetOrderedSteps
        If steps.Count = 0 Then
            problems.Add("The walkthrough has no steps.")
        End If

        ' Which locations have cancel points, drawn once, not per step.
        Dim cancelPoints As New Dictionary(Of Integer, CMCancel)
        ' A failure to read cancel points becomes a warning and the step checks still run; every
        ' step then reports that its location has no cancel point.
        Try
            For Each ccp In CMCancel.DB.ZGetwithmachinegroup
                If ccp.NotifyMachineGroup_Parent IsNot Nothing Then
                    ' Keyed by the location's primary key; if two cancel points share a location,
                    ' the later one replaces the earlier.
                    cancelPoints(CInt(ccp.NotifyMachineGroup_Parent.PrimaryKey)) = ccp
                End If
            Next
        Catch ex As Exception
            warnings.Add("Could not load cancel points to check them: " & ex.Message)
        End Try

        ' Machine ids. A step is cancelled by a scan that reports this id at its location.
        Dim usedMachineIds As New Dictionary(Of String, Integer)

        ' -- Each step ------------------------------------------------------------------
        For Each wst In steps

            ' The label repeats the one-based step number, so step order 0 is reported as "Step
            ' 1".
            Dim label As String = "Step " & (wst.StepOrder + 1).ToString & " (" & wst.DisplayName & ")"

            ' Notification event and who will receive the rest of the walkthrough.
            Dim ne As NotifyEvent = wst.GetEffectiveEvent
            If ne Is Nothing Then
                problems.Add(label & ": no notification event, and the walkthrough has no default one.")
            Else
                If ne.EscalationGroup_Parent Is Nothing Then
                    problems.Add(label & ": notification '" & ne.NotName & "' has no escalation group, so the call is never raised and nothing is logged.")
                End If
                If Not ne.CallDefOnClose Then
                    warnings.Add(label & ": notification '" & ne.NotName & "' does not have 'Ask for Definition on Close' set, so an attendant skipping this step from the client will not be asked for a reason.")
                End If
                If ne.MobileEventType <> NMApp.MobileApp.MessageTypes.NFCAcknowledge Then
                    problems.Add(label & ": notification '" & ne.NotName & "' has App Event Type " & ne.MobileEventType.ToString & ", not 64 (NFC) on its own. The handset will not prompt for a scan.")
                End If
            End If

            ' Machine id. This is how an acknowledging scan is matched to a step.
            If (wst.SMachineID Is Nothing) OrElse (wst.SMachineID.Trim = "") Then
                problems.Add(label & ": no machine id. The call cannot be saved without one.")
            Else
                ' Blank ids are caught above, so only non-blank text reaches the numeric and
                ' duplicate checks.
                If Not IsNumeric(wst.SMachineID) Then
                    problems.Add(label & ": machine id '" & wst.SMachineID & "' is not a number.")
                End If
                ' Ids are compared as the text entered, and the first step to use an id keeps it;
                ' a later step with the same id is reported against that first step's number.
                If usedMachineIds.ContainsKey(wst.SMachineID) Then
                    problems.Add(label & ": machine id " & wst.SMachineID & " is already used by step " & (usedMachineIds(wst.SMachineID) + 1).ToString & ". Each step needs its own, or the two steps cannot be told apart.")
                Else
                    usedMachineIds(wst.SMachineID) = wst.StepOrder
                End If
            End If

            ' Location. The cancel point is what clears the step.
            Dim grp As NotifyMachineGroup = wst.NotifyMachineGroup_Parent
            If grp Is Nothing Then
                problems.Add(label & ": no location, so there is no tag that can close it.")
            Else
                If (grp.NFCTagId Is Nothing) OrElse (grp.NFCTagId.Trim = "") Then
                    problems.Add(label & ": location '" & grp.GroupName & "' has no NFC tag id.")
                End If

                ' The machine id specified on the step must be one of the machines listed
                ' against this location. If it is not, no scan at this tag can ever match
                ' the step and the step will always time out.
                Try
                    Dim onList As Boolean = False
                    ' The step's id text is compared with each machine's MachineId as text, so the
                    ' match needs the same digits as stored.
                    For Each mcn In NMGMachine.DB.Fromgroup(grp)
                        If mcn.MachineId.ToString = wst.SMachineID Then onList = True
                    Next
                    If Not onList Then
                        problems.Add(label & ": machine " & wst.SMachineID & " is not listed in location '" & grp.GroupName & "'. A scan can never acknowledge this step, so it will always time out.")
                    End If
                Catch ex As Exception
                    warnings.Add(label & ": could not check the location's machine list - " & ex.Message)
                End Try

                ' Player alert type. The location and the event must match.
                If (ne IsNot Nothing) AndAlso (Not grp.IscorrectPlayerAlertType(ne)) Then
                    problems.Add(label & ": location '" & grp.GroupName & "' does not list player alert type " & CInt(ne.PlayerAlertType).ToString & ", which '" & ne.NotName & "' uses. The location and the event will never match.")
                End If

                ' Uses the cancel-point map built before the loop, so all steps are checked
                ' against one read of the cancel points.
                If cancelPoints.ContainsKey(CInt(grp.PrimaryKey)) Then
                    Dim cp As CMCancel = cancelPoints(CInt(grp.PrimaryKey))
                    If cp.SetAcknowlegedState Then
                        problems.Add(label & ": location '" & grp.GroupName & "' is set to acknowledge only, so a scan will never close the step.")
                    End If
                    ' The cancel point must match against this step's machine, or another
                    ' location's tag or button could close the step.
                    If cp.CancelType <> CMCancel.CancelTypes.ScanMatchesFromMachine Then
                        warnings.Add(label & ": location '" & grp.GroupName & "' is not locked to this walkthrough, so another location's tag or button could close this step. Use the 'Lock Locations to This Walkthrough' button to fix this - there is no setting for it on the Locations screen.")
                    End If
                Else
                    problems.Add(label & ": location '" & grp.GroupName & "' has no cancel point, so nothing can close through it.")
                End If
            End If

            ' Timeout. Every escalation group closes a call after 30 minutes.
            If wst.TimeoutMinutes < 1 Then
                problems.Add(label & ": timeout is not set.")
            ElseIf wst.TimeoutMinutes >= 30 Then
                problems.Add(label & ": timeout is " & wst.TimeoutMinutes.ToString & " minutes. Every escalation group closes a call after 30 minutes regardless, so a step timeout must be under 30.")
            End If

        Next

        ' Problems and warnings keep the order they were found: walkthrough first, then each step
        ' in order.
        ShowCheckResult(wt, problems, warnings)
    End Sub

    ''' <summary>
    ''' Shows a single message: a short all-clear when both lists are empty, otherwise problems
    ''' first, then warnings, with a blank line between the two groups only when both are present.
    ''' </summary>
    Private Sub ShowCheckResult(wt As Walkthrough, problems As List(Of String), warnings As List(Of String))
        Dim sb As New StringBuilder
        If (problems.Count = 0) AndAlso (warnings.Count = 0) Then
            sb.AppendLine("'" & wt.WalkName & "' looks correctly configured.")
        Else
            If problems.Count > 0 Then
                sb.AppendLine("These will stop '" & wt.WalkName & "' working:")
                sb.AppendLine()
                For Each p In problems
                    sb.AppendLine("  - " & p)
                Next
            End If
            If warnings.Count > 0 Then
                If problems.Count > 0 Then sb.AppendLine()
                sb.AppendLine("Worth checking:")
                sb.AppendLine()
                For Each w In warnings
                    sb.AppendLine("  - " & w)
                Next
            End If
        End If

        MsgBox(sb.ToString, MsgBoxStyle.Information, "Walkthrough configuration")
    End Sub

    ''' <summary>
    ''' Asks the service to start the selected walkthrough immediately after a confirmation; the
    ''' request goes through Walkthrough.DB and the run itself happens elsewhere.
    ''' </summary>
    Private Sub barStartNow_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barStartNow.ItemClick

        Dim wt As Walkthrough = _lffWalkthrough.GetCurrent
        If wt IsNot Nothing Then

            ' Pending grid edits are committed first so the step count below and the request use
            ' what is on screen.
            gvWalkthroughs.PostEditor()
            gvSteps.PostEditor()
            WalkthroughBindingSource.EndEdit()
            WalkthroughStepBindingSource.EndEdit()

            ' Only an empty step list blocks the start; other configuration faults are left to
            ' Check Configuration, which the final message points to.
            If wt.GetOrderedSteps.Count = 0 Then
                MsgBox("This walkthrough has no steps.", MsgBoxStyle.Information, "Start walkthrough")
                Return
            End If

            ' Anything other than Yes, including closing the box, cancels without a request.
            If MsgBox("Start '" & wt.WalkName & "' now?" & vbCrLf & vbCrLf &
                      "Step 1 goes out on normal routing. Whoever closes it receives the rest of the steps." & vbCrLf & vbCrLf &
                      "This does not affect the scheduled run.",
                      MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Start walkthrough") <> MsgBoxResult.Yes Then
                Return
            End If

            Try
                ' If the request throws, the user sees the error and the success message is not
                ' shown.
                Walkthrough.DB.RequestStart(wt)
            Catch ex As Exception
                MsgBox("Could not request the start: " & ex.Message, MsgBoxStyle.Exclamation, "Start walkthrough")
                Return
            End Try

            MsgBox("Requested. The service starts it within a few seconds." & vbCrLf & vbCrLf &
                   "If nothing happens, run Check Configuration - a step whose notification has no escalation group, or whose location cannot match, is raised silently and never arrives.",
                   MsgBoxStyle.Information, "Start walkthrough")
        End If
    End Sub

    ''' <summary>
    ''' Sets the cancel point of each location used by the walkthrough's steps to
    ''' ScanMatchesFromMachine, after checking every location and asking the user; it is the fix
    ''' barCheckConfig's lock warning points to.
    ''' </summary>
    Private Sub barMakeStrict_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMakeStrict.ItemClick
        Dim wt As Walkthrough = _lffWalkthrough.GetCurrent
        If wt Is Nothing Then Exit Sub

        ' Pending grid edits are pushed into the objects first, so the locations locked are those on screen.
        gvWalkthroughs.PostEditor()
        gvSteps.PostEditor()
        WalkthroughBindingSource.EndEdit()
        WalkthroughStepBindingSource.EndEdit()

        ' Keyed by location primary key, so a location used by several steps is counted and locked
        ' once.
        Dim usedGroups As New Dictionary(Of Integer, String)
        For Each wst In wt.GetOrderedSteps
            If wst.NotifyMachineGroup_Parent IsNot Nothing Then
                usedGroups(CInt(wst.NotifyMachineGroup_Parent.PrimaryKey)) = wst.NotifyMachineGroup_Parent.GroupName
            End If
        Next
        If usedGroups.Count = 0 Then
            MsgBox("No step has a location yet.", MsgBoxStyle.Information, "Lock locations")
            Return
        End If

        ' Locations used by this walkthrough that are not already locked to it.
        Dim toMatch As New List(Of CMCancel)
        Dim noCancelPoint As New List(Of String)

        ' Any error while reading cancel points stops the whole operation before anything is
        ' changed.
        Try
            Dim cancelPoints As New Dictionary(Of Integer, CMCancel)
            For Each ccp In CMCancel.DB.ZGetwithmachinegroup
                If ccp.NotifyMachineGroup_Parent IsNot Nothing Then
                    cancelPoints(CInt(ccp.NotifyMachineGroup_Parent.PrimaryKey)) = ccp
                End If
            Next

            For Each pk In usedGroups.Keys
                If cancelPoints.ContainsKey(pk) Then
                    Dim cp As CMCancel = cancelPoints(pk)
                    If cp.CancelType <> CMCancel.CancelTypes.ScanMatchesFromMachine Then
                        toMatch.Add(cp)
                    End If
                Else
                    noCancelPoint.Add(usedGroups(pk))
                End If
            Next
        Catch ex As Exception
            MsgBox("Could not read the cancel points: " & ex.Message, MsgBoxStyle.Exclamation, "Lock locations")
            Return
        End Try

        ' One location without a cancel point aborts the run, so no location is locked until all
        ' used locations have one.
        If noCancelPoint.Count > 0 Then
            MsgBox("These locations have no cancel point, so they cannot close anything:" & vbCrLf & vbCrLf &
                   "  - " & String.Join(vbCrLf & "  - ", noCancelPoint.ToArray),
                   MsgBoxStyle.Exclamation, "Lock locations")
            Return
        End If

        ' Reaching here with an empty list means every used location already uses
        ' ScanMatchesFromMachine.
        If toMatch.Count = 0 Then
            MsgBox("Every location used by '" & wt.WalkName & "' is already locked to its own machines.", MsgBoxStyle.Information, "Lock locations")
            Return
        End If

        Dim names As New List(Of String)
        For Each cp In toMatch
            names.Add(cp.NotifyMachineGroup_Parent.GroupName)
        Next

        If MsgBox("Lock these locations so only a call at their own machines can be closed by them?" & vbCrLf & vbCrLf &
                  "  - " & String.Join(vbCrLf & "  - ", names.ToArray) & vbCrLf & vbCrLf &
                  "This changes the cancel point, which is shared configuration. Do it only for locations used as walkthrough steps - an ordinary cancel point is meant to clear whatever is near it.",
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Lock locations") <> MsgBoxResult.Yes Then
            Return
        End If

        ' Each cancel point is saved on its own; a failure is recorded and the loop goes on, so
        ' some locations can end up locked while others are not.
        Dim failed As New List(Of String)
        For Each cp In toMatch
            Try
                cp.CancelType = CMCancel.CancelTypes.ScanMatchesFromMachine
                CMCancel.DB.SaveObjectOneProperty(cp, CMCancel.Prop.CancelType)
            Catch ex As Exception
                failed.Add(cp.NotifyMachineGroup_Parent.GroupName & " - " & ex.Message)
            End Try
        Next

        ' The count message is shown only when every save succeeded.
        If failed.Count > 0 Then
            MsgBox("Some locations could not be saved:" & vbCrLf & vbCrLf &
                   "  - " & String.Join(vbCrLf & "  - ", failed.ToArray), MsgBoxStyle.Exclamation, "Lock locations")
            Return
        End If

        MsgBox(toMatch.Count.ToString & " location(s) locked." & vbCrLf & vbCrLf &
               "The service reloads its configuration within ten minutes, or restart it to apply now.",
               MsgBoxStyle.Information, "Lock locations")
    End Sub

    ''' <summary>
    ''' Walkthrough-list helper; the form itself is passed as the list form, so its IListFormBase
    ''' members supply the grid, buttons and service.
    ''' </summary>
    Private Class WalkthroughListFuncs
        Inherits CalviLio.ListFormFuncBase(Of DAL.OBJ.Walkthrough)

        Private frm As frmWalkthroughs

        Public Sub New(frm As frmWalkthroughs)
            ListForm = frm
            Me.frm = frm
        End Sub

        Protected Overrides Function GetAddButtonText() As String
            Return "Add Walkthrough"
        End Function

        ''' <summary>
        ''' After the base adds the walkthrough, a fresh one gets an empty step list so
        ''' UpdateButtons and the step grid have a list to bind to and add into.
        ''' </summary>
        Protected Overrides Sub OnAddClick()
            MyBase.OnAddClick()
            Dim wt As Walkthrough = GetCurrent
            If wt IsNot Nothing Then
                If wt.WalkthroughStep_List Is Nothing Then
                    wt.WalkthroughStep_List = New List(Of DAL.OBJ.WalkthroughStep)
                End If
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The step list's side of the form. The walkthrough list already implements the form and data
    ''' source members that both lists share by name (IForm, IGetDataSource), so the step list
    ''' reaches its own grid, binding source and data source through this view of the form.
    ''' </summary>
    Private Class StepListForm
        Implements CalviLio.IListFormBase(Of DAL.OBJ.WalkthroughStep)
        ''' <summary>
        ''' Holds only the form; each member reads the form's matching private member at call time.
        ''' </summary>
        Private ReadOnly _f As frmWalkthroughs
        Sub New(f As frmWalkthroughs)
            _f = f
        End Sub
        Public ReadOnly Property form As Form Implements CalviLio.IForm.form
            Get
                Return _f.form1
            End Get
        End Property
        Public Function GetDatasource() As System.Collections.IList Implements CalviLio.IGetDataSource.GetDatasource
            Return _f.GetDatasource1()
        End Function
        Public ReadOnly Property BS As BindingSource Implements CalviLio.IBindingSource(Of DAL.OBJ.WalkthroughStep).BS
            Get
                Return _f.BS1
            End Get
        End Property
        Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IGridView(Of DAL.OBJ.WalkthroughStep).GV
            Get
                Return _f.GV1
            End Get
        End Property
        Public Sub UpdateButtons(editobject As DAL.OBJ.WalkthroughStep, benable As Boolean) Implements CalviLio.IGridUIEvents(Of DAL.OBJ.WalkthroughStep).UpdateButtons
            _f.UpdateButtons1(editobject, benable)
        End Sub
        Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormOptions(Of DAL.OBJ.WalkthroughStep).EditOnCellChange
            Get
                Return _f.EditOnCellChange1
            End Get
        End Property
        Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.WalkthroughStep) Implements CalviLio.IListFormFunction(Of DAL.OBJ.WalkthroughStep).ISERV
            Get
                Return _f.ISERV1
            End Get
        End Property
        Public ReadOnly Property BarAdd As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.WalkthroughStep).BarAdd
            Get
                Return _f.BarAdd1
            End Get
        End Property
        Public ReadOnly Property BarDelete As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.WalkthroughStep).BarDelete
            Get
                Return _f.BarDelete1
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Step-list helper; it sees the form through a StepListForm, while frm gives it direct access
    ''' to the form's controls and the walkthrough helper.
    ''' </summary>
    Private Class StepListFuncs
        Inherits CalviLio.ListFormFuncBase(Of DAL.OBJ.WalkthroughStep)

        Private frm As frmWalkthroughs

        Public Sub New(frm As frmWalkthroughs)
            ListForm = New StepListForm(frm)
            Me.frm = frm
        End Sub

        Protected Overrides Function GetAddButtonText() As String
            Return "Add Step"
        End Function

        ''' <summary>
        ''' Sets the title and editor formats here, once the lists have finished loading.
        ''' </summary>
        Protected Overrides Sub AtEndOfLoad()
            frm.Text = "Walkthroughs"
            frm.ApplyEditorFormats()
        End Sub

        ''' <summary>
        ''' Links a new step to the selected walkthrough, places it last and, if it has no event,
        ''' gives it the walkthrough's default; with no walkthrough selected it is left untouched.
        ''' </summary>
        Protected Overrides Sub onAddObject(OBJ As WalkthroughStep)
            Dim walkObject As Walkthrough = frm._lffWalkthrough.GetCurrent
            If walkObject IsNot Nothing Then
                OBJ.Walkthrough_Parent = walkObject
                Dim stepList As List(Of WalkthroughStep) = TryCast(frm.WalkthroughStepBindingSource.DataSource, List(Of WalkthroughStep))
                If (stepList IsNot Nothing) Then
                    ' The order is one less than the list's count at this point: a list holding
                    ' four entries gives order 3, its last index.
                    OBJ.StepOrder = CShort(stepList.Count - 1)
                End If

                ' An event already set on the new step is kept; only a missing one takes the
                ' walkthrough's default.
                If OBJ.NotifyEvent_Parent Is Nothing Then
                    OBJ.NotifyEvent_Parent = walkObject.NotifyEvent_Parent
                End If

            End If
        End Sub

        ''' <summary>
        ''' After a delete the remaining steps are renumbered through ReindexSteps and the grid
        ''' refreshed, so step numbers and move buttons do not see a gap.
        ''' </summary>
        Protected Overrides Sub OnDelete(obj As WalkthroughStep)
            Dim stepList As List(Of WalkthroughStep) = TryCast(frm.WalkthroughStepBindingSource.DataSource, List(Of WalkthroughStep))
            If stepList IsNot Nothing Then
                WalkthroughStep.DB.ReindexSteps(stepList)
                frm.gvSteps.RefreshData()
            End If
        End Sub


        ''' <summary>
        ''' Supplies this list's own editor builder, used for the step grid's lookup editors.
        ''' </summary>
        Protected Overrides Function getEditorBuilder() As AldaZa.EditorBuilder
            Return New StepEditorBuilder
        End Function

        Private Class StepEditorBuilder
            Inherits AldaZa.EditorBuilder

            ''' <summary>
            ''' The location lookup lists only groups with a non-blank NFC tag id, so a step cannot
            ''' be given a location without a tag; other properties use the base lists.
            ''' </summary>
            Public Overrides Function GetListofIname(sproperty As String) As IList
                If sproperty = WalkthroughStep.Prop.NotifyMachineGroup_Parent.ToString Then
                    Dim lst As New List(Of NotifyMachineGroup)
                    For Each grp As NotifyMachineGroup In NotifyMachineGroup.DB.Getall
                        If (grp.NFCTagId IsNot Nothing) AndAlso (grp.NFCTagId.Trim <> "") Then
                            lst.Add(grp)
                        End If
                    Next
                    Return lst
                End If
                Return MyBase.GetListofIname(sproperty)
            End Function

        End Class
    End Class

End Class
