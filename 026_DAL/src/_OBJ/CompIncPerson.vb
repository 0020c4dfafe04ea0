' Maps one row of the CompIncPersons table, keyed by CompIncPerson_ID, to a CompIncPerson object
' whose typed properties read and write named values held by the BPDRObject base. Saving goes
' through the shared DBF instance exposed by DB. The save methods pass it either the whole object
' or a chosen set of BuilderProp descriptors, so a caller can write every column or only some. The
' shared XProp instance in Prop supplies those descriptors, one per property, under the same names
' the getters and setters use. Each person row points at an incident through CompIncindent_ID, and
' DBF.GetByCompid loads all persons for one such id.
Imports SQLLib.ObjectBased
Imports NMApp.Compliance
Imports DAL.Serv

Namespace OBJ
    Public Class CompIncPerson
        Inherits BPDRObject

        ''' <summary>
        ''' Backing fields for DB and Prop; each is created on first access and then shared by every
        ''' CompIncPerson instance.
        ''' </summary>
        Private Shared _dbf As DBF
        Private Shared _Prop As XProp

        Public Shared ReadOnly Property DB As DBF
            Get
                If _dbf Is Nothing Then _dbf = New DBF
                Return _dbf
            End Get
        End Property

        ''' <summary>
        ''' Saves only the listed columns; for example, SaveParamProps(Prop.FirstName,
        ''' Prop.LastName) writes just those two. The third SaveObject argument is Nothing here and
        ''' in SaveProps.
        ''' </summary>
        Public Sub SaveParamProps(ParamArray sprops() As Bpobject.BuilderProp)
            DB.SaveObject(Me, sprops, Nothing)
        End Sub

        ''' <summary>
        ''' Same partial save as SaveParamProps, but for a descriptor collection built at run time
        ''' rather than listed in the call.
        ''' </summary>
        Public Sub SaveProps(sprops As IEnumerable(Of Bpobject.BuilderProp))
            DB.SaveObject(Me, sprops, Nothing)
        End Sub

        ''' <summary>
        ''' Goes through DB.SaveOneproperty instead of SaveObject, for writing a single column.
        ''' </summary>
        Public Sub SaveoneProperty(sprop As Bpobject.BuilderProp)
            DB.SaveOneproperty(Me, sprop)
        End Sub

        ''' <summary>
        ''' Full save through the SaveObject overload that takes no descriptor list.
        ''' </summary>
        Public Sub SaveMe()
            DB.SaveObject(Me)
        End Sub

        ''' <summary>
        ''' This table name and the key name below tell the inherited data-access code where rows of
        ''' this type are stored.
        ''' </summary>
        Public Overrides ReadOnly Property GetTableName As String
            Get
                Return "CompIncPersons"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName As String
            Get
                Return "CompIncPerson_ID"
            End Get
        End Property

        ''' <summary>
        ''' Returns a new XProp on each call, separate from the shared instance in Prop.
        ''' </summary>
        Public Overrides Function GetNewBPholder() As Bpobject.BPHolder
            Return New XProp
        End Function


#Region "Prop"
        Public Shared ReadOnly Property Prop As XProp
            Get
                If _Prop Is Nothing Then _Prop = New XProp
                Return _Prop
            End Get
        End Property
#End Region

        ''' <summary>
        ''' CType casts the stored value to PersonTypes. Every getter here passes Nothing plus a
        ''' name string, and the setter passes the same string to Setvalue. The matching XProp field
        ''' uses it too, so all three must change together.
        ''' </summary>
        Public Overridable Property PersonType As PersonTypes
            Get
                Return CType(GetPropertyvalue(Nothing, "PersonType"), PersonTypes)
            End Get
            Set(value As PersonTypes)
                Setvalue(value, "PersonType")
            End Set
        End Property

        Public Overridable Property FirstName As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "FirstName"))
            End Get
            Set(value As String)
                Setvalue(value, "FirstName")
            End Set
        End Property

        Public Overridable Property LastName As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "LastName"))
            End Get
            Set(value As String)
                Setvalue(value, "LastName")
            End Set
        End Property

        Public Overridable Property Address1 As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "Address1"))
            End Get
            Set(value As String)
                Setvalue(value, "Address1")
            End Set
        End Property

        Public Overridable Property Address2 As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "Address2"))
            End Get
            Set(value As String)
                Setvalue(value, "Address2")
            End Set
        End Property

        Public Overridable Property PostCode As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "PostCode"))
            End Get
            Set(value As String)
                Setvalue(value, "PostCode")
            End Set
        End Property

        Public Overridable Property State As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "State"))
            End Get
            Set(value As String)
                Setvalue(value, "State")
            End Set
        End Property

        Public Overridable Property Country As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "Country"))
            End Get
            Set(value As String)
                Setvalue(value, "Country")
            End Set
        End Property

        Public Overridable Property OtherInfo As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "OtherInfo"))
            End Get
            Set(value As String)
                Setvalue(value, "OtherInfo")
            End Set
        End Property

        ''' <summary>
        ''' When the stored value is Nothing, CBool returns False, so an unset flag reads as False.
        ''' </summary>
        Public Overridable Property Unknown As Boolean
            Get
                Return CBool(GetPropertyvalue(Nothing, "Unknown"))
            End Get
            Set(value As Boolean)
                Setvalue(value, "Unknown")
            End Set
        End Property

        ''' <summary>
        ''' CDate of Nothing gives the default Date value, so an unset time reads as that minimum
        ''' date rather than failing.
        ''' </summary>
        Public Overridable Property IncidentTime As Date
            Get
                Return CDate(GetPropertyvalue(Nothing, "IncidentTime"))
            End Get
            Set(value As Date)
                Setvalue(value, "IncidentTime")
            End Set
        End Property

        ''' <summary>
        ''' Holds the key of the owning CompIncident row, which uses the same column name as its
        ''' primary key; CLng turns a stored Nothing into 0.
        ''' </summary>
        Public Overridable Property CompIncindent_ID As Long
            Get
                Return CLng(GetPropertyvalue(Nothing, "CompIncindent_ID"))
            End Get
            Set(value As Long)
                Setvalue(value, "CompIncindent_ID")
            End Set
        End Property

#Region "Custom"

#End Region

        ''' <summary>
        ''' Data-access class for CompIncPersons; the query builders, srv and SaveObject come from
        ''' BaseDBFGen, and this class names the row type.
        ''' </summary>
        Public Class DBF
            Inherits BaseDBFGen(Of CompIncPerson)

            ''' <summary>
            ''' Selects the rows whose CompIncindent_ID equals pk, then loads them as objects of
            ''' type t. The constraint lets a caller ask for a subclass of CompIncPerson with a
            ''' parameterless constructor.
            ''' </summary>
            Public Function GetByCompid(Of t As {New, CompIncPerson})(pk As Long) As Dictionary(Of Object, t)
                Dim sel = GetNewSelectquery()
                With sel
                    .Where(CompIncPerson.Prop.CompIncindent_ID, pk, False)
                    Return .GetDictFrom(Of t)(srv, Nothing)
                End With
            End Function

#Region "Sample Operations"

            Public Sub SampleDelete()
                Dim del = GetNewDeletequery()
                With del

                    srv.ExecuteCommand(.GetComand)
                End With
            End Sub

            Public Sub SampleUpdate()
                Dim upd = GetNewUpdatequery()
                With upd

                    srv.ExecuteCommand(.GetComand)

                End With
            End Sub

#End Region

        End Class

        ''' <summary>
        ''' Descriptor set for CompIncPerson: each public field is a BuilderProp named after one
        ''' column. They serve as query conditions, as in GetByCompid, and pick columns for
        ''' SaveParamProps and SaveProps.
        ''' </summary>
        Public Class XProp
            Inherits Bpobject.BPHolder

            Public PersonType As New Bpobject.BuilderProp("PersonType")
            Public FirstName As New Bpobject.BuilderProp("FirstName")
            Public LastName As New Bpobject.BuilderProp("LastName")
            Public Address1 As New Bpobject.BuilderProp("Address1")
            Public Address2 As New Bpobject.BuilderProp("Address2")
            Public PostCode As New Bpobject.BuilderProp("PostCode")
            Public State As New Bpobject.BuilderProp("State")
            Public Country As New Bpobject.BuilderProp("Country")
            Public OtherInfo As New Bpobject.BuilderProp("OtherInfo")
            Public Unknown As New Bpobject.BuilderProp("Unknown")
            Public IncidentTime As New Bpobject.BuilderProp("IncidentTime")
            Public CompIncindent_ID As New Bpobject.BuilderProp("CompIncindent_ID")

            Public Sub New()
                ' Passes the entity type to BPHolder, which ties these descriptors to
                ' CompIncPerson.
                MyBase.New(GetType(CompIncPerson))
            End Sub
        End Class

    End Class

End Namespace
