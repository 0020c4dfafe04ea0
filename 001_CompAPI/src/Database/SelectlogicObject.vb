' Defines the contract for row objects that can be read from the database. GetFields gives the
' column list to select, and SetObjectVals copies one reader row into the object.
' SelectLogicObjectWithName builds GetFields from an id column and a name column.
Namespace Database
    Namespace LogicObjects

        Public MustInherit Class SelectlogicObject
            Inherits LogicObject
            Implements ISelectlogicObject

            Friend MustOverride Function GetFields() As String Implements ISelectlogicObject.GetFields
            Friend MustOverride Sub SetObjectVals(reader As SqlClient.SqlDataReader) Implements ISelectlogicObject.SetObjectVals
        End Class

        Public MustInherit Class SelectLogicObjectWithName
            Inherits SelectlogicObject

            Protected MustOverride ReadOnly Property Namecol As String

            ''' <summary>
            ''' For IDCol X_ID and Namecol Name this gives "X_ID ,Name ".
            ''' </summary>
            Friend Overrides Function GetFields() As String
                Return IDCol & " ," & Namecol & " "
            End Function
        End Class

    End Namespace
End Namespace
