' Shows every zone from the venue-ordered list as a checkable row, pre-checking those whose key is
' in the dictionary handed to the constructor. Save checks the connection, then refills that same
' dictionary from the checked rows and returns OK; Exit returns Cancel and leaves it as it was.
' Callers read the result back through ZoneDict.
Imports NMControls.Classes

Public Class frmZones
    Private _dict As Generic.Dictionary(Of Integer, NMLogic.FormInfo.ZoneNameNum)
    Friend Sub New(ByVal dict As Generic.Dictionary(Of Integer, NMLogic.FormInfo.ZoneNameNum))

        ' This call is required by the designer.
        InitializeComponent()

        _dict = dict

    End Sub

    Private Sub frmZones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lst As List(Of DAL.OBJ.Zone) = DAL.OBJ.Zone.DB.GetVenueParentOrderby

        Dim lvitem As ListViewItem
        For Each zone As DAL.OBJ.Zone In lst
            lvitem = New ListViewItem(zone.ZoneName)
            lvitem.SubItems.Add(zone.Venue)

            lvitem.Tag = zone
            ListView1.Items.Add(lvitem)

            ' A zone's key goes through CInt to match the Integer dictionary keys.
            If _dict.ContainsKey(CInt(zone.PrimaryKey)) Then
                lvitem.Checked = True
            Else
                lvitem.Checked = False
            End If
        Next
    End Sub

    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        If CalviLio.ConnectionCheck.IsConnectionOK Then

        Else
            MsgBox("No Connection")
            Exit Sub
        End If

        ' The caller's own dictionary is emptied here, only after the connection check has passed.
        _dict.Clear()
        For Each lvitem As ListViewItem In ListView1.Items
            If lvitem.Checked Then
                Dim zn As NMLogic.FormInfo.ZoneNameNum = New NMLogic.FormInfo.ZoneNameNum(CType(lvitem.Tag, DAL.OBJ.Zone))
                ' Add throws if two checked rows give the same key.
                _dict.Add(zn.Primarykey, zn)
            End If
        Next


        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Friend ReadOnly Property ZoneDict() As Generic.Dictionary(Of Integer, NMLogic.FormInfo.ZoneNameNum)
        Get
            Return _dict
        End Get
    End Property

    Private Sub barExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
