' Maps a facial-recognition event to the FREvents table for both writing and reading, with
' SavingObject as the base and ISelectlogicObject for loads. Writes go through GetNamevalues,
' which sends every descriptive column but leaves out the row ID. Loads go through GetFields and
' SetObjectVals, which handle only the ID and the two image columns. So an object read back has
' just enough data for ImageUrlAddress, and all other properties keep their defaults.
Imports CompAPI.Database.LogicObjects
Namespace Database.FacialRec


    Friend Class FREvent
        Inherits SavingObject
        Implements ISelectlogicObject

        Public Overrides Property ID As Long

        Protected Overrides ReadOnly Property IDCol As String
            Get
                Return "FREvent_ID"
            End Get
        End Property

        Public Property FRCamera_ID As Integer
        Public Property Zone_Id As Integer
        Public Property person_id As Long?
        Public Property PersonName As String
        Public Property VisitTime As Date
        Public Property visitId As Long?
        Public Property employeeId As Long?
        Public Property Groups As String
        Public Property ImageUNCLocation As String
        Public Property ImageExtension As String

        ''' <summary>
        ''' Pairs each column name with its value and a type tag. The ID is not included. Each
        ''' nullable id (person, visit, employee) is added only when it holds a value, so with no
        ''' value the column is missing from the list instead of being sent as null.
        ''' </summary>
        Protected Overrides Function GetNamevalues() As List(Of SavingObject.Namevalue)
            Dim nvs As New List(Of Namevalue)
            nvs.Add(New Namevalue("FRCamera_ID", FRCamera_ID, LogicObject.objType.dbnumeric))
            nvs.Add(New Namevalue("Zone_Id", Zone_Id, LogicObject.objType.dbnumeric))

            If person_id.HasValue Then nvs.Add(New Namevalue("person_id", person_id, LogicObject.objType.dbnumeric))

            nvs.Add(New Namevalue("PersonName", PersonName, LogicObject.objType.dbString))
            nvs.Add(New Namevalue("VisitTime", VisitTime, LogicObject.objType.dbdate))

            If visitId.HasValue Then nvs.Add(New Namevalue("visitId", visitId, LogicObject.objType.dbnumeric))
            If employeeId.HasValue Then nvs.Add(New Namevalue("employeeId", employeeId, LogicObject.objType.dbnumeric))
            nvs.Add(New Namevalue("Groups", Groups, LogicObject.objType.dbString))

            nvs.Add(New Namevalue("ImageUNCLocation", ImageUNCLocation, LogicObject.objType.dbString))
            nvs.Add(New Namevalue("ImageExtension", ImageExtension, LogicObject.objType.dbString))

            Return nvs
        End Function

        ''' <summary>
        ''' Columns are looked up by name, so this method must stay in step with the list GetFields
        ''' returns; a column read here but missing there would not be in the reader.
        ''' </summary>
        Public Sub SetObjectVals(reader As SqlClient.SqlDataReader) Implements ISelectlogicObject.SetObjectVals
            ID = GetDbvalue(reader, IDCol, LogicObject.objType.dbnumeric)
            ImageUNCLocation = GetDbvalue(reader, "ImageUNCLocation", LogicObject.objType.dbString)
            ImageExtension = GetDbvalue(reader, "ImageExtension", LogicObject.objType.dbString)
        End Sub

        ''' <summary>
        ''' Gives the same three columns SetObjectVals reads, in the form
        ''' "FREvent_ID,ImageUNCLocation,ImageExtension ".
        ''' </summary>
        Public Function GetFields() As String Implements ISelectlogicObject.GetFields
            Return IDCol & ",ImageUNCLocation,ImageExtension "
        End Function

        ''' <summary>
        ''' Joins the folder, the row ID and the extension with "/" and "."; for example, location
        ''' "imgs", ID 42 and extension "jpg" give "imgs/42.jpg". The extension must therefore be
        ''' stored without its leading dot.
        ''' </summary>
        Public ReadOnly Property ImageUrlAddress() As String
            Get
                Return ImageUNCLocation & "/" & ID.ToString & "." & ImageExtension
            End Get
        End Property


        Friend Overrides ReadOnly Property Tablename As String
            Get
                Return "FREvents"
            End Get
        End Property

    End Class

End Namespace
