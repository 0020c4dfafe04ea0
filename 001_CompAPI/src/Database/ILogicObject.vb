Namespace Database
    Namespace LogicObjects

        ''' <summary>
        ''' A row object of one table; ListBuilder reads Tablename to build its SELECT.
        ''' </summary>
        Public Interface IlogicObject
            ReadOnly Property Tablename As String
        End Interface

        ''' <summary>
        ''' A row object that ListBuilder can read: GetFields names the selected columns and
        ''' SetObjectVals fills the object from one reader row.
        ''' </summary>
        Public Interface ISelectlogicObject
            Inherits IlogicObject
            Function GetFields() As String
            Sub SetObjectVals(reader As SqlClient.SqlDataReader)
        End Interface

        Partial Public MustInherit Class LogicObject
            Protected MustOverride ReadOnly Property IDCol As String
            Friend MustOverride ReadOnly Property Tablename As String Implements IlogicObject.Tablename
        End Class

    End Namespace
End Namespace
