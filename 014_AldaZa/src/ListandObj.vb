' Holds a list together with the member names a lookup needs to display and select its items,
' filled either from an IDisplayFieldObject or from enum key/value pairs.
Imports GPI

Public Class ListandObj
	Public Lst As IList
	Private OBj As Object
	Public Caption As String
	Public NameProperty As String
	Public ValueMember As String
	Public Property NameObj() As IDisplayFieldObject
		Get
			Return OBj
		End Get
		Set(ByVal value As IDisplayFieldObject)
			OBj = value
			Caption = value.Description
			NameProperty = value.DisplayField
		End Set
	End Property
	Public ReadOnly Property OBJIsIName As Boolean
		Get
			If OBj Is Nothing Then
				Return False
			Else
				Dim iname As IDisplayFieldObject = TryCast(OBj, IDisplayFieldObject)
				Return Not iname Is Nothing
			End If
		End Get
	End Property

	''' <summary>
	''' Builds key/value pairs for stype from lst, then displays Value and selects by Key.
	''' </summary>
	Sub CreateWrappers(ByVal stype As System.Type, ByVal lst As IList)
		Me.Lst = CR.KV.GetaEnumListofKVPFromType(stype, lst)
		NameProperty = "Value"
		ValueMember = "Key"
	End Sub
End Class
