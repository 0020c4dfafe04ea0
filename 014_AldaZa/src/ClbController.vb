' Converts between a list of primary keys and the check marks of a DevExpress checked list box
' whose items are IPK objects.
Imports DevExpress.XtraEditors

Public Class ClbController(Of t As GPI.IPK)
    Private clb As CheckedListBoxControl

    Public Sub New(clb As CheckedListBoxControl)
        Me.clb = clb
    End Sub

    Public Sub SetSelectedFromLists(lstpk As List(Of Integer), lstT As List(Of t))
        Dim pk As Integer
        ' Item i is paired with lstT(i), so lstT must follow the box's item order and hold at
        ' least ItemCount entries; items whose key is not in lstpk keep their current state, so
        ' nothing is ever unchecked here.
        For i As Integer = 0 To clb.ItemCount - 1
            pk = lstT(i).PrimaryKey

            If lstpk.Contains(pk) Then
                clb.SetItemCheckState(i, CheckState.Checked)
            End If
        Next
    End Sub

    Public Function GetPKListfromSelected(lstT As List(Of t)) As List(Of Integer)
        Dim lst As New List(Of Integer)
        lst.Clear()
        Dim pk As Integer
        For Each se As t In clb.CheckedItems
            pk = se.PrimaryKey
            lst.Add(pk)
        Next
        Return lst
    End Function
End Class
