' Singleton data service for ProdCategory rows, plus a validation of print timing. The catalogue
' query loads categories with their products, escalation group and connection through outer joins,
' sorting both categories and products by name. The check loads immediate-print categories down to
' their escalations and user groups. Through a ByRef string, it reports when none of those
' categories would be escalated.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Imports NMApp.Product.Printing
Namespace Serv
Public Class ProdCategorySv
  Inherits NMService(Of ProdCategory)


#Region "singleton"

  Private Shared _inst As ProdCategorySv
  Public Shared ReadOnly Property Inst() As ProdCategorySv
    Get
      If _inst Is Nothing Then _inst = New ProdCategorySv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As ProdCategory.XProp = ProdCategory.Prop

#End Region


  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    'this may be used to add joins and other things

  End Sub

  ''' <summary>
  ''' Outer joins keep categories that have no products, no escalation group or no connection.
  ''' </summary>
  Public Function GetProducts() As List(Of ProdCategory)
    Dim cat As New ProdCategory
    With cat.SqlData
      .OrderAscending(prop.CategoryName)
      With .OuterJoin(prop.Product_List)
        .OrderAscending(DAL.OBJ.Product.Prop.ProductName)
      End With
      .OuterJoin(prop.EscalationGroup_Parent)
      .OuterJoin(prop.NMConnection_Parent)
      Return GetListFromQuery(cat.SqlData)
    End With
  End Function

  ''' <summary>
  ''' Returns True when no category prints immediately, or when at least one non-Print escalation
  ''' with a user group exists among them; otherwise it writes the message to serr and returns
  ''' False. For example, with two immediate-print categories whose escalations are all Print type,
  ''' the flag stays False and the count is 2, so the result is False. serr is left untouched when
  ''' the check passes.
  ''' </summary>
  Public Function CheckPrintTiming(ByRef serr As String) As Boolean
    Dim cat1 As New ProdCategory
    With cat1.SqlData
      .OrderAscending(prop.CategoryName)
      .Where(prop.PrintTiming, PrintTiming.PrintImmediately)

      With .OuterJoin(prop.Product_List)
        .OrderAscending(DAL.OBJ.Product.Prop.ProductName)
      End With

      With .OuterJoin(prop.EscalationGroup_Parent)

        With .OuterJoin(EscalationGroup.Prop.Escalation_List)

          .OuterJoin(Escalation.Prop.UserGroup_Parent)
        End With

        Dim lst As List(Of ProdCategory) = GetListFromQuery(cat1.SqlData)
        ' Assigning to the function name sets the flag that later decides the result. A single
        ' qualifying escalation in any category makes the whole check pass.
        CheckPrintTiming = False
        For Each cat As ProdCategory In lst
          Dim EG As EscalationGroup = cat.EscalationGroup_Parent
          If EG IsNot Nothing Then
            If EG.Escalation_List IsNot Nothing Then
              For Each esc As Escalation In EG.Escalation_List
                If Not esc.EscalationType = EscalationType.Print Then
                  If esc.UserGroup_Parent IsNot Nothing Then CheckPrintTiming = True
                End If
              Next
            End If
          End If
        Next
        If ((lst.Count > 0) And Not CheckPrintTiming) Then
          serr = "The product categories contain items which will not be escalated or printed. You should update the escalations or the print timing "
          Return False
        End If
      End With
    End With
    Return True
  End Function
End Class
End Namespace
