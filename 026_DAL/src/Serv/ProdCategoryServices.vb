' Loads product categories with their products, escalation group and connection. It also checks
' that alarm-timed categories have some escalation that can reach a user group. The import
' supplies the PrintTiming values used by that check.
Imports NMApp.Product.Printing

Namespace Serv
Public Class ProdCategoryServices
    Inherits NMService(Of OBJ.ProdCategory)

    Private Shared _inst As ProdCategoryServices
    Private prop As DAL.OBJ.ProdCategory.lProp
    Public Shared ReadOnly Property Inst As ProdCategoryServices
        Get
            If _inst Is Nothing Then _inst = New ProdCategoryServices
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = OBJ.ProdCategory.Prop
    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub

    Public Function GetProducts() As List(Of OBJ.ProdCategory)
        Dim pc = New OBJ.ProdCategory
        With pc.SqlData
            .OrderAscending(prop.CategoryName)
            ' Outer joins keep categories that have no products, escalation group or connection;
            ' categories sort by name, and products sort by name within each category.
            .OuterJoin(prop.Product_List).OrderAscending(OBJ.Product.Prop.ProductName)
            .OuterJoin(prop.EscalationGroup_Parent)
            .OuterJoin(prop.NMConnection_Parent)
        End With
        Return GetListFromQuery(pc.SqlData)
    End Function
    ''' <summary>
    ''' Only categories whose PrintTiming is Alarm are loaded, with their escalation chain down to
    ''' each escalation's user group.
    ''' </summary>
    Public Function CheckPrintTiming(ByRef serr As String) As Boolean
        Dim pc As New OBJ.ProdCategory
        With pc.SqlData
            .OrderAscending(prop.CategoryName)
            .Where(prop.PrintTiming, PrintTiming.Alarm)
            .OuterJoin(prop.Product_List).OrderAscending(OBJ.Product.Prop.ProductName)
            .OuterJoin(prop.EscalationGroup_Parent).OuterJoin(OBJ.EscalationGroup.Prop.Escalation_List).OuterJoin(OBJ.Escalation.Prop.UserGroup_Parent)
        End With
        Dim lst = GetListFromQuery(pc.SqlData)
        Dim eg As OBJ.EscalationGroup

        Dim hasprintable As Boolean = False
        For Each cat As OBJ.ProdCategory In lst
            eg = cat.EscalationGroup_Parent
            If eg IsNot Nothing AndAlso eg.Escalation_List IsNot Nothing Then
                For Each esc As OBJ.Escalation In eg.Escalation_List
                    ' An escalation counts when it is not CallMe and has a user group; one such
                    ' escalation in any loaded category is enough for the whole check to pass.
                    If esc.EscalationType <> NMApp.EscalationType.CallMe AndAlso esc.UserGroup_Parent IsNot Nothing Then
                        hasprintable = True
                    End If
                Next
            End If
        Next
        ' Example: two alarm-timed categories whose escalations are all CallMe leave hasprintable
        ' False, so serr is set and False is returned. With no alarm-timed categories, the result
        ' is True.
        If (lst.Count > 0 And hasprintable = False) Then
            serr = "The product categories contain items which will not be escalated or printed. You should update the escalations or the print timing "
            Return False
        End If
        Return True

    End Function

End Class
End Namespace
