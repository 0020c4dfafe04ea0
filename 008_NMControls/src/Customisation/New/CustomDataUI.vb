' Abstract base for per-view customisation records, adding form-aware behaviour to the inherited
' CustomData: layout file naming, font and header colour accessors, and serialisation through
' JoinedCustInfo. Shared data such as excluded events and zones belongs to the parent
' JoinedCustInfo when one is set, otherwise to the instance's own SharedDataUi; SharedCustData and
' SharedDataUIInfo both look at the parent first. Subclasses supply layout save and restore and a
' parameterless constructor, which the generic clone and deserialise helpers require.
Imports System.Drawing
Imports NMApp.Client
Namespace Customisation.New

Public MustInherit Class CustomDataUI


    Inherits NMApp.Client.CustomData
    Implements ICustInfo

    Public MustOverride Sub Deserialise(frm As IClientForm, ByRef serr As String)
    Public MustOverride Sub SaveViewLayout(frm As IClientForm)
    Public MustOverride Sub RestorefromViewLayout(frm As IClientForm)
    ''' <summary>
    ''' Stays Base here; concrete classes override InfoType instead of setting this field.
    ''' </summary>
    Private _InfoType As CustInfoType = CustInfoType.Base
    ''' <summary>
    ''' For CustomName "Main" and a message view this gives "MainMessageLayout.xml".
    ''' </summary>
    Public Overridable ReadOnly Property LayoutFile(frm As IClientForm) As String
        Get
            Return frm.CustomName & InfoType.ToString & "Layout.xml"
        End Get
    End Property

    Public Overrides Function getNewSharedData() As SharedData
        Return New SharedDataUi(Me.Parent)
    End Function

    ''' <summary>
    ''' Subclass overrides set their own font and colour first, then call this to copy the shared
    ''' lists.
    ''' </summary>
    Public Overridable Sub InitFromPrevVersion(cu As NMApp.Client.CustomInfo) Implements ICustInfo.InitFromPrevVersion
        Me.SharedCustData.NEExcludeList = cu.NEExcludeList
        Me.SharedCustData.ZoneList = cu.ZoneList
    End Sub

    Public Overridable ReadOnly Property InfoType As CustInfoType Implements ICustInfo.InfoType
        Get
            Return _InfoType
        End Get
    End Property
    Friend Property Parent As JoinedCustInfo

    Public Sub New()

        MyBase.New


        ' With no parent, the instance owns a SharedDataUi of its own.
        SharedCustData = New SharedDataUi(Nothing)
    End Sub

    Public Sub New(parent As JoinedCustInfo)

        MyBase.New

        Me.Parent = parent
        ' When a parent is given no local shared data is created, since the SharedCustData getter
        ' then returns the parent's.
        If parent Is Nothing Then
            SharedCustData = New SharedDataUi(Nothing)
        End If
    End Sub

    Overridable Function GetShared() As SharedData
        Return New SharedData
    End Function


    Public Sub SetFont(ft As Font)
        MyBase.Font.setFont(ft)
    End Sub
    Public Function GetFont() As Font
        Return MyBase.Font.GetFont
    End Function
    Public ReadOnly Property FormText As String
        Get
            Dim r As String
            ' Only the name "default" gets a display caption; any other name is shown as it is.
            Select Case Name
                Case "default"
                    r = "Current Message View"
                Case Else
                    r = Name
            End Select
            Return r
        End Get
    End Property
    Public Property GridFont As Font
        Get
            Return Me.Font.GetFont
        End Get
        Set(value As Font)
            ' The font is wrapped in a new FontInfo rather than set on the existing one.
            Me.Font = New CustomInfo.FontInfo(value)
        End Set
    End Property
    ''' <summary>
    ''' Builds a plain CustomData for serialising; shared data is included only when standalone,
    ''' because with a parent it belongs to the parent.
    ''' </summary>
    Public Function GetBaseData() As CustomData
        Dim rt As New CustomData
        rt.ColumnHeadercolour = Me.ColumnHeadercolour
        rt.IsNew = Me.IsNew
        rt.Font = Me.Font
        rt.Name = Me.Name
        If Me.Parent Is Nothing Then
            rt.SharedCustData = Me.SharedDataUIInfo.GetBaseData
        End If
        Return rt
    End Function

    Public ReadOnly Property SharedDataUIInfo As SharedDataUi
        Get
            If Me.Parent IsNot Nothing Then
                Return Me.Parent.SharedCust
            End If
            Return Me.SharedCustData
        End Get
    End Property
    Public Property ClientForm As IClientForm Implements ICustInfo.ClientForm
    Public ReadOnly Property SerialisedType As Type Implements ICustInfo.SerialisedType
        Get
            Return GetType(CustomData)
        End Get
    End Property

    ''' <summary>
    ''' The setter always writes the base field, but while a parent is set the getter ignores that
    ''' field.
    ''' </summary>
    Public Overrides Property SharedCustData As SharedData
        Get
            If Parent IsNot Nothing Then
                Return Parent.SharedCust
            End If
            Return MyBase.SharedCustData
        End Get
        Set(value As SharedData)
            MyBase.SharedCustData = value
        End Set
    End Property

    Public Property HeaderColour As Color
        Get
            Return ColumnHeadercolour.GetColour
        End Get
        Set(value As Color)
            ColumnHeadercolour.SetColor(value)
        End Set
    End Property

    Public Property CustomisationEnabled As Boolean Implements ICustInfo.CustomisationEnabled

    ''' <summary>
    ''' The record is written to the file JoinedCustInfo names for the form; a non-empty error
    ''' string raises an IOException before the grid layout is saved, so the layout is written only
    ''' after the record has been written without error.
    ''' </summary>
    Public Sub Serialise(frm As IClientForm)
        Dim s As String = JoinedCustInfo.GetFileName(frm)
        Dim serr As String = ""
        JoinedCustInfo.lSerialise(Me.GetBaseClone, s, serr)
        If Not String.IsNullOrEmpty(serr) Then Throw New System.IO.IOException(serr)
        Me.SaveViewLayout(frm)
    End Sub

    Protected Sub lDeserialise(Of t As {New, CustomDataUI})(frm As IClientForm, ByRef serr As String)
        ' Deserialisation is done by JoinedCustInfo into this instance, with any error message
        ' returned through serr.
        JoinedCustInfo.Deserialise(Of CustomDataUI)(Me, frm, serr)
    End Sub

    ''' <summary>
    ''' Creates a fresh t, assigns Parent before copying base data so the clone's shared-data
    ''' properties resolve to that parent, then copies this instance's base fields into it.
    ''' </summary>
    Protected Function lCloneMe(Of t As {New, CustomDataUI})(parent As JoinedData) As t
        Dim r As New t
        r.Parent = parent
        CopyBaseData(r)
        Return r
    End Function

End Class
End Namespace
