' Maps a facial-recognition notification to the FRNotifications table for writing only; nothing
' here reads a row back. It holds the zone, camera, categories, person name and the ID of the
' FREvent it refers to.
Imports CompAPI.Database.LogicObjects
Namespace Database.FacialRec
    Friend Class FRNotification
        Inherits SavingObject


        Public Overrides Property ID As Long

        Protected Overrides ReadOnly Property IDCol As String
            Get
                Return "FRNotification_ID"
            End Get
        End Property
        Friend Overrides ReadOnly Property Tablename As String
            Get
                Return "FRNotifications"
            End Get
        End Property

        Public Property Zone_Id As Integer
        Public Property Camera_ID As Integer
        Public Property Categories As String
        Public Property PersonName As String
        ''' <summary>
        ''' Written to a column named FREvent_ID, the same name FREvent uses for its own key.
        ''' </summary>
        Public Property FREvent_ID As Long

        ''' <summary>
        ''' Sends all five columns unconditionally, unlike FREvent, which drops nullable ids that
        ''' have no value. The row ID is not in the list.
        ''' </summary>
        Protected Overrides Function GetNamevalues() As List(Of SavingObject.Namevalue)
            Dim nvs As New List(Of Namevalue)
            ' The column here is Camera_ID, while FREvent stores the same kind of value as
            ' FRCamera_ID.
            nvs.Add(New Namevalue("Camera_ID", Camera_ID, LogicObject.objType.dbnumeric))
            nvs.Add(New Namevalue("Zone_Id", Zone_Id, LogicObject.objType.dbnumeric))
            nvs.Add(New Namevalue("Categories", Categories, LogicObject.objType.dbString))
            nvs.Add(New Namevalue("PersonName", PersonName, LogicObject.objType.dbString))
            nvs.Add(New Namevalue("FREvent_ID", FREvent_ID, LogicObject.objType.dbnumeric))
            Return nvs

        End Function

    End Class

End Namespace
