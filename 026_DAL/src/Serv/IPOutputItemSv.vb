' Reads IPOutputItem records through one shared instance that Inst creates on first use. It lists
' the items of one connection in index order.
Imports DAL.OBJ
Namespace Serv
Public Class IPOutputItemSv
Inherits NMService(Of IPOutputItem)
    Private Shared _inst As IPOutputItemSv
    Private prop As IPOutputItem.XProp
    Public Shared ReadOnly Property Inst() As IPOutputItemSv
        Get
            If _inst Is Nothing Then _inst = New IPOutputItemSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = IPOutputItem.Prop
    End Sub

    Public Function SampleFunction() As List(Of IPOutputItem)
        With GetNewJoin()
            Return GetListFromQuery(.GetMe)

        End With


    End Function

    ''' <summary>
    ''' Joins the NMConnection parent, filtered by the given connection's key, then sorts by NIndex
    ''' in ascending order. nmcon must not be Nothing, because its key is read.
    ''' </summary>
    Function ByIndex(nmcon As NMConnection) As List(Of OBJ.IPOutputItem)


        With GetNewJoin()
            With .InnerJoin(prop.NMConnection_Parent)
                .Where(prop.PrimaryKey, nmcon.PrimaryKey)

            End With
            .OrderAscending(prop.NIndex)
            Return GetListFromQuery(.GetMe)


        End With
    End Function
End Class

End Namespace
