' Shows a live grid of card-in movements, each linked to its zone, and refreshes it every three
' seconds unless paused. Load reads all zones once into a hashtable, fills the grid, then restores
' any grid layout saved in the data folder. Each timer tick re-queries the movements, and the Save
' Layout button writes the layout to the same file.
Imports DAL.OBJ
Imports NMApp
Public Class frmMembersAtMachines
    ''' <summary>
    ''' Zone lookup keyed by zone ID, filled once on load before the first SetDataSource call.
    ''' </summary>
    Dim _Zoneht As Hashtable
    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Close()
    End Sub

    Private Sub barpause_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barpause.ItemClick
        ' The caption text is the pause flag, so Timer1_Tick must compare against exactly the same
        ' string.
        If barpause.Caption = "Pause Update" Then
            barpause.Caption = "Resume Update"
        Else
            barpause.Caption = "Pause Update"
        End If


    End Sub
    Private Sub frmMembersAtMachines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _Zoneht = Zone.DB.GetAllHT()
        SetDataSource()
        ' If the layout restore fails, the error is ignored and the grid keeps its default layout.
        Try
            Dim datapath As String = Registry.Inst.DataFilePath()
            Dim Filedate As New System.IO.FileInfo(datapath & "\MembersatMachinesGridlayout.xml")
            If Filedate.Exists Then
                GridView2.RestoreLayoutFromXml(Filedate.FullName)
            End If
        Catch ex As Exception

        End Try

        Timer1.Interval = 3000
        Timer1.Enabled = True
        Me.ControlBox = False
    End Sub
    Sub SetDataSource()

        Dim CardIns = CardMovementDirect.DB.GetAllCardIns()
        For Each cm As CardMovementDirect In CardIns
            ' Movements whose zone ID is not in the table leave Zone_Parent unset.
            If _Zoneht.ContainsKey(cm.Zone_ID_In) Then
                cm.Zone_Parent = CType(_Zoneht(cm.Zone_ID_In), Zone)
            End If
        Next
        ' Each refresh replaces the whole list rather than updating existing rows.
        CardMovementBindingSource.DataSource = CardIns
        GridView2.RefreshData()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        If barpause.Caption = "Pause Update" Then
            SetDataSource()
        End If


    End Sub

    Private Sub barSaveLayout_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSaveLayout.ItemClick
        Dim datapath As String = Registry.Inst.DataFilePath()
        Dim Filedate As New System.IO.FileInfo(datapath & "\MembersatMachinesGridlayout.xml")
        GridView2.SaveLayoutToXml(Filedate.FullName)
    End Sub
End Class
