' Represents one row of the UserGroups table, keyed by UserGroup_ID, and exposes it through
' IDisplayFieldObject and IImagObject so that code written against those interfaces can handle
' groups. Two pairs of properties each share one backing field: GroupName with DisplayName, and
' IconName with ImageName. The column-named setters write through the interface properties. Column
' names come from a shared XProp that is built on first use, and Delete and Save calls go to the
' shared UserGroupSv instance.
Imports DAL.Serv
Imports GPI
Imports SQLLib
Imports NMApp
Namespace OBJ
Public Class UserGroup
    Inherits SqlObject
    Implements IDisplayFieldObject, IImagObject

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If (_Prop Is Nothing) Then
                _Prop = New XProp()
            End If
            Return UserGroup._Prop
        End Get
    End Property
    Public Class XProp
        Inherits PropListBase

        Public GroupName As String = "GroupName"
        Public GroupType As String = "GroupType"
        Public IsAttendantGroup As String = "IsAttendantGroup"
        Public IconName As String = "IconName"
        Public ImageBytes As String = "ImageBytes"
        Public NMUserUGroup_List As String = "NMUserUGroup_List"
    End Class
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "UserGroups"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "UserGroup_ID"
        End Get
    End Property
    Private _ImageBytes As Byte()
    Property ImageBytes As Byte() Implements IImagObject.ImageBytes
        Get
            Return _ImageBytes
        End Get
        Set(ByVal value As Byte())
            _ImageBytes = value
        End Set
    End Property

    Private _IconName As String
    ''' <summary>
    ''' Stores into _IconName, the same field that IconName reads, so setting either property
    ''' changes both.
    ''' </summary>
    Public Property ImageName As String Implements IImagObject.ImageName
        Get
            Return _IconName
        End Get
        Set(value As String)
            _IconName = value
        End Set
    End Property
    ''' <summary>Column IconName of the table; the same value as ImageName.</summary>
    Public Property IconName As String
        Get
            Return _IconName
        End Get
        Set(value As String)
            ImageName = value
        End Set
    End Property

    Property IsAttendantGroup As Boolean
    Protected _GroupName As String
    ''' <summary>
    ''' Because this property is Overridable, an override changes what GroupName's setter does,
    ''' since that setter calls DisplayName; GroupName's getter still reads _GroupName directly.
    ''' </summary>
    Overridable Property DisplayName As String Implements IDisplayFieldObject.DisplayName
        Get
            Return _GroupName
        End Get
        Set(ByVal value As String)
            _GroupName = value
        End Set
    End Property
    ''' <summary>Column GroupName of the table; the same value as DisplayName.</summary>
    Public Property GroupName As String
        Get
            Return _GroupName
        End Get
        Set(value As String)
            DisplayName = value
        End Set
    End Property
    Protected _GroupType As Short
    Overridable Property GroupType As Short
        Get
            Return _GroupType
        End Get
        Set(ByVal value As Short)
            _GroupType = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as Nothing, and nothing in this class fills it.
    ''' </summary>
    Property NMUserUGroup_List As List(Of NMUserUGroup)

    ''' <summary>
    ''' Both delete and SaveObject pass Me to this shared service instance.
    ''' </summary>
    Public Shared ReadOnly Property DB As UserGroupSv
        Get
            Return UserGroupSv.Inst
        End Get
    End Property
    Sub delete()
        DB.Delete(Me)
    End Sub
    Sub SaveObject()
        DB.SaveObject(Me)
    End Sub
    ReadOnly Property Description As String Implements IDisplayFieldObject.Description
        Get
            Return "User Group"
        End Get
    End Property
    ''' <summary>
    ''' Returns the text "GroupName" from Prop, which names the property that holds the display text
    ''' rather than giving the group's actual name.
    ''' </summary>
    Public Readonly Property DisplayField As String Implements IDisplayFieldObject.DisplayField
        Get
            Return Prop.GroupName
        End Get
    End Property
    Sub SetParent(ByVal obj As IPK) Implements IDisplayFieldObject.SetParent

    End Sub

    ''' <summary>
    ''' Defaults to False on each new instance, and nothing in this class sets it.
    ''' </summary>
    Property IsSelected As Boolean = False
End Class
End Namespace
