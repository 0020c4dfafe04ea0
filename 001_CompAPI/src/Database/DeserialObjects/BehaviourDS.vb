' Holds a behaviour type id and a behaviour id as strings.
Namespace Database.DeserialObjects
	Class BehaviourDS
		Property BehaviourTypeId As String
		Property BehaviourId As String
	End Class
End Namespace
