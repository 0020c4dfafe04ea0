' Maps one member definition row in the MemberDefinitions table: a member id, a member name and a
' last-definition string, all kept as plain overridable properties. As in the other SqlObject
' types, XProp gives the property names as strings through the shared Prop instance, and DB
' returns the matching service singleton.
Imports SQLLib

Namespace OBJ
Public Class MemberDefinition
    Inherits SqlObject
    Public Class XProp
        Inherits PropListBase

		Public MemberId As String = "MemberId"
		Public MemberName As String = "MemberName"
		Public LastDefinition As String = "LastDefinition"

    End Class

    ''' <summary>
    ''' Built on first access and reused by every MemberDefinition.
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
            Return "MemberDefinitions"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "MemberDefInition_ID"
        End Get
    End Property

	Protected _MemberId As String
	Public Overridable Property MemberId As String
		Get
			Return _MemberId
		End Get
		Set(value As String)
			_MemberId = value
		End Set
	End Property
	Protected _MemberName As String
	Public Overridable Property MemberName As String
		Get
			Return _MemberName
		End Get
		Set(value As String)
			_MemberName = value
		End Set
	End Property
	Protected _LastDefinition As String
	Public Overridable Property LastDefinition As String
		Get
			Return _LastDefinition
		End Get
		Set(value As String)
			_LastDefinition = value
		End Set
	End Property
	''' <summary>
	''' Returns the single shared service instance instead of creating a new one on each call.
	''' </summary>
	Public Shared ReadOnly Property DB() As Serv.MemberDefinitionSv
		Get
			Return Serv.MemberDefinitionSv.Inst
		End Get
    End Property

End Class
End Namespace
