' Represents one row of the Zones table as a builder-property object. Each typed property reads
' and writes its value through GetPropertyvalue and Setvalue under its column name instead of
' keeping its own field. The nested XProp lists those column names as BuilderProp objects, and its
' shared instance, Prop, lets callers pick which columns to save. The nested DBF class, reached
' through the shared DB property, is the BaseDBFGen service for BPZone, and every save method on
' the object hands itself to it. The GPI.IDisplayFieldObject members expose the zone name and the
' fixed description "Zone".
Imports System.ComponentModel.DataAnnotations
Imports DAL.Serv

Namespace OBJ
Public Class BPZone
    Inherits SQLLib.ObjectBased.BPDRObject
    Implements GPI.IDisplayFieldObject

    ''' <summary>
    ''' Both shared fields are filled on first use by Prop and DB, and every BPZone then reuses
    ''' them.
    ''' </summary>
    Private Shared _Prop As XProp
    Private Shared _dbf As DBF

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "Zones"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "Zone_ID"
        End Get
    End Property
    ''' <summary>
    ''' Returns a fresh XProp rather than the shared Prop, after calling Getdict on it with Nothing,
    ''' Nothing and False.
    ''' </summary>
    Public Overrides Function GetNewBPholder() As SQLLib.ObjectBased.Bpobject.BPHolder
        Dim bh = New XProp
        bh.Getdict(Nothing, Nothing, False)
        Return bh
    End Function

    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    ''' <summary>
    ''' The string given to each BuilderProp is the same key the properties below pass to
    ''' GetPropertyvalue and Setvalue, so the two must be changed together.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.ObjectBased.Bpobject.BPHolder

        Public ZoneName As New SQLLib.ObjectBased.Bpobject.BuilderProp("ZoneName")
        Public ZoneIdentifier As New SQLLib.ObjectBased.Bpobject.BuilderProp("ZoneIdentifier")
        Public ZoneNumber As New SQLLib.ObjectBased.Bpobject.BuilderProp("ZoneNumber")
        Public ImageBytes As New SQLLib.ObjectBased.Bpobject.BuilderProp("ImageBytes")
        Public ImageName As New SQLLib.ObjectBased.Bpobject.BuilderProp("ImageName")
        Public ShortName As New SQLLib.ObjectBased.Bpobject.BuilderProp("ShortName")
        Public ZoneType As New SQLLib.ObjectBased.Bpobject.BuilderProp("ZoneType")
        Public BreadthYMT As New SQLLib.ObjectBased.Bpobject.BuilderProp("BreadthYMT")
        Public WidthXMT As New SQLLib.ObjectBased.Bpobject.BuilderProp("WidthXMT")
        Public Venue_ID As New SQLLib.ObjectBased.Bpobject.BuilderProp("Venue_ID")

        Public Sub New()
            MyBase.New(GetType(BPZone))
        End Sub
    End Class

    ''' <summary>
    ''' DisplayName has no key of its own; it is stored under "ZoneName", so setting it changes the
    ''' zone name that gets saved.
    ''' </summary>
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return GetPropertyvalue(Nothing, "ZoneName")
        End Get
        Set(ByVal value As String)
            Setvalue(value, "ZoneName")
        End Set
    End Property
    Public Overridable Property ZoneIdentifier() As String
        Get
            Return GetPropertyvalue(Nothing, "ZoneIdentifier")
        End Get
        Set(ByVal value As String)
            Setvalue(value, "ZoneIdentifier")
        End Set
    End Property
    ''' <summary>
    ''' Whatever GetPropertyvalue returns is converted to Integer on return; the other typed getters
    ''' convert to their own types in the same way.
    ''' </summary>
    Public Overridable Property ZoneNumber() As Integer
        Get
            Return GetPropertyvalue(Nothing, "ZoneNumber")
        End Get
        Set(ByVal value As Integer)
            Setvalue(value, "ZoneNumber")
        End Set
    End Property
    Public Overridable Property ImageBytes() As Byte()
        Get
            Return GetPropertyvalue(Nothing, "ImageBytes")
        End Get
        Set(ByVal value As Byte())
            Setvalue(value, "ImageBytes")
        End Set
    End Property
    Public Overridable Property ImageName() As String
        Get
            Return GetPropertyvalue(Nothing, "ImageName")
        End Get
        Set(ByVal value As String)
            Setvalue(value, "ImageName")
        End Set
    End Property
    Public Overridable Property ShortName() As String
        Get
            Return GetPropertyvalue(Nothing, "ShortName")
        End Get
        Set(ByVal value As String)
            Setvalue(value, "ShortName")
        End Set
    End Property
    Public Overridable Property ZoneType() As Int16
        Get
            Return GetPropertyvalue(Nothing, "ZoneType")
        End Get
        Set(ByVal value As Int16)
            Setvalue(value, "ZoneType")
        End Set
    End Property
    Public Overridable Property BreadthYMT() As Single
        Get
            Return GetPropertyvalue(Nothing, "BreadthYMT")
        End Get
        Set(ByVal value As Single)
            Setvalue(value, "BreadthYMT")
        End Set
    End Property
    Public Overridable Property WidthXMT() As Single
        Get
            Return GetPropertyvalue(Nothing, "WidthXMT")
        End Get
        Set(ByVal value As Single)
            Setvalue(value, "WidthXMT")
        End Set
    End Property
    Public Overridable Property Venue_ID() As Integer
        Get
            Return GetPropertyvalue(Nothing, "Venue_ID")
        End Get
        Set(ByVal value As Integer)
            Setvalue(value, "Venue_ID")
        End Set
    End Property

    ''' <summary>
    ''' Returns the string form of the shared Prop.ZoneName entry, not this zone's current name,
    ''' which DisplayName gives.
    ''' </summary>
    Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return Prop.ZoneName.ToString
        End Get
    End Property
    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return "Zone"
        End Get
    End Property

    ''' <summary>
    ''' Created on the first read and then shared, so every BPZone saves through the same DBF
    ''' instance.
    ''' </summary>
    Public Shared ReadOnly Property DB As DBF
        Get
            If _dbf Is Nothing Then _dbf = New DBF
            Return _dbf
        End Get
    End Property
    Public Class DBF
        Inherits DAL.Serv.BaseDBFGen(Of BPZone)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The With block adds nothing, so the query reaches GetDictFromQuery exactly as
        ''' GetNewSelectquery built it. t may be BPZone or any subclass of it that has a
        ''' parameterless constructor.
        ''' </summary>
        Public Function SampleSelecttDictionary(Of t As {New, BPZone})() As Dictionary(Of Object, t)
            Dim sq = GetNewSelectquery()
            With sq
            End With
            Return GetDictFromQuery(Of t)(sq, Nothing)
        End Function
        ''' <summary>
        ''' As in the select sample, the delete and update queries run through srv exactly as they
        ''' were built, because their With blocks add nothing.
        ''' </summary>
        Public Sub SampleDelete()
            Dim sq = GetNewDeletequery()
            With sq
            End With
            srv.ExecuteCommand(sq.GetComand)
        End Sub
        Public Sub SampleUpdate()
            Dim sq = GetNewUpdatequery()
            With sq
            End With
            srv.ExecuteCommand(sq.GetComand)
        End Sub
    End Class
    ''' <summary>
    ''' Passes only the listed BuilderProps to SaveObject, as in SaveParamProps(Prop.ZoneName,
    ''' Prop.ShortName). SaveProps does the same for any collection of them.
    ''' </summary>
    Public Overloads Sub SaveParamProps(ParamArray sprops() As SQLLib.ObjectBased.Bpobject.BuilderProp)
        DB.SaveObject(Me, sprops, Nothing)
    End Sub
    Public Overloads Sub SaveProps(ByVal sprops As IEnumerable(Of SQLLib.ObjectBased.Bpobject.BuilderProp))
        DB.SaveObject(Me, sprops, Nothing)
    End Sub
    ''' <summary>
    ''' Saves a single column through DB.SaveOneproperty instead of SaveObject.
    ''' </summary>
    Public Overloads Sub SaveoneProperty(ByVal sprop As SQLLib.ObjectBased.Bpobject.BuilderProp)
        DB.SaveOneproperty(Me, sprop)
    End Sub
    ''' <summary>
    ''' Calls SaveObject with no property list; the other save methods narrow the save down to
    ''' chosen columns.
    ''' </summary>
    Public Sub SaveMe() 'Can use any of the 3
        DB.SaveObject(Me)
    End Sub

    ''' <summary>
    ''' Has no body, so any parent passed in is not kept.
    ''' </summary>
    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class
End Namespace
