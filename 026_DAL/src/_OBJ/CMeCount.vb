' Maps one row of the CMeCounts table, keyed by CMeCount_ID. It holds the innum and outnum values
' recorded for a CMeFlowArea, stamped with curtime and EndTime. Prop supplies the property names
' as strings, and DB returns the shared CMeCountSv instance for loading and saving.
Imports System.Data.SqlClient
Imports GPI

Namespace OBJ
Public Class CMeCount
    Inherits SQLLib.SqlObject

    Private Shared _Prop As XProp
    ''' <summary>
    ''' Built on first access and reused by every later call.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public CMeFlowArea_Parent As String = "CMeFlowArea_Parent"
        Public innum As String = "innum"
        Public outnum As String = "outnum"
        Public curtime As String = "curtime"
        Public EndTime As String = "EndTime"
    End Class
    'Declared Table Name if different from "Automatic Pluralization" of ClassName 
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CMeCounts"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CMeCount_ID"
        End Get
    End Property
#Region "Object Properties"

    ''' <summary>
    ''' The flow area these numbers belong to; Nothing until assigned.
    ''' </summary>
    Protected _CMeFlowArea_Parent As CMeFlowArea
    Public Overridable Property CMeFlowArea_Parent() As CMeFlowArea
        Get
            Return _CMeFlowArea_Parent
        End Get
        Set(ByVal value As CMeFlowArea)
            _CMeFlowArea_Parent = value
        End Set
    End Property

    Protected _innum As System.Int32
    Public Overridable Property innum() As System.Int32
        Get
            Return _innum
        End Get
        Set(ByVal Value As System.Int32)
            _innum = Value
        End Set
    End Property

    Protected _outnum As System.Int32
    Public Overridable Property outnum() As System.Int32
        Get
            Return _outnum
        End Get
        Set(ByVal Value As System.Int32)
            _outnum = Value
        End Set
    End Property

    Protected _curtime As System.DateTime
    Public Overridable Property curtime() As System.DateTime
        Get
            Return _curtime
        End Get
        Set(ByVal Value As System.DateTime)
            _curtime = Value
        End Set
    End Property

    ''' <summary>
    ''' An auto-property with no default, so a new instance reads DateTime.MinValue here, while
    ''' curtime sits behind an overridable property with a backing field.
    ''' </summary>
    Public Property EndTime() As DateTime

#End Region
    ''' <summary>
    ''' Returns CMeCountSv.Inst on each call; the instance keeps no service reference of its own.
    ''' </summary>
    Public Shared ReadOnly Property DB() As DAL.Serv.CMeCountSv
        Get
            Return DAL.Serv.CMeCountSv.Inst
        End Get
    End Property
End Class

End Namespace
