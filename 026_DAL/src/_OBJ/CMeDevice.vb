' Maps a counting device row of CMeDevices, keyed by CMeDevice_ID, with its name, external
' identifier and the Zone it belongs to, which validation requires. It also holds lists of the
' attached CMeFlowArea and CMeStayArea records. Those records point back through CMeDevice_Parent.
' The two sides are separate properties, and setting one does not update the other.
Imports System.Data.SqlClient
Imports System.ComponentModel.DataAnnotations
Imports GPI

Namespace OBJ
Public Class CMeDevice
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
        Public DeviceName As String = "DeviceName"
        Public External_ID As String = "External_ID"
        Public Zone_Parent As String = "Zone_Parent"
        Public CMeFlowArea_List As String = "CMeFlowArea_List"
        Public CMeStayArea_List As String = "CMeStayArea_List"
    End Class
    'Declared Table Name if different from "Automatic Pluralization" of ClassName 
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CMeDevices"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CMeDevice_ID"
        End Get
    End Property
#Region "Object Properties"

    Private _DeviceName As String
    Public Property DeviceName() As String
        Get
            Return _DeviceName
        End Get
        Set(ByVal value As String)
            _DeviceName = value
        End Set
    End Property

    Private _External_ID As String
    Public Property External_ID() As String
        Get
            Return _External_ID
        End Get
        Set(ByVal value As String)
            _External_ID = value
        End Set
    End Property

    <Required(ErrorMessage:="Please choose a zone")>
    Public Property Zone_Parent As Zone
    ''' <summary>
    ''' Both area lists stay Nothing until assigned, unlike CMENotification's zone list, which
    ''' starts empty.
    ''' </summary>
    Public Property CMeFlowArea_List As List(Of CMeFlowArea)
    Public Property CMeStayArea_List As List(Of CMeStayArea)
#End Region
    Public Shared ReadOnly Property DB() As DAL.Serv.CMeDeviceSv
        Get
            Return DAL.Serv.CMeDeviceSv.Inst
        End Get
    End Property
#Region "Actions"
    ''' <summary>
    ''' Returns an empty string rather than Nothing when no zone is attached.
    ''' </summary>
    Public ReadOnly Property ZoneName() As String
        Get
            If Zone_Parent IsNot Nothing Then Return Zone_Parent.DisplayName
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Defers entirely to SQLLib.SqlObject.Equals, so equality for devices is whatever the base
    ''' class decides.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        Return MyBase.Equals(obj)
    End Function
#End Region
End Class

End Namespace
