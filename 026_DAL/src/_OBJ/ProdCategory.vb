' Maps a row of the ProdCategorys table: a named product category tied to a printer, a connection,
' an escalation group and a print timing, with its products held in Product_List. Validation
' attributes make the name and the escalation group required and cap the name at 50 characters.
' The read-only properties at the end turn the parents into plain values, giving an empty string
' or 0 when a parent is missing, and Product reads these values through its own category. Only the
' connection setter raises a change notice.
Imports SQLLib
Imports System.ComponentModel.DataAnnotations
Imports NMApp.Product.Printing
Imports DAL.Serv
Namespace OBJ
Public Class ProdCategory
  Inherits SqlObject
#Region "Class Defs"
  Public Shared ReadOnly Property Prop() As XProp
    Get
      If _Prop Is Nothing Then _Prop = New XProp
      Return _Prop
    End Get
  End Property
  Private Shared _Prop As XProp
  Public Class XProp
    Inherits PropListBase
    Public CategoryName, ProdPrinter_Parent As String
    Public NMConnection_Parent, EscalationGroup_Parent, PrintTiming As String
    Public Product_List As String
    Sub New()
      CategoryName = "CategoryName"
      ProdPrinter_Parent = "ProdPrinter_Parent"
      NMConnection_Parent = "NMConnection_Parent"
      EscalationGroup_Parent = "EscalationGroup_Parent"
      PrintTiming = "PrintTiming"
      Product_List = "Product_List"
    End Sub
  End Class
#End Region

#Region "Properties"
  Public Sub New()
    MyBase.New()
  End Sub

  Public Overrides ReadOnly Property GetTableName() As String
    Get
      Return "ProdCategorys"
    End Get
  End Property
  Public Overrides ReadOnly Property PrimaryKeyName() As String
    Get
      Return "ProdCategory_ID"
    End Get
  End Property
  ''' <summary>
  ''' A new category starts at PrintTiming.AtOriginal until it is set.
  ''' </summary>
  Public Property PrintTiming As PrintTiming = PrintTiming.AtOriginal
  Private _NMConnection_Parent As NMConnection
  Public Overridable Property NMConnection_Parent() As NMConnection
    Get
      Return _NMConnection_Parent
    End Get
    Set(ByVal value As NMConnection)
      _NMConnection_Parent = value
      ' Raises the notice with the same text as Prop.NMConnection_Parent; no other setter in this
      ' class raises one.
      Me.OnValueChanged("NMConnection_Parent")
    End Set
  End Property
  Protected _CategoryName As String
  <Required(ErrorMessage:="Please enter a name"), MaxLength(50, ErrorMessage:="The length of the name is beyond the maximum of 50")>
  Public Overridable Property CategoryName() As String
    Get
      Return _CategoryName
    End Get
    Set(ByVal value As String)
      _CategoryName = value
    End Set
  End Property
  Protected _ProdPrinter_Parent As ProdPrinter
  Public Overridable Property ProdPrinter_Parent() As ProdPrinter
    Get
      Return _ProdPrinter_Parent
    End Get
    Set(ByVal value As ProdPrinter)
      _ProdPrinter_Parent = value
    End Set
  End Property
    Private _Product_List As List(Of Product)
    Public Property Product_List() As List(Of Product)
        Get
            ' Never returns Nothing: the first read, or the first read after Nothing was assigned,
            ' creates an empty list and keeps it.
            If _Product_List Is Nothing Then _Product_List = New List(Of Product)
            Return _Product_List
        End Get
        Set(ByVal value As List(Of Product))
            _Product_List = value
        End Set
    End Property
    Private _EscalationGroup_Parent As EscalationGroup
    <Required(ErrorMessage:="Please choosen an escalation group")>
    Public Property EscalationGroup_Parent() As EscalationGroup
        Get
            Return _EscalationGroup_Parent
        End Get
        Set(ByVal value As EscalationGroup)
            _EscalationGroup_Parent = value
        End Set
    End Property

    Public Shared ReadOnly Property DB() As ProdCategorySv
        Get
            Return ProdCategorySv.Inst
        End Get
    End Property

    Public ReadOnly Property PrinterAddress() As String
        Get
            ' Returns an empty string, not Nothing, when no printer is set, so callers can use the
            ' result without checking for null.
            If Me._ProdPrinter_Parent IsNot Nothing Then
                Return _ProdPrinter_Parent.Address
            Else
                Return ""
            End If
        End Get
    End Property
    Public ReadOnly Property PrinterName() As String
        Get
            If Me._ProdPrinter_Parent IsNot Nothing Then
                Return _ProdPrinter_Parent.DisplayName
            Else
                Return ""
            End If
        End Get
    End Property
    Public ReadOnly Property PrinterConnectId() As Integer
        Get
            ' Reads this category's own connection, not the printer's, and returns 0 when no
            ' connection is set.
            If Me._NMConnection_Parent IsNot Nothing Then
                Return _NMConnection_Parent.PrimaryKey
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property EscGroupID() As Integer
        Get
            ' Returns 0 when no group is set. The Required attribute on the group property is
            ' checked only when validation runs.
            If Me._EscalationGroup_Parent IsNot Nothing Then
                Return _EscalationGroup_Parent.PrimaryKey
            Else
                Return 0
            End If
        End Get
    End Property

#End Region

End Class
End Namespace
