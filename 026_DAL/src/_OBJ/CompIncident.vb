' Maps a row of CompIncidents, keyed by CompIncindent_ID, to a CompIncident object whose
' properties read and write named values held by the BPDRObject base. Three of them are cast to
' the EventTypes, AssessmentTypes and ActionTypes enums. Saves go through the shared DBF returned
' by DB, either for the whole object or for a subset of columns named by descriptors from the
' shared XProp in Prop. The key column name is also the column that CompIncPerson and
' CompIncRptSent store to refer to an incident, so the classes are linked through that string.
Imports SQLLib.ObjectBased
Imports NMApp.Compliance
Imports DAL.Serv

Namespace OBJ
    Public Class CompIncident
        Inherits BPDRObject

        ''' <summary>
        ''' Both are created lazily by the DB and Prop getters and shared by every CompIncident; DB
        ''' is the single entry point for saving.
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
        ''' Partial save of the named columns; for example, SaveParamProps(Prop.Comment,
        ''' Prop.ActionType) writes just those two.
        ''' </summary>
        Public Sub SaveParamProps(ParamArray sprops() As Bpobject.BuilderProp)
            DB.SaveObject(Me, sprops, Nothing)
        End Sub

        ''' <summary>
        ''' Same partial save, for a descriptor collection assembled at run time.
        ''' </summary>
        Public Sub SaveProps(sprops As IEnumerable(Of Bpobject.BuilderProp))
            DB.SaveObject(Me, sprops, Nothing)
        End Sub

        ''' <summary>
        ''' Delegates to DBF.SaveOneproperty to write one column.
        ''' </summary>
        Public Sub SaveoneProperty(sprop As Bpobject.BuilderProp)
            DB.SaveOneproperty(Me, sprop)
        End Sub

        ''' <summary>
        ''' Full save through the SaveObject overload without a descriptor list.
        ''' </summary>
        Public Sub SaveMe()
            DB.SaveObject(Me)
        End Sub

        Public Overrides ReadOnly Property GetTableName As String
            Get
                Return "CompIncidents"
            End Get
        End Property

        ''' <summary>
        ''' CompIncPerson and CompIncRptSent use this same string as a column name, so a rename has
        ''' to be made in all three classes.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryKeyName As String
            Get
                Return "CompIncindent_ID"
            End Get
        End Property

        ''' <summary>
        ''' Creates a new XProp on each call, independent of the shared Prop instance.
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
        ''' Declared without Overridable, unlike the other properties of this class; CBool maps a
        ''' stored Nothing to False.
        ''' </summary>
        Public Property HasImage As Boolean
            Get
                Return CBool(GetPropertyvalue(Nothing, "HasImage"))
            End Get
            Set(value As Boolean)
                Setvalue(value, "HasImage")
            End Set
        End Property

        ''' <summary>
        ''' CType converts the stored value to EventTypes. Each getter and setter here uses one
        ''' string for both reads and writes, and it must equal the XProp field name.
        ''' </summary>
        Public Overridable Property EventType As EventTypes
            Get
                Return CType(GetPropertyvalue(Nothing, "EventType"), EventTypes)
            End Get
            Set(value As EventTypes)
                Setvalue(value, "EventType")
            End Set
        End Property

        Public Overridable Property MemberId As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "MemberId"))
            End Get
            Set(value As String)
                Setvalue(value, "MemberId")
            End Set
        End Property

        Public Overridable Property Machineid As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "Machineid"))
            End Get
            Set(value As String)
                Setvalue(value, "Machineid")
            End Set
        End Property

        Public Overridable Property MemberName As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "MemberName"))
            End Get
            Set(value As String)
                Setvalue(value, "MemberName")
            End Set
        End Property

        ''' <summary>
        ''' The property and column name AssesmentType differs in spelling from the AssessmentTypes
        ''' enum it holds; queries and saves must use the property's spelling.
        ''' </summary>
        Public Overridable Property AssesmentType As AssessmentTypes
            Get
                Return CType(GetPropertyvalue(Nothing, "AssesmentType"), AssessmentTypes)
            End Get
            Set(value As AssessmentTypes)
                Setvalue(value, "AssesmentType")
            End Set
        End Property

        Public Overridable Property Comment As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "Comment"))
            End Get
            Set(value As String)
                Setvalue(value, "Comment")
            End Set
        End Property

        ''' <summary>
        ''' Stored value is cast to ActionTypes the same way as the other enum properties.
        ''' </summary>
        Public Overridable Property ActionType As ActionTypes
            Get
                Return CType(GetPropertyvalue(Nothing, "ActionType"), ActionTypes)
            End Get
            Set(value As ActionTypes)
                Setvalue(value, "ActionType")
            End Set
        End Property

        ''' <summary>
        ''' CDate maps a stored Nothing to the default Date value.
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
        ''' Boolean column; an unset value reads as False through CBool.
        ''' </summary>
        Public Overridable Property NonMemberPOI As Boolean
            Get
                Return CBool(GetPropertyvalue(Nothing, "NonMemberPOI"))
            End Get
            Set(value As Boolean)
                Setvalue(value, "NonMemberPOI")
            End Set
        End Property

        ''' <summary>
        ''' Held and returned as a single string; this class applies no parsing to it.
        ''' </summary>
        Public Overridable Property BehaviourPKS As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "BehaviourPKS"))
            End Get
            Set(value As String)
                Setvalue(value, "BehaviourPKS")
            End Set
        End Property

        ''' <summary>
        ''' This and NotifyMachineGroup_ID are Integer, not Long like the incident key, and CInt
        ''' turns a stored Nothing into 0.
        ''' </summary>
        Public Overridable Property NMUser_ID As Integer
            Get
                Return CInt(GetPropertyvalue(Nothing, "NMUser_ID"))
            End Get
            Set(value As Integer)
                Setvalue(value, "NMUser_ID")
            End Set
        End Property

        Public Overridable Property NotifyMachineGroup_ID As Integer
            Get
                Return CInt(GetPropertyvalue(Nothing, "NotifyMachineGroup_ID"))
            End Get
            Set(value As Integer)
                Setvalue(value, "NotifyMachineGroup_ID")
            End Set
        End Property


#Region "Custom"


#End Region

        ''' <summary>
        ''' Data-access class for CompIncidents, built on BaseDBFGen, which supplies the query
        ''' builders, srv and the save methods called above.
        ''' </summary>
        Public Class DBF
            Inherits BaseDBFGen(Of CompIncident)

#Region "Sample Operations"

            ''' <summary>
            ''' Runs a select with no condition, so every CompIncidents row is loaded into the
            ''' dictionary as type t.
            ''' </summary>
            Public Function SampleSelecttDictionary(Of t As {New, CompIncident})() As Dictionary(Of Object, t)
                Dim sel = GetNewSelectquery()
                With sel
                    Return .GetDictFrom(Of t)(srv, Nothing)
                End With
            End Function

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
        ''' One BuilderProp per mapped column, each named exactly as the string its property passes
        ''' to GetPropertyvalue and Setvalue.
        ''' </summary>
        Public Class XProp
            Inherits Bpobject.BPHolder

            Public EventType As New Bpobject.BuilderProp("EventType")
            Public MemberId As New Bpobject.BuilderProp("MemberId")
            Public Machineid As New Bpobject.BuilderProp("Machineid")
            Public MemberName As New Bpobject.BuilderProp("MemberName")
            Public AssesmentType As New Bpobject.BuilderProp("AssesmentType")
            Public Comment As New Bpobject.BuilderProp("Comment")
            Public ActionType As New Bpobject.BuilderProp("ActionType")
            Public IncidentTime As New Bpobject.BuilderProp("IncidentTime")
            Public NonMemberPOI As New Bpobject.BuilderProp("NonMemberPOI")
            Public BehaviourPKS As New Bpobject.BuilderProp("BehaviourPKS")
            Public NMUser_ID As New Bpobject.BuilderProp("NMUser_ID")
            Public NotifyMachineGroup_ID As New Bpobject.BuilderProp("NotifyMachineGroup_ID")
            Public HasImage As New Bpobject.BuilderProp("HasImage")

            Public Sub New()
                ' Ties this descriptor set to CompIncident.
                MyBase.New(GetType(CompIncident))
            End Sub
        End Class

    End Class

End Namespace
