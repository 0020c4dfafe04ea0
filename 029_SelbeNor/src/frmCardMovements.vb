' Shows card movements whose in-time or out-time is on or after a start time, reloading them from
' the database on a timer unless paused. On load, the start time is taken from the site opening
' time, every zone is cached by primary key, and the filtered list is bound. Editing the start
' time recomputes it and reloads at once only while paused, because a running timer will reload
' anyway. The pause button's caption is the only pause flag.
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports SQLLib.Serv

Public Class frmCardMovements


    Private _dictZone As New Dictionary(Of Integer, DAL.OBJ.Zone)


    ''' <summary>
    ''' Start time used when no site info is returned: today at 08:00.
    ''' </summary>
    Dim _dt As DateTime = Now.Date.AddHours(8)

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
    Dim scg As DAL.OBJ.SiteInfo
    Private Sub RepositoryItemStartTimeEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles RepositoryItemStartTimeEdit.EditValueChanging
        _dt = e.NewValue

        ' If the picked time of day has not come yet today, start from yesterday. For example,
        ' picking 08:00 at 06:00 gives yesterday at 08:00.
        If Now.TimeOfDay >= _dt.TimeOfDay Then
            barStartDate.EditValue = Now.Date
        Else
            barStartDate.EditValue = Now.Date.AddDays(-1)
        End If
        _dt = CDate(barStartDate.EditValue).Date + _dt.TimeOfDay
        If barPauseResume.Caption <> "Pause Update" Then
            UpdatedataSource()
        End If
    End Sub

    Private ReadOnly Property Getdate As DateTime
        Get
            Return _dt
        End Get
    End Property
    Private Sub BarViewStartTime_EditValueChanged(sender As Object, e As EventArgs) Handles BarViewStartTime.EditValueChanged


    End Sub

    Private Sub setdefault()

        scg = SiteInfo.DB.GetSiteInfo
        If Not scg Is Nothing Then
            ' Same rule as the start-time edit, applied to the site opening time.
            If Now.TimeOfDay >= scg.TimeSiteOpen.TimeOfDay Then
                _dt = Now.Date
            Else
                _dt = Now.Date.AddDays(-1)
            End If
            _dt = _dt + scg.TimeSiteOpen.TimeOfDay
        End If
        BarViewStartTime.EditValue = _dt
        barStartDate.EditValue = _dt


    End Sub

    Private Sub frmCardMovements_Load(sender As Object, e As EventArgs) Handles Me.Load


        setdefault()
        For Each Item In DAL.OBJ.Zone.DB.Getall
            ' For a duplicate primary key, the first zone is kept.
            If Not _dictZone.ContainsKey(Item.PrimaryKey) Then
                _dictZone.Add(Item.PrimaryKey, Item)
            End If
        Next

        UpdatedataSource()
        Me.Timer1.Enabled = True
        ControlBox = False
    End Sub

    Private Sub UpdatedataSource()
        Dim lst = CardMovementDirect.DB.Getall
        Dim lstActual = New List(Of CardMovementDirect)
        Dim dtCop = Getdate

        For Each Item In lst
            ' A movement whose entry zone is not cached keeps its existing Zone_Parent.
            If _dictZone.ContainsKey(Item.Zone_ID_In) Then
                Item.Zone_Parent = _dictZone.Item(Item.Zone_ID_In)
            End If


            ' A movement is kept if it entered or left on or after the start.
            If Item.CardInTime >= dtCop Then
                lstActual.Add(Item)
            ElseIf Item.CardOutTime >= dtCop Then
                lstActual.Add(Item)
            End If

        Next


        CardMovementDirectBindingSource.DataSource = lstActual

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The "Pause Update" caption means updates are running.
        If barPauseResume.Caption = "Pause Update" Then
            UpdatedataSource()
        End If
    End Sub

    Private Sub barPauseResume_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barPauseResume.ItemClick
        If barPauseResume.Caption = "Pause Update" Then
            barPauseResume.Caption = "Resume Update"
        Else
            barPauseResume.Caption = "Pause Update"
        End If
    End Sub
End Class
