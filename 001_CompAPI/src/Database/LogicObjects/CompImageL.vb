' Maps an image file location to the CompImages table for both writing and reading. Its key column
' is CompIncindent_ID, the same name CompIncident uses, so an image row shares its key with an
' incident. Because Insertpk is True and the ID is part of the saved values, the caller must set
' ID before saving.
Imports CompAPI.Database.LogicObjects
Namespace Database.LogicObjects

    Friend Class CompImageL
        Inherits SavingObject
        Implements ISelectlogicObject

        Public Overrides Property ID As Long
        ''' <summary>
        ''' Returns True, and GetNamevalues sends the key with the other values.
        ''' </summary>
        Public Overrides ReadOnly Property Insertpk As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property IDCol As String
            Get
                Return "CompIncindent_ID"
            End Get
        End Property

        Friend Overrides ReadOnly Property Tablename As String
            Get
                Return "CompImages"
            End Get
        End Property
        Public Property FileLocation As String
        Protected Overrides Function GetNamevalues() As List(Of SavingObject.Namevalue)
            Dim nv As New List(Of Namevalue)
            With nv
                ' The key goes first, taken from whatever ID the caller has set.
                .Add(New Namevalue(IDCol, ID, LogicObject.objType.dbnumeric))
                .Add(New Namevalue("FileLocation", FileLocation, LogicObject.objType.dbString))
            End With
            Return nv

        End Function
        Public Sub SetObjectVals(reader As SqlClient.SqlDataReader) Implements ISelectlogicObject.SetObjectVals
            ID = GetDbvalue(reader, IDCol, LogicObject.objType.dbnumeric)
            FileLocation = GetDbvalue(reader, "FileLocation", LogicObject.objType.dbString)
        End Sub

        Public Function GetFields() As String Implements ISelectlogicObject.GetFields
            ' Spells out the key column by name instead of using IDCol, so a change to IDCol must
            ' be made here as well.
            Return " CompIncindent_ID,FileLocation "
        End Function

    End Class

End Namespace
