' Edits one ScheduledEvent through a dialog. SetObject puts the event into
' ScheduledEventBindingSource, and every handler reads it back through getsch, so SetObject must
' run before Load: Load calls SetFromcycle and setvisible, and both use the bound event. Changes
' to the Cycle, CycleCount and OneOffEvent editors are written straight into the event as they
' happen. Those changes then recompute the count limit, which items are visible and whether saving
' is allowed. Save validates the event, writes the tag grid back for Scan events, renumbers the
' parent cycle and saves the event with its parents before closing with OK.
Imports AldaZa
Imports DevExpress.XtraEditors.Controls
Imports DORMERIX
Imports CalviLio
Imports DAL.OBJ
Public Class frmScheduledEventEdit
    Implements CalviLio.IEditForm(Of ScheduledEvent)


    ''' <summary>
    ''' This constructor builds the image list through the parameterless one, then binds the event.
    ''' </summary>
    Sub New(ByVal se As ScheduledEvent)

        Me.New()

        ' Add any initialization after the InitializeComponent() call.
        SetObject(se)

    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' ImageCombofromDir links ImageCollection1 to ImageNameLookUpEdit. Client images are
        ' initialised before InitImageList fills the list. Failures come back as text in sErr
        ' rather than as exceptions, so the form is still built after the message box.
        _neImages = New ImageCombofromDir(ImageCollection1, ImageNameLookUpEdit)
        Dim sErr As String = ""
        NMLogic.Init.ImageInit.InitClientImages(NMApp.Debugging.ServerDebugger.This)
        _neImages.InitImageList(sErr)
        If sErr <> "" Then
            MsgBox(sErr)
        End If

    End Sub

    Private Sub NFCTagGrid_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles NFCTagGrid.PreviewKeyDown
        ' The Delete key removes the focused row at once, without the confirmation that
        ' BarDeleteTag_ItemClick asks for.
        Dim gv = DirectCast(DirectCast(sender, DevExpress.XtraGrid.GridControl).FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)

        If e.KeyCode = Keys.Delete Then
            gv.DeleteRow(gv.FocusedRowHandle)
        End If
    End Sub

    ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IEditForm(Of DAL.OBJ.ScheduledEvent).form
        Get
            Return Me
        End Get
    End Property

    Function GetObject() As DAL.OBJ.ScheduledEvent Implements CalviLio.IEditForm(Of DAL.OBJ.ScheduledEvent).GetObject
        ' Returns the object bound by SetObject, so edits already pushed into it are included.
        Return ScheduledEventBindingSource.DataSource
    End Function

    Public Sub SetObject(ByVal obj As ScheduledEvent) Implements CalviLio.IEditForm(Of DAL.OBJ.ScheduledEvent).SetObject
        ' A new event with no parent NotifyEvent gets a LoadEscalate parent before it is bound, so
        ' editors bound through the parent have an object.
        If obj.IsNew Then

            If obj.NotifyEvent_Parent Is Nothing Then
                obj.NotifyEvent_Parent = New DAL.OBJ.NotifyEvent
                obj.NotifyEvent_Parent.EventType = NMApp.service.EventTypes.LoadEscalate

            End If
            ' This can be undone at Load, where setvisible re-enables Save when OneOffEvent is set
            ' or a parent cycle already exists.
            barSave.Enabled = False
            barEditCycle.Caption = "Create New Events for Cycle"

        Else

            obj.SetReverseIdentifierParent()

            barEditCycle.Caption = "Edit Events in Cycle"
        End If
        ScheduledEventBindingSource.DataSource = obj

        ' Notify events hide the tag grid and show the machine ID at width 800. The empty list
        ' keeps the tag binding source from holding the tags of an earlier event. All other types
        ' show the grid at width 1404.
        If obj.EventType = NMApp.Misc.ScheduledEventType.Notify Then
            NFCTagGrid.Visible = False
            ScheduledEvent_NFCTagBindingSource.DataSource = New List(Of ScheduledEvent.NFCTag)
            BarDeleteTag.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

            ItemForSMachineID.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Me.Width = 800
        Else

            NFCTagGrid.Visible = True
            ScheduledEvent_NFCTagBindingSource.DataSource = obj.GetTagList
            BarDeleteTag.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

            ItemForSMachineID.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.Width = 1404

        End If

    End Sub

    Private Sub frmScheduledEventEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' LocalEditBuilder builds the enum lookups and spin editors under LayoutControlGroup2,
        ' using its Cycle and ReverseNotType overrides.
        Dim lb As New LocalEditBuilder
        lb.SetService(DAL.OBJ.ScheduledEvent.DB)
        lb.BuildEnumLookupandSpins(Of ScheduledEvent)(Me.LayoutControlGroup2)

        ' The edit format and the mask use the same minute-time format, so typed values parse the
        ' same way they are shown.
        TimeofDayDateEdit.Properties.EditFormat.FormatString = NMApp.Formatting.DateFMT.MinuteTime
        TimeofDayDateEdit.Properties.Mask.EditMask = NMApp.Formatting.DateFMT.MinuteTime
        ' Both calls read the bound event, so SetObject must have run first.
        Me.SetFromcycle()

        Me.setvisible()
        ' Hiding the close box leaves the Save and Exit bar items as the visible ways to close the
        ' form.
        Me.ControlBox = False


    End Sub

    Private _neImages As CalviLio.ImageCombofromDir

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' EndEdit pushes pending editor values into the event and the tag list before they are
        ' validated.
        ScheduledEventBindingSource.EndEdit()
        ScheduledEvent_NFCTagBindingSource.EndEdit()
        Dim sch = getsch()
        ' When validation fails, sError is shown, nothing is saved and the form stays open.
        If sch.IsValid Then
            sch.ResetNextEvent()
            If sch.EventType = NMApp.Misc.ScheduledEventType.Scan Then
                ' The tag binding source must hold a List(Of NFCTag) here, otherwise CType throws.
                sch.Settaglist(CType(ScheduledEvent_NFCTagBindingSource.DataSource, List(Of ScheduledEvent.NFCTag)))
            End If
            If sch.ScheduleCycle_Parent IsNot Nothing Then
                sch.ScheduleCycle_Parent.SetNumbersFromParent()
            End If

            DAL.OBJ.ScheduledEvent.DB.SaveParentsandEvent(sch)
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(sch.sError)
        End If

    End Sub


    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        ' Nothing is saved, but values already written into the event by the EditValueChanging
        ' handlers stay on the object.
        DialogResult = System.Windows.Forms.DialogResult.Cancel


        Me.Close()
    End Sub

    Private Function getsch() As ScheduledEvent
        Return ScheduledEventBindingSource.DataSource
    End Function

    Private Sub EventPeriodLookUpEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles EventPeriodLookUpEdit.EditValueChanging

    End Sub

    Private Class editorbuilder
        Inherits AldaZa.EditorBuilder
        Sub New()
        End Sub
        Protected Overrides Function GetLookUpEditList(Of t)(ByVal sproperty As String, ByVal ph As CodeEx.STypes.TDWrapper) As AldaZa.EditorBuilder.ListData
            ' ImageName gets no list from the builder; every other property falls back to the base
            ' lookup.
            If sproperty = "ImageName" Then
                Return Nothing

            Else

                Return MyBase.GetLookUpEditList(Of t)(sproperty, ph)


            End If
        End Function
    End Class
    Private Class LocalEditBuilder
        Inherits EditorBuilder
        Dim prop As DAL.OBJ.ScheduledEvent.XProp = DAL.OBJ.ScheduledEvent.Prop
        Sub New()
        End Sub

        ''' <summary>
        ''' The Cycle lookup offers only Daily, Weekly, Monthly and Annually. Other fields use the
        ''' base builder's lookup for their own enum type.
        ''' </summary>
        Protected Overrides Function CreateEnumLD(ByVal stype As System.Type, ByVal sfield As String) As AldaZa.EditorBuilder.ListData
            Dim Enumlist As List(Of NMApp.service.EventCycle) = Nothing

            ' For example, sfield "Cycle" builds a four-value list, so a Cycle of OneOff can only
            ' come from the bound object, never from this lookup.
            If sfield = prop.Cycle.ToString Then

                Enumlist = New List(Of NMApp.service.EventCycle)
                Enumlist.Add(NMApp.service.EventCycle.Daily)
                Enumlist.Add(NMApp.service.EventCycle.Weekly)
                Enumlist.Add(NMApp.service.EventCycle.Monthly)
                Enumlist.Add(NMApp.service.EventCycle.Annually)

            Else
                Return MyBase.CreateEnumLD(stype, sfield)
            End If
            Return ListData.CreateFromEnum(Of NMApp.service.EventCycle)(Enumlist)
        End Function

        ''' <summary>
        ''' The type parameter named ScheduledEvent hides DAL.OBJ.ScheduledEvent inside this method
        ''' and stands for whatever type the caller supplies.
        ''' </summary>
        Protected Overrides Function GetLookUpEditList(Of ScheduledEvent)(ByVal sproperty As String, ByVal ph As CodeEx.STypes.TDWrapper) As AldaZa.EditorBuilder.ListData
            If sproperty = "ReverseNotType" Then
                Dim obuilder = New CalviLio.Events.ReverseLookupDataCreator
                Return obuilder.BuildListData(Of ScheduledEvent)(sproperty)
            Else
                Return MyBase.GetLookUpEditList(Of ScheduledEvent)(sproperty, ph)
            End If
        End Function


    End Class

    Private Sub SetFromcycle()
        Dim sc = getsch()
        ItemForCycleCount.Text = sc.cycleName
        ' Caps the count per cycle: Monthly 12, Weekly 52, Daily 366, Annually 1. For example,
        ' switching from Monthly to Weekly raises the cap from 12 to 52. Any other cycle keeps the
        ' previous cap.
        Select Case sc.Cycle
            Case Is = NMApp.service.EventCycle.Monthly
                Me.CycleCountSpinEdit.Properties.MaxValue = 12
            Case Is = NMApp.service.EventCycle.Weekly
                Me.CycleCountSpinEdit.Properties.MaxValue = 52
            Case Is = NMApp.service.EventCycle.Daily
                Me.CycleCountSpinEdit.Properties.MaxValue = 366
            Case Is = NMApp.service.EventCycle.Annually
                Me.CycleCountSpinEdit.Properties.MaxValue = 1
        End Select
    End Sub

    Private Sub ImageNameLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles ImageNameLookUpEdit.EditValueChanged
        Dim sc = getsch()
        If sc IsNot Nothing Then
            ' Passes the parent NotifyEvent to the image helper each time the chosen image
            ' changes.
            _neImages.Updateimage(sc.NotifyEvent_Parent)
        End If
    End Sub

    Private Sub CycleLookUpEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles CycleLookUpEdit.EditValueChanging
        ' EditValueChanging fires before the editor commits, so the new value is taken from
        ' e.NewValue and the count cap is recomputed at once; visibility is not recomputed here.
        Me.getsch.Cycle = e.NewValue

        Me.SetFromcycle()
    End Sub

    Private Sub barEditCycle_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEditCycle.ItemClick
        ' Commits pending edits so frmEventCycle sees the current values. On Cancel the parent
        ' cycle and the Save state stay as they were.
        ScheduledEventBindingSource.EndEdit()
        Dim sc = getsch()
        Dim fSchedule = New frmEventCycle(sc.ScheduleCycle_Parent, sc)
        If fSchedule.ShowDialog = Windows.Forms.DialogResult.OK Then
            sc.ScheduleCycle_Parent = fSchedule.GetCycle
            sc.raiseEventChanged()
            barEditCycle.Caption = "Edit Events in Cycle"
            barSave.Enabled = True
        End If

    End Sub
    Private Function Getdescription(intval As Integer) As Integer
        Dim val As Integer
        Return val
    End Function

    Private Sub CycleCountSpinEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles CycleCountSpinEdit.EditValueChanging
        ' Non-numeric input is ignored. Int16 is wide enough because the spin edit's cap is at
        ' most 366.
        If IsNumeric(e.NewValue) Then
            getsch.CycleCount = CType(e.NewValue, Int16)
        End If
    End Sub

    Private Sub OneOffEventCheckEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles OneOffEventCheckEdit.EditValueChanging
        ' The flag is stored before setvisible so the visibility and Save state follow the new
        ' check state.
        getsch.OneOffEvent = e.NewValue
        Me.setvisible()
    End Sub
    Private Sub setvisible()
        Dim sch = getsch()
        ' A OneOff cycle hides the count and one-off items and leaves the Save and cycle buttons
        ' as they were.
        If sch.Cycle = NMApp.service.EventCycle.OneOff Then
            ItemForCycleCount.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ItemForOneOffEvent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            ItemForCycleCount.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemForOneOffEvent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ' One-off events hide the cycle descriptions and block cycle editing; Save then needs
            ' either the one-off flag or an existing parent cycle.
            barEditCycle.Enabled = sch.OneOffEvent = False
            EventsDescriptionLabel1.Visible = sch.OneOffEvent = False
            EventsDescriptionLabel.Visible = sch.OneOffEvent = False
            If sch.OneOffEvent Then
                barSave.Enabled = True
            Else
                barSave.Enabled = sch.ScheduleCycle_Parent IsNot Nothing
            End If
        End If

    End Sub

    Private Sub BarDeleteTag_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDeleteTag.ItemClick
        If CalviLio.NMConfirm.Delete Then
            Dim p = TryCast(NFCTagGridView.GetRow(NFCTagGridView.FocusedRowHandle), ScheduledEvent.NFCTag)
            If p IsNot Nothing Then
                Dim plist = TryCast(ScheduledEvent_NFCTagBindingSource.DataSource, List(Of ScheduledEvent.NFCTag))
                If plist IsNot Nothing Then

                    ' Removing from the underlying List raises no change notice, so RefreshData is
                    ' needed to redraw the grid.
                    plist.Remove(p)

                    Me.NFCTagGridView.RefreshData()

                End If

            End If
        End If
    End Sub
End Class
