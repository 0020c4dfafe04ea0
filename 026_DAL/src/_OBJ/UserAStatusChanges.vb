' Holds one row of the UserAStatusChanges table as a SqlObject, with one property per column and
' the table and key names returned through GetTableName and PrimaryKeyName. Column names are kept
' as strings in a shared XProp instance that is created the first time Prop is read. Saving goes
' through the shared UserAStatusChangesSv instance: SaveMe hands over the whole object, and
' SaveOneProperty also passes a single property name.
Option Explicit On
Imports GPI
Imports SQLLib
Imports DAL.Serv
Namespace OBJ
Public Class UserAStatusChanges
    Inherits SqlObject
    ''' <summary>
    ''' Created lazily by Prop and then kept for the life of the process, so later callers get the
    ''' same XProp.
    ''' </summary>
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If (_Prop Is Nothing) Then
                _Prop = New XProp()
            End If
            Return UserAStatusChanges._Prop
        End Get
    End Property

    ''' <summary>
    ''' Each field's value is the same text as the matching property name of UserAStatusChanges, so
    ''' callers can name a property without a literal; for example, Prop.NMUser_ID gives
    ''' "NMUser_ID".
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public Zones As String = "Zones"
        Public DateTimeAdded As String = "DateTimeAdded"
        Public NotifyEvents As String = "NotifyEvents"
        Public StatusChange As String = "StatusChange"
        Public Devices As String = "Devices"
        Public NotifyGroups As String = "NotifyGroups"
        Public NMUser_ID As String = "NMUser_ID"
        Public Break_ID As String = "Break_ID"

    End Class
    Public Sub New()
    End Sub

    Protected _Zones As String
    Public Overridable Property Zones As String
        Get
            Return _Zones
        End Get
        Set(ByVal value As String)
            _Zones = value
        End Set
    End Property
    ''' <summary>
    ''' DateTime is a value type, so a new object holds DateTime.MinValue here until it is set.
    ''' </summary>
    Protected _DateTimeAdded As DateTime
    Public Overridable Property DateTimeAdded As DateTime
        Get
            Return _DateTimeAdded
        End Get
        Set(ByVal value As DateTime)
            _DateTimeAdded = value
        End Set
    End Property
    Protected _NotifyEvents As String
    Public Overridable Property NotifyEvents As String
        Get
            Return _NotifyEvents
        End Get
        Set(ByVal value As String)
            _NotifyEvents = value
        End Set
    End Property
    Protected _StatusChange As NMApp.Users.StatusChanges.Status
    Public Overridable Property StatusChange As NMApp.Users.StatusChanges.Status
        Get
            Return _StatusChange
        End Get
        Set(ByVal value As NMApp.Users.StatusChanges.Status)
            _StatusChange = value
        End Set
    End Property
    Protected _Devices As String
    Public Overridable Property Devices As String
        Get
            Return _Devices
        End Get
        Set(ByVal value As String)
            _Devices = value
        End Set
    End Property
    Protected _NotifyGroups As String
    Public Overridable Property NotifyGroups As String
        Get
            Return _NotifyGroups
        End Get
        Set(ByVal value As String)
            _NotifyGroups = value
        End Set
    End Property
    ''' <summary>
    ''' Integer ids start at 0 on a new object until they are set.
    ''' </summary>
    Protected _NMUser_ID As Integer
    Public Overridable Property NMUser_ID As Integer
        Get
            Return _NMUser_ID
        End Get
        Set(ByVal value As Integer)
            _NMUser_ID = value
        End Set
    End Property
    Protected _Break_ID As Integer
    Public Overridable Property Break_ID As Integer
        Get
            Return _Break_ID
        End Get
        Set(ByVal value As Integer)
            _Break_ID = value
        End Set
    End Property

    ''' <summary>
    ''' DB and Srv return the same shared UserAStatusChangesSv instance; the save methods use Srv.
    ''' </summary>
    Public Shared ReadOnly Property DB As UserAStatusChangesSv
        Get
            Return UserAStatusChangesSv.Inst
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "UserAStatusChanges"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "UserAStatusChange_ID"
        End Get
    End Property

    Public Shared ReadOnly Property Srv As Serv.UserAStatusChangesSv
        Get
            Return Serv.UserAStatusChangesSv.Inst
        End Get
    End Property
    Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    ''' <summary>
    ''' Pass a name from Prop as sprop, for example Prop.Zones; Me is passed along with it to
    ''' Srv.SaveObjectOneProperty.
    ''' </summary>
    Public Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

End Class
End Namespace
