' Edits the repeat cycle of a scheduled event in a DevExpress layout form bound to a
' ScheduleCycle. The constructor binds either a new cycle or a clone of the given one, so the
' original is only touched on save. setvisible runs after load and after each IsMonthly or
' IsMaximum change, showing or hiding the layout items that match the event's Cycle. Save assigns
' the result to the event's ScheduleCycle_Parent only when it passes IsValid.
Option Explicit On
Option Infer On
Imports DevExpress.XtraLayout

Public Class frmEventCycle

  Dim _oldscy As DAL.OBJ.ScheduleCycle
  Dim _sev As DAL.OBJ.ScheduledEvent
  Public Sub New(scy As DAL.OBJ.ScheduleCycle, sev As DAL.OBJ.ScheduledEvent)
    InitializeComponent()
    ' With no cycle passed, a fresh one is bound and also kept in _oldscy, so both fields end up
    ' non-null on either path.
    If scy Is Nothing Then
      scy = New DAL.OBJ.ScheduleCycle
      scy.sev = sev
      scy.SetNumbersFromParent()
      Me.ScheduleCycleBindingSource.DataSource = scy
    Else
      scy.sev = sev
      ' The form edits a clone, so Cancel leaves the caller's cycle unchanged.
      Dim newscy = scy.CloneMe
      newscy.SetNumbersFromParent()
      Me.ScheduleCycleBindingSource.DataSource = newscy
    End If
    _sev = sev
    _oldscy = scy
  End Sub

  Private Sub frmEventCycleYearly_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' This needs sev to be non-null, since the constructor attached it to _oldscy.
    Me.Text = "Edit " & _oldscy.sev.Cycle.ToString & " Cycle "
    Dim ed = New AldaZa.EditorBuilder
    ed.SetService(DAL.OBJ.ScheduleCycle.DB)

    NumberOfMonthsSpinEdit.Properties.MinValue = 1
    NumberOfMonthsSpinEdit.Properties.MaxValue = 12

    NumberOfDaysSpinEdit.Properties.MinValue = 0
    NumberOfDaysSpinEdit.Properties.MaxValue = 365

    NumberOfHoursSpinEdit.Properties.MinValue = 0
    NumberOfHoursSpinEdit.Properties.MaxValue = 23

    NumberOfMinutesSpinEdit.Properties.MinValue = 0
    NumberOfMinutesSpinEdit.Properties.MaxValue = 59

    setvisible()
  End Sub

  Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
    ' EndEdit pushes pending control values into the bound cycle before IsValid checks it.
    ScheduleCycleBindingSource.EndEdit()
    Dim newscy = GetCycle()
    If newscy.IsValid Then
      If _oldscy IsNot Nothing Then
        ' CopyMe moves data between the edited clone and the original cycle.
        newscy.CopyMe(_oldscy)
      End If
      _sev.ScheduleCycle_Parent = newscy
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
    Else
      ' An invalid cycle leaves the form open and shows sError.
      MsgBox(newscy.sError)
    End If
  End Sub

  Private Sub IsMaximumCheckEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles IsMaximumCheckEdit.EditValueChanging
    Try
      Dim scy = GetCycle()
      ' The Changing event fires before binding updates the object, so NewValue is written to the
      ' cycle before the layout is recomputed.
      scy.IsMaximum = e.NewValue
      setvisible()
    Catch ex As Exception

    End Try
  End Sub

  Function GetCycle() As DAL.OBJ.ScheduleCycle
    ' The cast holds because both constructor paths bind a ScheduleCycle.
    Return CType(Me.ScheduleCycleBindingSource.DataSource, DAL.OBJ.ScheduleCycle)
  End Function

  Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub setismonthlyisibles(schc As DAL.OBJ.ScheduleCycle, isMonthly As Boolean)
    If isMonthly Then
      ItemForNumberOfMonths.Visibility = Utils.LayoutVisibility.Always
      ItemForNumberOfMinutes.Visibility = Utils.LayoutVisibility.Never
      ItemForNumberOfHours.Visibility = Utils.LayoutVisibility.Never
      ItemForNumberOfDays.Visibility = Utils.LayoutVisibility.Never
      itemforEvetTimeperiodLabel.Visibility = Utils.LayoutVisibility.Never
    Else
      ItemForNumberOfMonths.Visibility = Utils.LayoutVisibility.Never
      ItemForNumberOfMinutes.Visibility = Utils.LayoutVisibility.Always
      ItemForNumberOfHours.Visibility = Utils.LayoutVisibility.Always

      ' This relies on the ordering of the EventCycle values. Daily and anything at or above it
      ' shows days. Hourly shows days only above two cycles: a CycleCount of 3 shows the field,
      ' and 2 hides it.
      If schc.sev.Cycle >= NMApp.service.EventCycle.Daily Then
        ItemForNumberOfDays.Visibility = Utils.LayoutVisibility.Always
      ElseIf schc.sev.Cycle = NMApp.service.EventCycle.Hourly Then
        If schc.sev.CycleCount > 2 Then
          ItemForNumberOfDays.Visibility = Utils.LayoutVisibility.Always
        Else
          ItemForNumberOfDays.Visibility = Utils.LayoutVisibility.Never
        End If
      Else
        ItemForNumberOfDays.Visibility = Utils.LayoutVisibility.Never
      End If
      itemforEvetTimeperiodLabel.Visibility = Utils.LayoutVisibility.Always
    End If
  End Sub

  Private Sub setvisible()
    Dim schc = GetCycle()

    ' Yearly always offers the monthly toggle.
    If schc.sev.Cycle = NMApp.service.EventCycle.Yearly Then
      ItemForIsMonthly.Visibility = Utils.LayoutVisibility.Always
      setismonthlyisibles(schc, schc.IsMonthly)
    ElseIf schc.sev.Cycle = NMApp.service.EventCycle.Monthly Then
      ' The monthly option applies only when CycleCount exceeds 2; ItemForIsMonthly is shown only
      ' then.
      If schc.sev.CycleCount > 2 Then
        ItemForIsMonthly.Visibility = Utils.LayoutVisibility.Always
        setismonthlyisibles(schc, schc.IsMonthly)
      Else
        ItemForIsMonthly.Visibility = Utils.LayoutVisibility.Never
        setismonthlyisibles(schc, False)
      End If
    Else
      ' Any other cycle is forced into the hours and minutes layout, whatever IsMonthly holds.
      ItemForIsMonthly.Visibility = Utils.LayoutVisibility.Never
      setismonthlyisibles(schc, False)
    End If
    ' A maximum cycle hides the event count.
    If schc.IsMaximum Then
      ItemForNumberOfEvents.Visibility = Utils.LayoutVisibility.Never
    Else
      ItemForNumberOfEvents.Visibility = Utils.LayoutVisibility.Always
    End If
  End Sub


  Private Sub IsMonthlyCheckEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles IsMonthlyCheckEdit.EditValueChanging
    Dim scy = GetCycle()
    ' As with IsMaximum, NewValue is applied by hand because binding has not updated the object
    ' yet.
    scy.IsMonthly = e.NewValue
    setvisible()
  End Sub

  Private Sub NumberOfEventsSpinEdit_EditValueChanged(sender As Object, e As EventArgs) Handles NumberOfEventsSpinEdit.EditValueChanged
  End Sub

End Class
