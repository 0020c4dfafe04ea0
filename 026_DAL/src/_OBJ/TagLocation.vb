' Maps rows of TagLocations, keyed by TagLocation_ID, to objects holding a name (SName) and an NFC
' tag id string. Values are read and written as named entries in the BPDRObject base, and the
' shared DBF from DB handles persistence. Column descriptors come from the shared XProp in Prop.
' DBF adds one lookup that finds the location for a tag id and another that lists all locations.
Imports SQLLib.ObjectBased
Imports System.ComponentModel
Imports DAL.Serv

Namespace OBJ
    Public Class TagLocation
        Inherits BPDRObject

        ''' <summary>
        ''' Created on first use by DB and Prop and shared across all TagLocation instances.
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
        ''' Writes only the given columns; for example, SaveParamProps(Prop.SName) updates just the
        ''' name.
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

        ''' <summary>
        ''' Table and key names used by the inherited data-access code.
        ''' </summary>
        Public Overrides ReadOnly Property GetTableName As String
            Get
                Return "TagLocations"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName As String
            Get
                Return "TagLocation_ID"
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

        Public Overridable Property SName As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "SName"))
            End Get
            Set(value As String)
                Setvalue(value, "SName")
            End Set
        End Property

        ''' <summary>
        ''' Column that ByTagId filters on; the string must match the XProp field name.
        ''' </summary>
        Public Overridable Property NFCTagId As String
            Get
                Return CStr(GetPropertyvalue(Nothing, "NFCTagId"))
            End Get
            Set(value As String)
                Setvalue(value, "NFCTagId")
            End Set
        End Property

#Region "Custom"

#End Region
        Public Class DBF
            Inherits BaseDBFGen(Of TagLocation)

            ''' <summary>
            ''' Selects rows whose NFCTagId matches tagid and returns the first value in the
            ''' dictionary's enumeration, so only one comes back when several rows share a tag id.
            ''' If none match, control reaches End Function and the function returns Nothing, so
            ''' callers must check for it.
            ''' </summary>
            Public Function ByTagId(Of t As {New, TagLocation})(tagid As String) As t
                Dim sel = GetNewSelectquery(Of t)()
                With sel
                    .Where(TagLocation.Prop.NFCTagId, tagid, False)
                    Dim ls = .GetDictFrom(Of t)(srv, Nothing)
                    If ls.Count > 0 Then
                        Return ls.Values(0)
                    End If
                End With
            End Function

            ''' <summary>
            ''' Applies no filter or sort: it loads every TagLocations row and copies the dictionary
            ''' values into a new List.
            ''' </summary>
            Public Function ByName(Of t As {New, TagLocation})() As List(Of t)
                Dim sel = GetNewSelectquery(Of t)()
                With sel
                    Return .GetDictFrom(Of t)(srv, Nothing).Values.ToList
                End With
            End Function

#Region "Sample Operations"


            ''' <summary>
            ''' Same unfiltered query as ByName, but returns the dictionary itself.
            ''' </summary>
            Public Function SampleSelecttDictionary(Of t As {New, TagLocation})() As Dictionary(Of Object, t)
                Dim sel = GetNewSelectquery(Of t)()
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

        Public Class XProp
            Inherits Bpobject.BPHolder

            Public SName As New Bpobject.BuilderProp("SName")
            ''' <summary>
            ''' Descriptor used in ByTagId's condition, named to match the NFCTagId property string.
            ''' </summary>
            Public NFCTagId As New Bpobject.BuilderProp("NFCTagId")

            Public Sub New()
                MyBase.New(GetType(TagLocation))
            End Sub
        End Class

    End Class

End Namespace
