' Maps one row of the NMMachines table: a machine name, identifiers and a zone. DisplayName and
' MachineName share one field. ZoneId, Venue, Zone and Venue_Parent are derived from Zone_Parent.
' When no zone is set, they give 0, an empty string or Nothing instead of failing.
Namespace OBJ


Public Class NMMachine
    Inherits SQLLib.SqlObject
    Implements GPI.IDisplayFieldObject, DAL.Interfaces.IZoneParentOBJ

#Region "Class Properties"
    Public Shared Shadows ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "NMMachines"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "NMMachine_ID"
        End Get
    End Property
    Public Property egmElectronicId As String
    Public Overridable Property Machine_ID As Integer
    ''' <summary>
    ''' DisplayName and MachineName share _MachineName. The MachineName setter goes through
    ''' DisplayName.
    ''' </summary>
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _MachineName
        End Get
        Set(ByVal Value As String)
            _MachineName = value
        End Set
    End Property
    ''' <summary>Column MachineName of the table; the same value as DisplayName.</summary>
    Public Property MachineName As String
        Get
            Return _MachineName
        End Get
        Set(value As String)
            DisplayName = value
        End Set
    End Property

    Public Overridable Property MachineIdentifier() As String = ""
    Public Property Zone_Parent As Zone Implements Interfaces.IZoneParentOBJ.Zone_Parent


    Public Shared ReadOnly Property DB() As Serv.NMMachineSv
        Get
            Return Serv.NMMachineSv.Inst
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return "Machine"
        End Get
    End Property
    ''' <summary>
    ''' Returns the property name "MachineName", not the machine's own name.
    ''' </summary>
    Public ReadOnly Property DisplayField() As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return Prop.MachineName
        End Get
    End Property
    Public Sub SetParent(ByVal obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
        'DEFAULT BEHAVIOR IS TO DO NOTHING.
    End Sub

    ''' <summary>
    ''' Returns 0 when no zone is set. The zone-derived members below likewise give "" or Nothing,
    ''' so callers need no null check.
    ''' </summary>
    Public ReadOnly Property ZoneId As Integer Implements Interfaces.IZoneParentOBJ.ZoneId
        Get
            If _Zone_Parent IsNot Nothing Then
                Return _Zone_Parent.PrimaryKey
            End If
            Return 0
        End Get
    End Property

    Public ReadOnly Property Venue As String Implements Interfaces.IZoneParentOBJ.Venue
        Get
            If Zone_Parent IsNot Nothing Then Return Zone_Parent.Venue
            Return ""
        End Get
    End Property
    Public ReadOnly Property Zone As String
        Get
            If Zone_Parent IsNot Nothing Then Return Zone_Parent.DisplayName
            Return ""
        End Get
    End Property

    Public ReadOnly Property Venue_Parent() As Venue Implements Interfaces.IZoneParentOBJ.Venue_Parent
        Get
            If _Zone_Parent IsNot Nothing Then Return _Zone_Parent.Venue_Parent
            Return Nothing
        End Get
    End Property
#End Region


#Region "Class Serializable Properties"

    ''' <summary>
    ''' Column names. Zone_Parent is listed, but the members derived from it are not. Prop creates
    ''' one shared instance the first time it is read.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public MachineName As String = "MachineName"
        Public MachineIdentifier As String = "MachineIdentifier"
            Public Zone_Parent As String = "Zone_Parent"
            Public Machine_ID As String = "Machine_ID"
            Public egmElectronicId As String = "egmElectronicId"

    End Class

    Private Shared _Prop As XProp
    Protected _MachineName As String
#End Region

End Class
End Namespace
