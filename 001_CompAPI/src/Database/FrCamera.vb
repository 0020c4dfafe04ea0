' Represents one FRCameras row with its id, Identifier, Zone_ID and SName. SetObjectVals fills
' these from the columns that GetFields lists.
Namespace Database
    Namespace LogicObjects

        Public Class FrCamera
            Inherits SelectlogicObject
            Private _errorStatus As String = ""
            Public Identifier As String
            Public Zone_ID As Integer
            Public SName As String = ""
            Public Sub SetErrorStataus(status As String)
                _errorStatus = status
            End Sub

            Public Property ID As Integer
            Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
                ID = GetDbvalue(reader, IDCol)
                ' Identifier and SName use the default string handling, so a null column becomes
                ' an empty string; Zone_ID becomes 0.
                Identifier = GetDbvalue(reader, "Identifier")
                Zone_ID = GetDbvalue(reader, "Zone_ID", objType.dbnumeric)
                SName = GetDbvalue(reader, "SName")
            End Sub

            Friend Overrides Function GetFields() As String
                ' The leading space and the column order do not matter, because every value is
                ' fetched by name through GetOrdinal.
                Return " Identifier,Zone_ID,FRCamera_ID,SName"
            End Function

            Protected Overrides ReadOnly Property IDCol As String
                Get
                    Return "FRCamera_ID"
                End Get
            End Property

            Friend Overrides ReadOnly Property Tablename As String
                Get
                    Return "FRCameras"
                End Get
            End Property
        End Class

    End Namespace
End Namespace
