' Maps rows of the CompImages table to objects that have one stored column, FileLocation, and
' supplies the DBF data-access class that queries and saves them. Each save method on an instance
' passes itself, and an optional property list, to the shared DB object. FileLocation is read and
' written by property name through the base object. XProp holds the BuilderProp that names that
' column, both as the shared Prop and as a fresh holder from GetNewBPholder.
Imports DAL.Serv
Imports SQLLib
Imports SQLLib.ObjectBased

Namespace OBJ
Public Class CompImage
    Inherits BPDRObject

    Public Class DBF
        Inherits Serv.BaseDBFGen(Of CompImage)

        ''' <summary>
        ''' Selects the single row with the highest primary key by ordering descending with TOP 1.
        ''' An empty table gives an empty dictionary, so the function returns Nothing.
        ''' </summary>
        Public Function GetLast() As CompImage
            Dim sq As SelectQuery = GetNewSelectquery()
            With sq
                .TOP = 1
                .OrderDescending(Prop.PrimaryKey, -1)
                Dim d As Dictionary(Of Object, CompImage) = .GetDictFrom(Of CompImage)(srv, Nothing)
                If d.Count > 0 Then
                    Return d.Values(0)
                End If
            End With

            Return Nothing
        End Function
        ''' <summary>
        ''' Runs a select with no conditions added and builds each row as t, which must be CompImage
        ''' or a subtype with a parameterless constructor.
        ''' </summary>
        Public Function SampleSelecttDictionary(Of t As {CompImage, New})() As Dictionary(Of Object, t)
            Dim sq As SelectQuery = GetNewSelectquery()
            With sq


                Return .GetDictFrom(Of t)(srv, Nothing)

            End With

        End Function
        ''' <summary>
        ''' Runs the query from GetNewDeletequery without adding any conditions to it.
        ''' </summary>
        Public Sub SampleDelete()
            Dim dq As DeleteQuery = GetNewDeletequery()
            srv.ExecuteCommand(dq.GetComand)
            dq = Nothing

        End Sub
        ''' <summary>
        ''' Runs the query from GetNewUpdatequery without adding any conditions or values to it.
        ''' </summary>
        Public Sub SampleUpdate()
            Dim uq As Updatequery = GetNewUpdatequery()
            srv.ExecuteCommand(uq.GetComand)
            uq = Nothing


        End Sub
    End Class
    Private Shared _dbf As DBF
    ''' <summary>
    ''' Created on first use and then reused by every instance for all of the save calls below.
    ''' </summary>
    Public Shared ReadOnly Property DB As DBF
        Get
            If _dbf Is Nothing Then
                _dbf = New DBF
            End If
            Return _dbf
        End Get
    End Property
    ''' <summary>
    ''' Saves the listed properties of this object. SaveProps does the same with the properties
    ''' taken from any enumerable.
    ''' </summary>
    Public Sub SaveParamProps(ParamArray sprops() As Bpobject.BuilderProp)
        DB.SaveObject(Me, sprops, Nothing)


    End Sub

    Public Sub SaveProps(sprops As IEnumerable(Of Bpobject.BuilderProp))
        DB.SaveObject(Me, sprops, Nothing)


    End Sub

    Public Sub SaveoneProperty(ByVal sprop As Bpobject.BuilderProp)
        DB.SaveOneproperty(Me, sprop)

    End Sub

    Public Sub SaveMe()
        DB.SaveObject(Me)

    End Sub
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CompImages"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CompIncindent_ID"

        End Get
    End Property
    Public Overrides Function GetNewBPholder() As Bpobject.BPHolder

        ' Returns a new holder on each call, unlike the shared Prop below, which is created once.
        Return New XProp
    End Function

    Public Class XProp
        Inherits ObjectBased.Bpobject.BPHolder

        Public Sub New()
            MyBase.New(GetType(CompImage))
        End Sub
        Public FileLocation As New Bpobject.BuilderProp("FileLocation")

    End Class
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If

            Return _Prop
        End Get
    End Property
    Public Overridable Property FileLocation() As String
        Get
            ' The name must match the BuilderProp name in XProp for the column to be read and
            ' written.
            Return CStr(GetPropertyvalue(Nothing, "FileLocation"))
        End Get
        Set(value As String)
            Setvalue(value, "FileLocation")
        End Set
    End Property

End Class
End Namespace
