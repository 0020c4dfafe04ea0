Namespace STypes
	''' <summary>
	''' Convenience Wrapper for System.ComponentModel.PropertyDescriptor things
	''' </summary>
	Public Class TDWrapper
		Private _pdc As System.ComponentModel.PropertyDescriptorCollection
		''' <summary>
		''' Initializes a new instance of the TDWrapper class.
		''' </summary>
		''' <param name="pdc">The System.ComponentModel.PropertyDescriptorCollection.</param>
		Public Sub New(ByVal pdc As System.ComponentModel.PropertyDescriptorCollection)
			_pdc = pdc
		End Sub
		''' <summary>
		''' Gets an attribute of a particular property from a PropertyDescriptorCollection.
		''' </summary>
		''' <param name="sprop">A string identifying the property in the PropertyDescriptor collection.</param>
		''' <param name="typid">
		''' The Attribute to look for (generally obtained via GetType(foox).TypeId where foox is the Attribute            
		''' </param>
		''' <returns>The Attribute in question if it is set, or nothing if either it or the property it resides on do not exist.</returns>
		Public Function GetAttribute(ByVal sprop As String, ByVal typid As Object) As System.Attribute
			' The collection's name lookup is case-sensitive and yields Nothing for an unknown
			' name, so a missing property returns Nothing here rather than throwing.
			Dim pd = _pdc(sprop)
			If pd Is Nothing Then
				Return Nothing
			End If
			For Each i In pd.Attributes
				Dim a = TryCast(i, System.Attribute)
				' Attributes whose TypeId is not overridden report their own type, so passing
				' GetType(X) matches them; the first match wins.
				If (a IsNot Nothing) AndAlso a.TypeId.Equals(typid) Then
					Return a
				End If
			Next
			Return Nothing
		End Function
		''' <summary>
		''' Returns true if the property exists and is of the type of the parameter t
		''' </summary>
		''' <typeparam name="t">Type to check</typeparam>
		''' <param name="prop">property name to check</param>
		''' <returns>true if the property exists and is of the type of the parameter t</returns>
		Public Function IsPropertyType(Of t)(ByVal prop As String) As Boolean
			Dim pd = _pdc(prop)
			' A missing property gives Nothing, which never equals a type, so the result is False;
			' only an exact type match counts, not a subclass.
			Return pd?.PropertyType Is GetType(t)
		End Function
		''' <summary>
		''' returns true if the property exists
		''' </summary>
		''' <param name="prop">Name of the property</param>
		''' <returns>true if exists</returns>
		Public Function Containsproperty(ByVal prop As String) As Boolean
			Dim pd = _pdc(prop)
			Return pd IsNot Nothing
		End Function
		''' <summary>
		''' Retries the property with the given name
		''' </summary>
		''' <value>Property</value>
		''' <returns>Property if it exists, nothing otherwise</returns>
		Default Public ReadOnly Property PD(ByVal prop As String) As System.ComponentModel.PropertyDescriptor
			Get
				Return _pdc(prop)
			End Get
		End Property
		''' <summary>
		''' Gets the System.ComponentModel.PropertyDescriptorCollection.
		''' </summary>
		Public ReadOnly Property PDC As System.ComponentModel.PropertyDescriptorCollection
			Get
				Return _pdc
			End Get
		End Property

		''' <summary>
		''' Gets a value of a particular property from a PropertyDescriptorCollection.
		''' </summary>
		''' <param name="sprop">Name of the property.</param>
		''' <param name="obj">Object to get the property value of.</param>
		''' <returns>The value if such a property exists for the object, nothing otherwise.</returns>
		Public Function GetValue(ByVal sprop As String, ByVal obj As Object) As Object
			Try
				' An unknown name makes this throw, and any exception here, including one from the
				' getter, comes back as Nothing.
				Return _pdc(sprop).GetValue(obj)
			Catch e As Exception
				' FAIL
				Return Nothing
			End Try
		End Function
		''' <summary>
		''' Sets a value of a particular property from a PropertyDescriptorCollection.
		''' </summary>
		''' <param name="sprop">Name of the property.</param>
		''' <param name="objPar">Object to set property on.</param>
		''' <param name="objChild">Object to set the property to.</param>
		Public Sub SetValue(ByVal sprop As String, ByVal objPar As Object, ByVal objchild As Object)
			Try
				' An unknown name or a failing setter is ignored, so the call may leave the target
				' unchanged.
				_pdc(sprop).SetValue(objPar, objchild)
			Catch e As Exception

			End Try
		End Sub
		''' <summary>
		''' Copies the value of all the properties given in the lstprop IEnumerable from Source to Target
		''' </summary>
		''' <param name="lstprop">IEnumerable of property names to copy.</param>
		''' <param name="Source">Source object.</param>
		''' <param name="Target">Target object.</param>
		Public Sub Copy(ByVal lstprop As System.Collections.Generic.IEnumerable(Of String), ByVal Source As Object, ByVal Target As Object)
			' A source property that cannot be read becomes Nothing and is still written to the
			' target.
			For Each sStr In lstprop
				SetValue(sStr, Target, GetValue(sStr, Source))
			Next
		End Sub
		''' <summary>
		''' Gets the PropertyDescriptor for the given property
		''' </summary>
		''' <param name="sprop">Name of the property.</param>
		''' <returns>The System.ComponentModel.PropertyDescriptor for that property.</returns>
		Public Function GetPD(ByVal sprop As String) As System.ComponentModel.PropertyDescriptor
			Return _pdc(sprop)
		End Function
		''' <summary>
		''' Represents a method that acts on a PropertyDescriptor, with a given object and action.
		''' </summary>
		''' <param name="pd">The System.ComponentModel.PropertyDescriptor.</param>
		''' <param name="obj">The object.</param>
		''' <param name="actionType">The action.</param>
		Public Interface IActionDoer
			Sub ActionObject(ByVal pd As System.ComponentModel.PropertyDescriptor, ByVal obj As Object, ByVal actionType As Object)
		End Interface
		''' <summary>
		''' ActsAll the properties in the PropertyDescriptorCollection on the given object and action
		''' </summary>
		''' <param name="obj">The object.</param>
		''' <param name="ia">The action.</param>
		Public Sub ActionAllProperties(ByVal obj As Object, ByVal ia As IActionDoer, ByVal actionType As Object)
			' Every descriptor is visited in collection order; an exception from the action stops
			' the loop and propagates.
			For Each pd As System.ComponentModel.PropertyDescriptor In _pdc
				ia.ActionObject(pd, obj, actionType)
			Next
		End Sub
	End Class

End Namespace
