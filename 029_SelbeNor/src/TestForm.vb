' Create-or-edit dialog for a CMENotification, bound through CMENotificationBindingSource. The
' constructor either builds a new notification whose parent NotifyEvent has type CMEEvent, or
' binds DBCloneMe of the caller's object and keeps that object in _Oldcme. Saving validates,
' copies values onto _Oldcme when present, then stores the event and the notification and returns
' OK.
Imports CountMeCommon
Imports DORMERIX.Objects
Imports DAL.OBJ
Imports CR.Serv
Imports SQLLib
Imports NMApp.service

Public Class TestForm

    ''' <summary>
    ''' Caller's notification, or Nothing when creating; the save step uses it as the
    ''' DBCopymeToTarget target.
    ''' </summary>
    Private _Oldcme As CMENotification
    Public Sub New(ByVal cme As CMENotification)
        InitializeComponent()
        _Oldcme = cme
        If cme Is Nothing Then
            'WHEN ADDING AN EVENT, WE HAVE TO DEFINE THE EVENT TYPE!!
            cme = New CMENotification()
            cme.NotifyEvent_Parent = New NotifyEvent()
            cme.NotifyEvent_Parent.EventType = EventTypes.CMEEvent
            CMENotificationBindingSource.DataSource = cme

        Else
            CMENotificationBindingSource.DataSource = cme.DBCloneMe

        End If
    End Sub


    Private Sub UseCMShiftTimesCheckEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseCMShiftTimesCheckEdit.CheckedChanged
        ' Checked hides both explicit time fields; unchecked shows them again.
        If UseCMShiftTimesCheckEdit.Checked = True Then
            ItemForEndTime.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ItemForStartTime.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            ItemForEndTime.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemForStartTime.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If
    End Sub

    Private Sub frmCountMeEventEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ControlBox = False
        Dim dbe As New AldaZa.EditorBuilder
        dbe.SetService(CMENotification.DB)
        ' Builds enum lookups and spin editors for CMENotification fields inside
        ' LayoutControlGroup2.
        dbe.BuildEnumLookupandSpins(Of DAL.OBJ.CMENotification)(Me.LayoutControlGroup2)
    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub barEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick
        Dim cme As CMENotification = Me.CMENotificationBindingSource.DataSource
        If cme.IsValid = True Then
            If _Oldcme IsNot Nothing Then
                cme.DBCopymeToTarget(_Oldcme)
            End If
            ' The parent event is saved before the notification itself.
            NotifyEvent.DB.SaveObject(cme.NotifyEvent_Parent)
            CMENotification.DB.SaveObject(cme)
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' An invalid notification leaves the dialog open.
            MsgBox(cme)
        End If
    End Sub
End Class
