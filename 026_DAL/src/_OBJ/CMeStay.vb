' Maps a row of CMeStays, keyed by CMeStay_ID, holding occupancy figures for a CMeStayArea:
' TotalSecondsOccupied, SecondsOccupied and NumberServed, stamped with curtime and EndTime. It is
' the stay-area counterpart of CMeCount, which holds innum and outnum for a flow area. Prop
' exposes the property names as strings, and DB returns the shared CMeStaySv instance.
Imports System.Data.SqlClient
Imports GPI

Namespace OBJ
Public Class CMeStay
    Inherits SQLLib.SqlObject

    Private Shared _Prop As XProp
    ''' <summary>
    ''' Created on the first read and reused afterwards.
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
        Public CMeStayArea_Parent As String = "CMeStayArea_Parent"
        Public TotalSecondsOccupied As String = "TotalSecondsOccupied"
        Public SecondsOccupied As String = "SecondsOccupied"
        Public NumberServed As String = "NumberServed"
        Public curtime As String = "curtime"
        Public EndTime As String = "EndTime"
    End Class
    'Declared Table Name if different from "Automatic Pluralization" of ClassName 
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CMeStays"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CMeStay_ID"
        End Get
    End Property
#Region "Object Properties"

    ''' <summary>
    ''' The stay area these figures belong to; Nothing until assigned.
    ''' </summary>
    Protected _CMeStayArea_Parent As CMeStayArea
    Public Overridable Property CMeStayArea_Parent() As CMeStayArea
        Get
            Return _CMeStayArea_Parent
        End Get
        Set(ByVal value As CMeStayArea)
            _CMeStayArea_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' TotalSecondsOccupied and SecondsOccupied are independent integers, and no rule here ties one
    ''' to the other.
    ''' </summary>
    Protected _TotalSecondsOccupied As System.Int32
    Public Overridable Property TotalSecondsOccupied() As System.Int32
        Get
            Return _TotalSecondsOccupied
        End Get
        Set(ByVal Value As System.Int32)
            _TotalSecondsOccupied = Value
        End Set
    End Property

    Protected _SecondsOccupied As System.Int32
    Public Overridable Property SecondsOccupied() As System.Int32
        Get
            Return _SecondsOccupied
        End Get
        Set(ByVal Value As System.Int32)
            _SecondsOccupied = Value
        End Set
    End Property

    Protected _NumberServed As System.Int32
    Public Overridable Property NumberServed() As System.Int32
        Get
            Return _NumberServed
        End Get
        Set(ByVal Value As System.Int32)
            _NumberServed = Value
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
    ''' An auto-property without a default, so a new instance reads DateTime.MinValue.
    ''' </summary>
    Public Property EndTime() As DateTime

#End Region
    Public Shared ReadOnly Property DB() As DAL.Serv.CMeStaySv
        Get
            Return DAL.Serv.CMeStaySv.Inst
        End Get
    End Property
End Class

End Namespace
