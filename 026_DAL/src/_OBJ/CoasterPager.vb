' Describes one row of the CoasterPagers table, keyed by CoasterPager_ID. Each row holds a pager's
' name, address and Short status, plus links to a Zone and an NMConnection. The nested XProp lists
' the property names as strings and is shared through the lazily created Prop instance.
' DisplayField gives display code one of those names, PagerName, through IDisplayFieldObject. Data
' access goes through the service instance returned by DB.
Imports GPI
Imports SQLLib

Namespace OBJ
Public Class CoasterPager
    Inherits SqlObject
    Implements IDisplayFieldObject

    Public Shared ReadOnly Property Prop As XProp
        Get
            ' Created on first access and then reused, so every caller sees one XProp whose fields
            ' hold each property's own name.
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public PagerName As String = "PagerName"
        Public PagerAddress As String = "PagerAddress"
        Public Zone_Parent As String = "Zone_Parent"
        Public NMConnection_Parent As String = "NMConnection_Parent"
        Public Status As String = "Status"
    End Class
    Protected _PagerName As String
    Protected _PagerAddress As String
    Protected _NMConnection_Parent As NMConnection
    Protected _Status As Short
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "CoasterPagers"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CoasterPager_ID"
        End Get
    End Property

    Public Overridable Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _PagerName
        End Get
        Set(value As String)
            _PagerName = value
        End Set
    End Property
    ''' <summary>Column PagerName of the table; the same value as DisplayName.</summary>
    Public Property PagerName As String
        Get
            Return _PagerName
        End Get
        Set(value As String)
            ' Routes through the overridable DisplayName setter, so an override of it also runs
            ' when PagerName is set; the getter reads the field directly.
            DisplayName = value
        End Set
    End Property
    Public Overridable Property PagerAddress As String
        Get
            Return _PagerAddress
        End Get
        Set(value As String)
            _PagerAddress = value
        End Set
    End Property
    ''' <summary>
    ''' An auto-property, so unlike NMConnection_Parent it has no protected field and cannot be
    ''' overridden.
    ''' </summary>
    Public Property Zone_Parent As Zone
    Public Overridable Property NMConnection_Parent As NMConnection
        Get
            Return _NMConnection_Parent
        End Get
        Set(value As NMConnection)
            _NMConnection_Parent = value
        End Set
    End Property
    Public Overridable Property Status As Short
        Get
            Return _Status
        End Get
        Set(value As Short)
            _Status = value
        End Set
    End Property

    Public ReadOnly Property DisplayField As String Implements IDisplayFieldObject.DisplayField
        Get
            ' Returns the string "PagerName", telling display code which property holds this
            ' object's text.
            Return Prop.PagerName
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements IDisplayFieldObject.Description
        Get
            Return "Coaster Pager"
        End Get
    End Property

    Public Shared ReadOnly Property DB As DAL.Serv.CoasterPagerSv
        Get
            Return Serv.CoasterPagerSv.Inst
        End Get
    End Property
    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class
End Namespace
