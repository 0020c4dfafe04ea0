' Maps rows of CompIncRptSents, keyed by CompIncRptSent_ID, each of which stores only the
' CompIncindent_ID of an incident. The shared DB instance runs saves and queries. The shared Prop
' instance supplies the one BuilderProp descriptor that names that column in queries and partial
' saves.
Imports SQLLib.ObjectBased
Imports DAL.Serv

Namespace OBJ
    Public Class CompIncRptSent
        Inherits BPDRObject

        ''' <summary>
        ''' Created lazily by the DB and Prop getters and then shared across all instances of this
        ''' class.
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
        ''' Partial save: only the columns given as descriptors, such as Prop.CompIncindent_ID, are
        ''' written.
        ''' </summary>
        Public Sub SaveParamProps(ParamArray sprops() As Bpobject.BuilderProp)
            DB.SaveObject(Me, sprops, Nothing)
        End Sub

        Public Sub SaveProps(sprops As IEnumerable(Of Bpobject.BuilderProp))
            DB.SaveObject(Me, sprops, Nothing)
        End Sub

        Public Sub SaveoneProperty(sprop As Bpobject.BuilderProp)
            DB.SaveOneproperty(Me, sprop)
        End Sub

        Public Sub SaveMe()
            DB.SaveObject(Me)
        End Sub

        Public Overrides ReadOnly Property GetTableName As String
            Get
                Return "CompIncRptSents"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName As String
            Get
                Return "CompIncRptSent_ID"
            End Get
        End Property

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
        ''' CLng converts a stored Nothing to 0, so a row with no incident id reads as 0; the name
        ''' string must match the XProp field.
        ''' </summary>
        Public Property CompIncindent_ID As Long
            Get
                Return CLng(GetPropertyvalue(Nothing, "CompIncindent_ID"))
            End Get
            Set(value As Long)
                Setvalue(value, "CompIncindent_ID")
            End Set
        End Property

#Region "Custom"

#End Region


        Public Class DBF
            Inherits BaseDBFGen(Of CompIncRptSent)

            ''' <summary>
            ''' Takes no id and applies no filter. It selects every row, ordered ascending by
            ''' CompIncindent_ID before loading into the dictionary; the -1 argument goes to
            ''' OrderAscending unchanged.
            ''' </summary>
            Public Function Getbycompid(Of t As {New, CompIncRptSent})() As Dictionary(Of Object, t)
                Dim sel = GetNewSelectquery()
                With sel
                    .OrderAscending(CompIncRptSent.Prop.CompIncindent_ID, -1)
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

        Public Class XProp
            Inherits Bpobject.BPHolder

            ''' <summary>
            ''' Sole descriptor, named to match both the property and its column.
            ''' </summary>
            Public CompIncindent_ID As New Bpobject.BuilderProp("CompIncindent_ID")

            Public Sub New()
                MyBase.New(GetType(CompIncRptSent))
            End Sub
        End Class

    End Class
End Namespace
