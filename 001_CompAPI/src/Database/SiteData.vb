' Holds one SiteDatas settings row: its id, the camera duplicate window in minutes, and the resend
' and save-unknowns flags. SetObjectVals reads exactly the four columns that GetFields lists.
Imports CompAPI.Database.LogicObjects

Namespace Database
    Namespace LogicObjects

        Public Class SiteData
            Inherits SelectlogicObject
            Public Property ID As Integer
            ''' <summary>
            ''' 10 applies only while no row has been loaded.
            ''' </summary>
            Public Property CameraDuplicateIgnoreMins As Integer = 10
            Public Property ResendIfDifferentCamera As Boolean
            Public SaveUnknowns As Boolean
            ''' <summary>
            ''' Not among the columns read, so it stays at this default unless a caller sets it.
            ''' </summary>
            Public LastUploadTime As Date = #1/1/2000#
            Protected Overrides ReadOnly Property IDCol As String
                Get
                    Return "SiteData_ID"
                End Get
            End Property

            Friend Overrides ReadOnly Property Tablename As String
                Get
                    Return "SiteDatas"
                End Get
            End Property

            Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
                ' A null column gives 0 here, not the default of 10, because GetDbvalue
                ' substitutes 0 for null numerics.
                CameraDuplicateIgnoreMins = GetDbvalue(reader, "CameraDuplicateIgnoreMins", objType.dbnumeric)
                ResendIfDifferentCamera = GetDbvalue(reader, "ResendIfDifferentCamera", objType.dbBool)
                SaveUnknowns = GetDbvalue(reader, "SaveUnknowns", objType.dbBool)
                ID = GetDbvalue(reader, IDCol, objType.dbnumeric)
            End Sub

            Friend Overrides Function GetFields() As String
                Return IDCol & ",CameraDuplicateIgnoreMins,ResendIfDifferentCamera,SaveUnknowns "
            End Function
        End Class

    End Namespace
End Namespace
