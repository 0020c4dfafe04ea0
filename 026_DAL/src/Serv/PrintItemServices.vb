' Provides the list of print items, seeding the table with one default item per PrintItemVals
' value when it is empty.
Namespace Serv
Public Class PrintItemServices : Inherits NMService(Of OBJ.PrintItem)


    Private Shared _inst As PrintItemServices
    Private prop As DAL.OBJ.PrintItem.lProp
    Public Shared ReadOnly Property Inst As PrintItemServices
        Get
            If _inst Is Nothing Then _inst = New PrintItemServices
            Return _inst
        End Get
    End Property


    Private Sub New()
        prop = OBJ.PrintItem.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        ' Orders the query it is given by ItemIndex.
        sqldata.OrderAscending(prop.ItemIndex)
    End Sub


    Public Function GetPrintItems() As List(Of OBJ.PrintItem)

        ' When no rows exist, the defaults are saved one by one and those same objects are
        ' returned, so later calls read them from the table.
        Dim lst = Getall()
        If lst.Count = 0 Then
            lst = GetDefaultList()
            For Each pi In lst
                SaveObject(pi)
            Next
        End If
        Return lst
    End Function


    Public Function GetDefaultList() As List(Of OBJ.PrintItem)

        Dim prnlist As New List(Of OBJ.PrintItem)
        Dim pi As OBJ.PrintItem
        ' Enum.GetValues returns the values ordered by their underlying numbers, which sets the
        ' order of the defaults.
        For Each ptype As NMApp.Product.Printing.PrintItemVals In [Enum].GetValues(GetType(NMApp.Product.Printing.PrintItemVals))
            pi = New OBJ.PrintItem(ptype)
            prnlist.Add(pi)

        Next
        Return prnlist

    End Function
    ''' <summary>
    ''' Returns every print item from an unmodified query.
    ''' </summary>
    Public Function SampleFunction() As List(Of OBJ.PrintItem)
        Dim pr = New OBJ.PrintItem
        With pr.SqlData
        End With
        Return GetListFromQuery(pr.SqlData)
    End Function

End Class
End Namespace
