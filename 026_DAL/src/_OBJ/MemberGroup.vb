' Maps one member group row in the MemberGroups table and makes it usable as a display item
' through IDisplayFieldObject and IDisplaySelected. The group name is stored once and exposed both
' as DisplayName and GroupName. A priority level only counts while the group is flagged as
' priority. The DisplaySelected selection state raises a change notice. XProp names the columns,
' and DB returns the group service singleton.
Imports SQLLib
Imports GPI
Imports NMApp
Imports NMApp.Reports

Namespace OBJ
Public Class MemberGroup
	Inherits SqlObject
	Implements IDisplayFieldObject, IDisplaySelected

    Public Class XProp
        Inherits PropListBase

		Public GroupName As String = "GroupName"
		Public GroupIdentifier As String = "GroupIdentifier"
        Public GroupNum As String = "GroupNum"
        Public IsPriority As String = "IsPriority"
        Public PriorityLevel As String = "PriorityLevel"
        Public FirstCardCheck As String = "FirstCardCheck"

    End Class
    ''' <summary>
    ''' Created lazily and shared across all MemberGroup instances.
    ''' </summary>
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "MemberGroups"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "MemberGroup_ID"
        End Get
    End Property

    Protected _GroupName As String
    ''' <summary>
    ''' DisplayName is the real storage for the group name. GroupName reads the same field.
    ''' </summary>
    Public Overridable Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _GroupName
        End Get
        Set(value As String)
            _GroupName = value
        End Set
    End Property
    ''' <summary>Column GroupName of the table; the same value as DisplayName.</summary>
    Public Property GroupName As String
        Get
            Return _GroupName
        End Get
        Set(value As String)
            ' Writes go through DisplayName rather than the field, so a subclass overriding
            ' DisplayName also controls how GroupName is stored.
            DisplayName = value
        End Set
    End Property
    Protected _GroupIdentifier As String
    Public Overridable Property GroupIdentifier As String
        Get
            Return _GroupIdentifier
        End Get
        Set(value As String)
            _GroupIdentifier = value
        End Set
    End Property
    Protected _GroupNum As Integer
    Public Overridable Property GroupNum As Integer
        Get
            Return _GroupNum
        End Get
        Set(value As Integer)
            _GroupNum = value
        End Set
    End Property
    Private _IsPriority As Boolean = False
    Public Property IsPriority() As Boolean
        Get
            Return _IsPriority
        End Get
        Set(value As Boolean)
            _IsPriority = value
        End Set
    End Property
    ''' <summary>
    ''' A stored level of 99 stands for no priority and is also the default.
    ''' </summary>
    Private _PriorityLevel As Short = 99
    Public Property PriorityLevel() As Short
        Get
            ' While IsPriority is False the stored level is ignored. With a stored level of 3, the
            ' getter returns 99 when IsPriority is False and 3 when it is True, so consumers
            ' sorting by level put non-priority groups last.
            If _IsPriority = False Then
                Return 99
            End If
            Return _PriorityLevel
        End Get
        Set(value As Short)
            _PriorityLevel = value
        End Set
    End Property
    Private _FirstCardCheck As Boolean
    Public Property FirstCardCheck() As Boolean
        Get
            Return _FirstCardCheck
        End Get
        Set(value As Boolean)
            _FirstCardCheck = value
        End Set
    End Property

    Public Shared ReadOnly Property DB() As Serv.MemberGroupSv
        Get
            Return Serv.MemberGroupSv.Inst
        End Get
	End Property
	Public ReadOnly Property Description() As String Implements IDisplayFieldObject.Description
		Get
			Return "Member Group"
		End Get
	End Property

	''' <summary>
	''' Returns the string "GroupName" from Prop, naming the column that supplies the display text.
	''' </summary>
	Public ReadOnly Property DisplayField() As String Implements IDisplayFieldObject.DisplayField
		Get
			Return Prop.GroupName
		End Get
	End Property

	Public Sub SetParent(obj As IPK) Implements IDisplayFieldObject.SetParent

    End Sub
	Private _DisplaySelected As Boolean
	''' <summary>
	''' Selection state for display lists. Only the setter raises the DisplaySelected change notice,
	''' and it does so even if the value is unchanged.
	''' </summary>
	Public Property DisplaySelected As Boolean Implements IDisplaySelected.DisplaySelected
		Set(value As Boolean)
			_DisplaySelected = value
			OnValueChanged("DisplaySelected")
		End Set
		Get
			Return _DisplaySelected
		End Get
	End Property
End Class

End Namespace
