''' <summary>
''' Edits one scheduled event in a dialog bound to a working copy. The constructor creates a new
''' event or clones the passed one, forces it to a one-off specific-cycle event and binds it. Save
''' commits and validates the copy; for an existing event it passes the original to CopyFromMe and
''' saves the original. Cancel closes without saving, and Load builds lookup and spin editors for
''' the layout group.
''' </summary>
Public Class frmCalendarEdit

    Sub New(sch As DAL.OBJ.ScheduledEvent)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _Oldsch = sch
        ' Add any initialization after the InitializeComponent() call.
        Dim sc As DAL.OBJ.ScheduledEvent = Nothing
        If sch Is Nothing Then
            sc = New DAL.OBJ.ScheduledEvent()
        Else
            ' Editing a clone leaves the caller's object unchanged if the dialog is cancelled or
            ' validation fails.
            sc = sch.CloneMe
        End If
        With sc
            .OneOffEvent = True
            .Cycle = NMApp.service.EventCycle.[Specific]
            ' Defaults apply only to new events. For example, a new event opened at 09:00 gets a
            ' first occurrence of 10:00.
            If .IsNew Then
                .NotifyEvent_Parent = New DAL.OBJ.NotifyEvent
                .IsCompleted = False
                .FirstEvent = Now + TimeSpan.FromHours(1)
            End If
        End With
        ScheduledEventBindingSource.DataSource = sc

    End Sub
    Dim _Oldsch As DAL.OBJ.ScheduledEvent
    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' EndEdit pushes pending control values into the bound object before IsValid checks it.
        ScheduledEventBindingSource.EndEdit()
        Dim sc As DAL.OBJ.ScheduledEvent = ScheduledEventBindingSource.DataSource
        If sc.IsValid Then
            If Not _Oldsch Is Nothing Then
                sc.CopyFromMe(_Oldsch)
                DAL.OBJ.ScheduledEvent.DB.SaveParentsandEvent(_Oldsch)

            Else
                DAL.OBJ.ScheduledEvent.DB.SaveParentsandEvent(sc)
            End If


            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            MsgBox(sc.sError)
        End If

    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Public ReadOnly Property ScheduledEvent As DAL.OBJ.ScheduledEvent
        Get
            ' For an existing event this is the clone, not the original that Save writes.
            Return ScheduledEventBindingSource.DataSource
        End Get
    End Property

    Private Sub frmCalendarEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim eg As New AldaZa.EditorBuilder
        eg.SetService(DAL.OBJ.ScheduledEvent.DB)
        eg.BuildEnumLookupandSpins(Of DAL.OBJ.ScheduledEvent)(LayoutControlGroup2)
        ControlBox = False
    End Sub
End Class
