' Edits a count-me notification in a dialog. On load it binds either a fresh notification or the
' result of DBCloneMe on the one passed in. Toolbar buttons each carry a NotScript value in their
' Tag, and clicking one inserts that value as a bracketed placeholder into whichever message box
' is tracked in _currenttb. The message boxes update _currenttb through their focus and
' text-change handlers. Save validates the bound object, copies it onto the original when editing,
' and then stores the parent event and the notification.
Imports System.ComponentModel
Imports System.Resources

Imports DevExpress.XtraEditors

Imports DORMERIX.Objects
Imports NMApp.Sensors.CountMe
Imports NMApp.service
Imports AldaZa
Imports SQLLib
Imports SQLLib.Common
Imports SQLLib.Serv

Public Class frmCountMeEventEdit
    ''' <summary>
    ''' Notification supplied by the caller, where Nothing means create mode; load uses it to pick
    ''' the bound data, and save uses it as the copy target.
    ''' </summary>
    Private _oldcme As DAL.OBJ.CMENotification
    ''' <summary>
    ''' Text box that placeholder inserts go into; it starts as tbMsgScipt and is switched by the
    ''' focus and text-change handlers of both message boxes.
    ''' </summary>
    Private _currenttb As TextBox


    Public Sub New(cme As DAL.OBJ.CMENotification)


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _oldcme = cme
    End Sub

    ''' <summary>
    ''' Shift times replace the manual window, so the start and end fields are hidden while the box
    ''' is checked and shown otherwise.
    ''' </summary>
    Private Sub UseCMShiftTimesCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles UseCMShiftTimesCheckEdit.CheckedChanged
        If UseCMShiftTimesCheckEdit.Checked Then
            ItemForEndTime.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ItemForStartTime.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            ItemForEndTime.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemForStartTime.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If
    End Sub

    Private Sub frmCountMeEventEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ControlBox = False
        ZoneBindingSource.DataSource = DAL.OBJ.Zone.DB.GetByname()
        ' A new notification gets a parent NotifyEvent typed CountMe, because save stores that
        ' parent separately.
        If _oldcme Is Nothing Then
            Dim newcme = New DAL.OBJ.CMENotification()
            newcme.NotifyEvent_Parent = New DAL.OBJ.NotifyEvent()
            newcme.NotifyEvent_Parent.EventType = EventTypes.CountMe
            CMENotificationBindingSource.DataSource = newcme
        Else
            CMENotificationBindingSource.DataSource = _oldcme.DBCloneMe()
        End If
        Dim bld = New EditorBuilder()
        bld.SetService(DAL.OBJ.CMENotification.DB)
        bld.BuildEnumLookupandSpins(Of DAL.OBJ.CMENotification)(LayoutControlGroup2)
        inittoolbars()
        ' Gives toolbar clicks a default target before the user touches either box.
        _currenttb = tbMsgScipt
        _currenttb.Select()
    End Sub

    ''' <summary>
    ''' The enum goes in Tag for InsertText to read back, and the caption swaps underscores for
    ''' spaces, so Zone_Name shows as "Zone Name".
    ''' </summary>
    Private Sub settbi(tbi As ToolStripButton, ns As NotScript)
        tbi.Tag = ns
        tbi.Text = ns.ToString.Replace("_", " ")
    End Sub

    Private Sub inittoolbars()
        settbi(tbizoneName, NotScript.Zone_Name)
        settbi(tbiAbovebelow, NotScript.Count_Above_or_Below_Critical)
        settbi(tbiCount, NotScript.Count_Value)
        settbi(tbiwarning, NotScript.LEEWayLevel)
        settbi(tbiCrititcal, NotScript.Critical_Level)
    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick


        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        Dim obj = CType(CMENotificationBindingSource.DataSource, DAL.OBJ.CMENotification)

        If obj.IsValid Then
            If Not _oldcme Is Nothing Then
                ' In edit mode the edited values are copied onto the caller's object, while the
                ' bound object is still the one saved below.
                obj.DBCopymeToTarget(_oldcme)
            End If
            ' The parent event is saved before the notification.
            DAL.OBJ.NotifyEvent.DB.SaveObject(obj.NotifyEvent_Parent)
            DAL.OBJ.CMENotification.DB.SaveObject(obj)
            DialogResult = DialogResult.OK
            Close()
        Else
            ' On invalid input the form stays open and shows the object's error text.
            MsgBox(obj.sError)
        End If

    End Sub

    Private Sub tbzoneName_Click(sender As Object, e As EventArgs) Handles tbizoneName.Click
        InsertText(sender)
    End Sub

    ''' <summary>
    ''' Inserts at the caret without replacing any selection; with "Count: " and the caret at 6, Tag
    ''' Count_Value gives "Count:[Count Value] ". The resulting TextChanged sets the target to the
    ''' same box again.
    ''' </summary>
    Private Sub InsertText(sender As ToolStripButton)
        _currenttb.Text =
             _currenttb.Text.Insert(_currenttb.SelectionStart,
               "[" & sender.Tag.ToString.Replace("_", " ") & "]")
    End Sub

    ''' <summary>
    ''' Typing or focusing makes this box the insert target; the critical-message box is handled the
    ''' same way below.
    ''' </summary>
    Private Sub tbMsgScipt_TextChanged(sender As Object, e As EventArgs) Handles tbMsgScipt.TextChanged
        _currenttb = sender
    End Sub

    Private Sub tbMsgScipt_GotFocus(sender As Object, e As EventArgs) Handles tbMsgScipt.GotFocus
        _currenttb = sender
    End Sub

    Private Sub tbmessageCritical_TextChanged(sender As Object, e As EventArgs) Handles tbmessageCritical.TextChanged
        _currenttb = sender
    End Sub

    Private Sub tbmessageCritical_GotFocus(sender As Object, e As EventArgs) Handles tbmessageCritical.GotFocus
        _currenttb = sender
    End Sub

    Private Sub tbiCount_Click(sender As Object, e As EventArgs) Handles tbiCount.Click
        InsertText(sender)
     
    End Sub

    Private Sub tbiCrititcal_Click(sender As Object, e As EventArgs) Handles tbiCrititcal.Click
        InsertText(sender)

    End Sub

    Private Sub tbiAbovebelow_Click(sender As Object, e As EventArgs) Handles tbiAbovebelow.Click
        InsertText(sender)
    End Sub

    Private Sub tbiwarning_Click(sender As Object, e As EventArgs) Handles tbiwarning.Click
        InsertText(sender)

    End Sub

    Private Sub tbiCount_DoubleClick(sender As Object, e As EventArgs) Handles tbiCount.DoubleClick

    End Sub

    Private Sub tbiwarning_DoubleClick(sender As Object, e As EventArgs) Handles tbiwarning.DoubleClick

    End Sub

    Private Sub tbiAbovebelow_DoubleClick(sender As Object, e As EventArgs) Handles tbiAbovebelow.DoubleClick

    End Sub

    Private Sub tbiCrititcal_DoubleClick(sender As Object, e As EventArgs) Handles tbiCrititcal.DoubleClick

    End Sub
End Class
