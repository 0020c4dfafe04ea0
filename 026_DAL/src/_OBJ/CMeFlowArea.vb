' Maps a flow area row of CMeFlowAreas, keyed by CMeFlowArea_ID, with an external identifier, a
' name and the owning CMeDevice. CMeCount rows refer to a flow area through CMeFlowArea_Parent,
' and a device lists its flow areas in CMeFlowArea_List. It has the same shape as CMeStayArea;
' only the table and key names differ.
Imports System.Data.SqlClient
Imports GPI

Namespace OBJ
Public Class CMeFlowArea
    Inherits SQLLib.SqlObject

    Private Shared _Prop As XProp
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
        Public External_ID As String = "External_ID"
        Public Name As String = "Name"
        Public CMeDevice_Parent As String = "CMeDevice_Parent"
    End Class
    'Declared Table Name if different from "Automatic Pluralization" of ClassName 
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CMeFlowAreas"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CMeFlowArea_ID"
        End Get
    End Property
#Region "Object Properties"

    Protected _External_ID As System.String
    Public Overridable Property External_ID() As System.String
        Get
            Return _External_ID
        End Get
        Set(ByVal Value As System.String)
            _External_ID = Value
        End Set
    End Property

    Protected _Name As System.String
    Public Overridable Property Name() As System.String
        Get
            Return _Name
        End Get
        Set(ByVal Value As System.String)
            _Name = Value
        End Set
    End Property

    ''' <summary>
    ''' The back reference to the owning device. Assigning it does not add this area to that
    ''' device's CMeFlowArea_List.
    ''' </summary>
    Protected _CMeDevice_Parent As CMeDevice
    Public Overridable Property CMeDevice_Parent() As CMeDevice
        Get
            Return _CMeDevice_Parent
        End Get
        Set(ByVal value As CMeDevice)
            _CMeDevice_Parent = value
        End Set
    End Property


#End Region
    Public Shared ReadOnly Property DB() As DAL.Serv.CMeFlowAreaSv
        Get
            Return DAL.Serv.CMeFlowAreaSv.Inst
        End Get
    End Property

End Class

End Namespace
