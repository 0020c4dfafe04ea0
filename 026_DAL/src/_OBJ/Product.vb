' Maps a row of the Products table: an identifier, a name, and the category the product belongs
' to. The read-only properties reach through the category, and for printer values through the
' category's printer or connection, returning an empty string or 0 when a link is missing. A
' product holds no printer settings of its own, so moving it to another category changes all of
' them at once.
Imports SQLLib
Imports System.ComponentModel.DataAnnotations
Namespace OBJ
Public Class Product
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
    Public ProductIdentifier, ProductName, ProdCategory_Parent As String
    Sub New()
      ProductIdentifier = "ProductIdentifier"
      ProductName = "ProductName"
      ProdCategory_Parent = "ProdCategory_Parent"
    End Sub
  End Class
#End Region

#Region "Properties"
  Public Sub New()
    MyBase.New()
  End Sub
  Public Overrides ReadOnly Property GetTableName() As String
    Get
      Return "Products"
    End Get
  End Property
  Public Overrides ReadOnly Property PrimaryKeyName() As String
    Get
      Return "Product_ID"
    End Get
  End Property
  Protected _ProductIdentifier As String
  ''' <summary>
  ''' The identifier is optional, unlike the required name, and both are capped at 100 characters
  ''' when validated.
  ''' </summary>
  <MaxLength(100, ErrorMessage:="The length of the identifier is beyond the maximum of 100")>
  Public Overridable Property ProductIdentifier() As String
    Get
      Return _ProductIdentifier
    End Get
    Set(ByVal value As String)
      _ProductIdentifier = value
    End Set
  End Property
  Protected _ProductName As String
  <Required(ErrorMessage:="Please enter a name"), MaxLength(100, ErrorMessage:="The length of the name is beyond the maximum of 100")>
  Public Overridable Property ProductName() As String
    Get
      Return _ProductName
    End Get
    Set(ByVal value As String)
      _ProductName = value
    End Set
  End Property
  Protected _ProdCategory_Parent As ProdCategory
  Public Overridable Property ProdCategory_Parent() As ProdCategory
    Get
      Return _ProdCategory_Parent
    End Get
    Set(ByVal value As ProdCategory)
      _ProdCategory_Parent = value
    End Set
  End Property

  Public Shared ReadOnly Property DB() As Serv.ProductSv
    Get
      Return Serv.ProductSv.Inst
    End Get
  End Property
  ''' <summary>
  ''' Returns an empty string when no category is set.
  ''' </summary>
  Public ReadOnly Property CategoryName() As String
    Get
      If Me._ProdCategory_Parent IsNot Nothing Then
        Return _ProdCategory_Parent.CategoryName
      Else
        Return ""
      End If
    End Get
  End Property
  Public ReadOnly Property PrinterAddress() As String
    Get
      ' Follows two links and returns an empty string when either the category or its printer is
      ' missing, because ProdCategory.PrinterAddress also returns an empty string.
      If Me._ProdCategory_Parent IsNot Nothing Then
        Return _ProdCategory_Parent.PrinterAddress
      Else
        Return ""
      End If
    End Get
  End Property
  Public ReadOnly Property PrinterName() As String
    Get
      ' Works the same way as PrinterAddress but takes the printer's display name.
      If Me._ProdCategory_Parent IsNot Nothing Then
        Return _ProdCategory_Parent.PrinterName
      Else
        Return ""
      End If
    End Get
  End Property
  Public ReadOnly Property PrinterConnectId() As Integer
    Get
      ' Comes from the category's connection, not its printer, and is 0 when the category or the
      ' connection is missing.
      If Me._ProdCategory_Parent IsNot Nothing Then
        Return _ProdCategory_Parent.PrinterConnectId
      Else
        Return 0
      End If
    End Get
  End Property
  Public ReadOnly Property EscGroupID() As Integer
    Get
      ' Returns 0 when the category or its escalation group is missing.
      If Me._ProdCategory_Parent IsNot Nothing Then
        Return _ProdCategory_Parent.EscGroupID
      Else
        Return 0
      End If
    End Get
  End Property
    Public ReadOnly Property PrintTiming() As NMApp.Product.Printing.PrintTiming
        Get
            ' Returns the category's timing, which is AtOriginal in a new category until it is
            ' changed.
            If Me._ProdCategory_Parent IsNot Nothing Then
                Return _ProdCategory_Parent.PrintTiming
            Else

            End If
        End Get
    End Property
#End Region
End Class
End Namespace
