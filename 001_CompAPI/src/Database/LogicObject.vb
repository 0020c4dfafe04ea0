' Serves as the base for database row objects and provides a null-aware column read. GetDbvalue
' finds a column by name in the current reader row and replaces DBNull with a default chosen by
' the requested objType.
Namespace Database
    Namespace LogicObjects

        Partial Public MustInherit Class LogicObject
            Implements IlogicObject
            ''' <summary>
            ''' SavingObject.Namevalue uses the same four values to choose its write-side defaults.
            ''' </summary>
            Public Enum objType
                dbString = 0
                dbnumeric = 1
                dbdate = 2
                dbBool = 3
            End Enum

            ''' <summary>
            ''' Substitutes "" for strings, 1900-01-01 for dates, False for booleans, and 0 for
            ''' numeric or any other type; non-null values are returned unchanged as Object.
            ''' GetOrdinal throws if the column is not in the result set.
            ''' </summary>
            Protected Overridable Function GetDbvalue(reader As SqlClient.SqlDataReader, str As String, Optional oType As objType = objType.dbString) As Object
                Dim o As Object = reader.GetValue(reader.GetOrdinal(str))
                If o Is DBNull.Value Then
                    If oType = objType.dbString Then
                        Return ""
                    ElseIf oType = objType.dbdate Then
                        Return #1900-01-01#
                    ElseIf oType = objType.dbBool Then
                        Return False
                    Else
                        Return 0
                    End If
                Else
                    Return o
                End If
            End Function
        End Class

    End Namespace
End Namespace
