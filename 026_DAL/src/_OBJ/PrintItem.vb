' Maps a row of the PrintItems table: one printable item taken from the PrintItemVals enum, with a
' display name and a position. Building from an enum value derives the name from the member's name
' and the index from its number. CompareTo orders items by ItemIndex, so a sorted list follows
' print position, and IncIndex moves one item down by one place.
Imports SQLLib
Imports NMApp.Product.Printing
Namespace OBJ
Public Class PrintItem
  Inherits SqlObject
  Implements IComparable(Of PrintItem)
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
    Public ItemName, ItemIndex, ItemVal As String
    Sub New()
      ItemName = "ItemName"
      ItemIndex = "ItemIndex"
      ItemVal = "ItemVal"
    End Sub
  End Class
#End Region

#Region "Properties"
  Public Overrides ReadOnly Property GetTableName() As String
    Get
      Return "PrintItems"
    End Get
  End Property
  Public Overrides ReadOnly Property PrimaryKeyName() As String
    Get
      Return "PrintItem_ID"
    End Get
  End Property
  Public Sub New()

  End Sub
  Public Sub New(ByVal ival As PrintItemVals)
    ' The name is the enum member's name with underscores turned into spaces, so a member A_B
    ' gives "A B". The index is the enum number minus one, so value 1 gives index 0. The name is
    ' set before ItemVal because the ItemVal setter only fills an empty name.
    MyBase.New()
    Me._ItemName = ival.ToString.Replace("_", " ")
    Me.ItemVal = ival
    Me._ItemIndex = ival - 1
  End Sub
  Protected _ItemName As String = ""
  Public Overridable Property ItemName() As String
    Get
      Return _ItemName
    End Get
    Set(ByVal value As String)
      _ItemName = value
    End Set
  End Property
  Protected _ItemIndex As Int16
  Public Overridable Property ItemIndex() As Short
    Get
      Return _ItemIndex
    End Get
    Set(ByVal value As Short)
      _ItemIndex = value
    End Set
  End Property
  Protected _ItemVal As PrintItemVals = PrintItemVals.None
  Public Overridable Property ItemVal() As PrintItemVals
    Get
      Return _ItemVal
    End Get
    Set(ByVal value As PrintItemVals)
      _ItemVal = value
      ' Only an empty name is filled, so a name set through ItemName survives later changes to
      ' ItemVal. ItemIndex is never changed here.
      If _ItemName = "" Then
        Me._ItemName = _ItemVal.ToString.Replace("_", " ")
      End If
    End Set
  End Property

  Public Shared ReadOnly Property DB() As Serv.PrintItemSv
    Get
      Return Serv.PrintItemSv.Inst
    End Get
  End Property

  Public ReadOnly Property CmProperty() As CmProperty
    Get
      ' Converts the stored PrintItemVals number directly to CmProperty, so the result names the
      ' same item only while the two enums share numbers.
      Return _ItemVal
    End Get
  End Property

  Public Function CompareTo(ByVal other As PrintItem) As Integer Implements IComparable(Of PrintItem).CompareTo
    ' Sorts in ascending order by ItemIndex: index 2 compared with index 5 gives -1, so List.Sort
    ' puts the lower index first. other must not be Nothing.
    If Me._ItemIndex > other.ItemIndex Then
      Return 1
    ElseIf Me._ItemIndex = other._ItemIndex Then
      Return 0
    End If
    Return -1
  End Function
  Public Sub IncIndex()
    Me._ItemIndex += 1S
  End Sub
#End Region

End Class
End Namespace
