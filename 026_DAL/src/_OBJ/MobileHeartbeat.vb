' Maps one row of the MobileHeartbeats table, keyed by MobileHeartbeat_ID, that records which
' service device a heartbeat came from and when it was written. The shared Prop object supplies
' the column names as strings, and DB returns the table's service through MobileHeartbeatSv.Inst.
' Equality is decided by the device alone, so heartbeats from the same device compare equal
' whatever their times.
Imports SQLLib
Namespace OBJ
Public Class MobileHeartbeat
  Inherits SqlObject

#Region "Class Defs"
    Public Shared ReadOnly Property Prop() As XProp
        Get
            ' Created on first read and reused by every later read.
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public ServiceDevice_ID, WriteTime As String
        ''' <summary>
        ''' Each field holds the text of its own name, which matches the property and column of that
        ''' name.
        ''' </summary>
        Sub New()
            ServiceDevice_ID = "ServiceDevice_ID"
            WriteTime = "WriteTime"
        End Sub
    End Class
#End Region

#Region "Properties"
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal sd As OBJ.ServiceDevice)
        ' Copies only the device's primary key, so sd must not be Nothing; WriteTime keeps the
        ' Date default until it is set.
        Me.ServiceDevice_ID = sd.PrimaryKey
    End Sub
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "MobileHeartbeats"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "MobileHeartbeat_ID"
        End Get
    End Property
    Protected _ServiceDevice_ID As Integer
    Public Overridable Property ServiceDevice_ID() As Integer
        Get
            Return _ServiceDevice_ID
        End Get
        Set(ByVal value As Integer)
            _ServiceDevice_ID = value
        End Set
    End Property
    Protected _WriteTime As Date
    Public Overridable Property WriteTime() As Date
        Get
            Return _WriteTime
        End Get
        Set(ByVal value As Date)
            _WriteTime = value
        End Set
    End Property

    Public Shared ReadOnly Property DB() As Serv.MobileHeartbeatSv
        Get
            Return Serv.MobileHeartbeatSv.Inst
        End Get
    End Property
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' Compares ServiceDevice_ID alone and ignores WriteTime and the primary key, so two
        ' heartbeats for device 7 written at different times are equal. Anything that is not a
        ' MobileHeartbeat falls back to the base comparison.
        Dim h As OBJ.MobileHeartbeat = TryCast(obj, OBJ.MobileHeartbeat)
        If Not h Is Nothing Then
            Return (h.ServiceDevice_ID = Me.ServiceDevice_ID)
        Else
            Return MyBase.Equals(obj)
        End If
    End Function
#End Region

End Class
End Namespace
