' Checks and reads the items of a DevExpress checked list box by each item's PrimaryKey, with
' CR.CSV.Converter turning key strings to and from lists. The string overload of SetItemsChosen
' converts its input and then calls the list overload. GetParentsChosen depends on an override of
' GetParent.
Imports GPI
Public Class CLBBuilder(Of t As IPK)
    Protected WithEvents clb As DevExpress.XtraEditors.CheckedListBoxControl
    Public Sub New(clb As DevExpress.XtraEditors.CheckedListBoxControl)
        Me.clb = clb
    End Sub

    ''' <summary>
    ''' This only checks items and never unchecks them. lst must hold the control's items in the
    ''' same order, because an item's position in lst is used as its index in the control.
    ''' </summary>
    Public Sub SetItemsChosen(lst As List(Of t), lstChosen As List(Of Integer))
        Dim index As Integer
        For Each ch In lst

            If lstChosen.Contains(ch.PrimaryKey) Then
                clb.SetItemChecked(index, True)
            End If
            index = index + 1
        Next
    End Sub
    Public Sub SetItemsChosen(lst As List(Of t), sval As String)
        Dim lstChosen As List(Of Integer) = CR.CSV.Converter.Getlist(sval)
        SetItemsChosen(lst, lstChosen)
    End Sub

    Public Function GetChosenString() As String
        Dim lstSel As New List(Of Integer)
        For Each itm As t In clb.CheckedItems
            lstSel.Add(itm.PrimaryKey)
        Next
        Return CR.CSV.Converter.GetlistasString(lstSel)
    End Function

    ''' <summary>
    ''' The base GetParent returns Nothing, so without an override this list stays empty. Each
    ''' parent key is added once, however many checked items share that parent.
    ''' </summary>
    Public Function GetParentsChosen() As List(Of Integer)
        Dim lstSel As New List(Of Integer)
        For Each itm As t In clb.CheckedItems
            Dim prnt As IPK = GetParent(itm)
            If prnt IsNot Nothing Then
                If Not lstSel.Contains(prnt.PrimaryKey) Then
                    lstSel.Add(prnt.PrimaryKey)
                End If
            End If
        Next
        Return lstSel
    End Function

    Protected Overridable Function GetParent(obj As t) As IPK
        Return Nothing
    End Function

End Class
