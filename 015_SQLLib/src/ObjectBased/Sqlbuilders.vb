Imports System.Data.SqlClient
Imports SQLLib.ObjectBased
Namespace ObjectBased


	''' <summary>
	''' Base for builders that fill a SqlCommand from a parent object: the derived class picks the
	''' command text builder and the isUpdate flag, and AddToCMDGet adds one parameter for each
	''' property the parent includes.
	''' </summary>
	Public MustInherit Class SQLCmdBuilder
		''' <summary>
		''' The parent supplies the table name, the key name, the database values and, through its
		''' two-argument default member, whether each property takes part.
		''' </summary>
		Protected _parent As IGetValueTableName
		Protected _cmdTextBuilder As ICommandtextBuilder
		Protected MustOverride Function GetCmdTextBuilder(ByVal parent As IGetValueTableName) As ICommandtextBuilder
		Public Shared Function GetParamaterName(ByVal prop As String) As String
			Return "@" & prop

		End Function
		Public Sub New(ByVal parent As IGetValueTableName)

			_parent = parent
			' GetCmdTextBuilder runs before the derived constructor body, so overrides may use
			' only the parent argument and Me, not fields set later.
			_cmdTextBuilder = GetCmdTextBuilder(parent)

		End Sub

		Protected Overridable Function GetPkParam() As SqlParameter

			' The key's value is read through GetDBValue, the same path used for the other
			' parameters.
			Return New SqlParameter(GetParamaterName(_parent.PrimaryKeyName), _parent.GetDBValue(_parent.PrimaryKeyName))

		End Function

		Friend Overridable Function GetPkParamname() As String
			Return GetParamaterName(_parent.PrimaryKeyName)

		End Function

		''' <summary>
		''' Replaces the command text but adds to the command's existing parameter collection, so a
		''' command reused with parameters already added would hold them twice.
		''' </summary>
		Public Overridable Function AddToCMDGet(cmd As SqlCommand, lstProps As IEnumerable(Of String)) As SqlCommand
			cmd.CommandText = _cmdTextBuilder.GetCommandText(lstProps)
			Dim sparam As SqlParameter
			For Each prop In lstProps
				' This uses the same filter as the command text, so each placeholder has exactly
				' one parameter and vice versa.
				If _parent(prop, isUpdate) Then
					sparam = New SqlParameter(GetParamaterName(prop), _parent.GetDBValue(prop))
					cmd.Parameters.Add(sparam)
				End If

			Next
			Return cmd
		End Function

		''' <summary>
		''' Passed as the edit flag to the parent's inclusion test; it must equal the Isedit of the
		''' builder from GetCmdTextBuilder, or the parameters would not match the placeholders.
		''' </summary>
		Public MustOverride ReadOnly Property isUpdate As Boolean
	End Class

	Public Class InsertCmdbuilder
		Inherits SQLCmdBuilder


		Public Sub New(ByVal parent As IGetValueTableName)
			MyBase.New(parent)

		End Sub

		Public Overrides ReadOnly Property isUpdate As Boolean
			Get
				Return False
			End Get
		End Property

		Protected Overrides Function GetCmdTextBuilder(ByVal parent As IGetValueTableName) As ICommandtextBuilder
			Return New InsertCMDTextBuilder(parent)

		End Function

	End Class

	Public Class UpdateCmdbuilder
		Inherits SQLCmdBuilder
		Public Overrides ReadOnly Property isUpdate As Boolean
			Get
				Return True
			End Get
		End Property
		Public Sub New(ByVal parent As IGetValueTableName)
			MyBase.New(parent)

		End Sub

		Protected Overrides Function GetCmdTextBuilder(ByVal parent As IGetValueTableName) As ICommandtextBuilder
			' Passes Me so the Where clause can ask this builder for the key's parameter name;
			' only the reference is stored while construction is still running.
			Return New UPdateCMDTextBuilder(parent, Me)

		End Function

		Public Overrides Function AddToCMDGet(cmd As SqlCommand, lstProps As IEnumerable(Of String)) As SqlCommand

			MyBase.AddToCMDGet(cmd, lstProps)
			' The key parameter is appended after the base parameters because the Where clause
			' from getEnd always references it.
			If Not cmd.Parameters.Contains(_parent.PrimaryKeyName) Then
				' The key parameter is skipped when the property list holds the literal name
				' "PrimaryKey".
				If Not lstProps.Contains("PrimaryKey") Then
					Dim sparam As SqlParameter = GetPkParam()
					cmd.Parameters.Add(sparam)
				End If

			End If

			Return cmd
		End Function
	End Class

	Public Class InsertCMDTextBuilder
		Implements ICommandtextBuilder
		Protected _parent As IGetValueTableName

		Public Sub New(ByVal parent As IGetValueTableName)
			_parent = parent


		End Sub
		''' <summary>
		''' Closes the column list opened by GetPreamble.
		''' </summary>
		Protected Overridable Function Getmiddletext() As String
			Return ")"

		End Function
		Public Overridable ReadOnly Property Isedit() As Boolean
			Get
				Return False
			End Get
		End Property
		Public Overridable Function GetCommandText(ByVal lstProps As IEnumerable(Of String)) As String Implements ICommandtextBuilder.GetCommandText
			Dim str As String = GetPreamble & " "
			Dim nc = 0
			For Each prop In lstProps
				' Columns are included or left out by the same parent test that AddToCMDGet uses,
				' with the flag from Isedit.
				If _parent(prop, Isedit) Then
					If nc > 0 Then str &= ","

					str &= prop
					nc += 1
				End If

			Next
			str &= Getmiddletext()
			str &= " " & getValues(lstProps)

			str = str & getEnd
			Return str
		End Function

		Public Shared Function GetParamaterName(ByVal prop As String) As String
			Return "@" & prop

		End Function

		Protected Overridable ReadOnly Property GetPreamble As String
			Get
				Return "Insert Into " & _parent.GetTableName & "("
			End Get
		End Property

		''' <summary>
		''' lstProps must be a List(Of String) at run time, because GetCommandText passes its
		''' IEnumerable into this List parameter.
		''' </summary>
		Protected Overridable Function getValues(ByVal lstProps As List(Of String)) As String
			Dim str As String = " Values("
			Dim nc = 0
			For Each prop In lstProps
				' Filters with False, which equals Isedit for inserts, so the values line up one
				' to one with the column list.
				If _parent(prop, False) Then
					If nc > 0 Then str &= ","

					str &= GetParamaterName(prop)
					nc += 1
				End If

			Next
			str &= ")"

			Return str

		End Function

		Protected Overridable Function getEnd()
			' Scope_Identity returns the new identity value, so run the insert with ExecuteScalar
			' to read it.
			Return ";Select Scope_Identity()"

		End Function
	End Class

	Public Class UPdateCMDTextBuilder
		Inherits InsertCMDTextBuilder
		''' <summary>
		''' Held so that getEnd can build the key's parameter name through the command builder.
		''' </summary>
		Private _cmdbuilder As UpdateCmdbuilder

		Public Sub New(ByVal parent As IGetValueTableName, ByVal cmdbuilder As UpdateCmdbuilder)
			MyBase.New(parent)
			_cmdbuilder = cmdbuilder
		End Sub
		Public Overrides ReadOnly Property Isedit As Boolean
			Get
				Return True
			End Get
		End Property
		Protected Overrides Function Getmiddletext() As String
			Return ")"

		End Function
		Public Overrides Function GetCommandText(ByVal lstProps As IEnumerable(Of String)) As String
			Dim str As String = GetPreamble & " "
			Dim nc = 0
			For Each prop In lstProps
				If _parent(prop, Isedit) Then
					If nc > 0 Then str &= ","

					str &= prop
					str &= " = "
					' A pair for the key property itself gets no parameter after the equals sign.
					If prop <> _parent.PrimaryKeyName Then str &= GetParamaterName(prop)
					nc += 1
				End If

			Next
			str = str & getEnd()
			Return str
		End Function

		''This should be overriden at each level
		Protected Overrides ReadOnly Property GetPreamble As String
			Get
				Return "Update " & _parent.GetTableName & " Set "
			End Get
		End Property

		Protected Overridable Shadows Function getValues(ByVal lstProps As List(Of String)) As String
			Dim str As String = " Values("
			Dim nc = 0
			For Each prop In lstProps
				If _parent(prop, False) Then
					If nc > 0 Then str &= ","
					str &= GetParamaterName(prop)
					nc += 1
				End If

			Next
			str &= ")"

			Return str

		End Function

		Protected Overrides Function getEnd()
			' The key column is compared with its parameter, for example " Where Id = @Id";
			' UpdateCmdbuilder.AddToCMDGet adds that parameter.
			Return " Where " & _parent.PrimaryKeyName & " = " & _cmdbuilder.GetPkParamname
		End Function
	End Class
End Namespace
