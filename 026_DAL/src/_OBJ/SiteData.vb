' Maps one row of the SiteDatas table to three site settings: the last card clear time, whether
' recent card-outs are matched, and a match limit in seconds. The defaults, 60 seconds, True and
' GPI.Dates.Standard.EMPTYDATE, hold until values are loaded or set. DB and Srv return the same
' SiteDataSv instance. SaveMe and SaveOneProperty write through that instance.
Imports SQLLib
Imports System.Data.SqlClient
Imports DAL.Serv

Namespace OBJ
Public Class SiteData
    Inherits SqlObject

#Region "Implemntation of SQlObject"

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "SiteDatas"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "SiteData_ID"
        End Get
    End Property

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Class XProp : Inherits PropListBase
        Public LastCardclear As String = "LastCardclear"
        Public MatchRecentCardouts As String = "MatchRecentCardouts"
        Public MaxMatchSeconds As String = "MaxMatchSeconds"

    End Class
#End Region


    ''' <summary>
    ''' Defaults to 60 until a stored value replaces it.
    ''' </summary>
    Private _MaxMatchSeconds As Integer = 60
    Public Property MaxMatchSeconds() As Integer
        Get
            Return _MaxMatchSeconds
        End Get
        Set(ByVal Value As Integer)
            _MaxMatchSeconds = Value

        End Set

    End Property
    Public Property MatchRecentCardouts As Boolean = True


    ''' <summary>
    ''' Holds GPI.Dates.Standard.EMPTYDATE until assigned.
    ''' </summary>
    Protected _LastCardclear As DateTime = GPI.Dates.Standard.EMPTYDATE
    Public Overridable Property LastCardclear() As DateTime
        Get
            Return _LastCardclear
        End Get
        Set(ByVal Value As DateTime)
            _LastCardclear = Value


        End Set

    End Property


    Shared ReadOnly Property DB() As SiteDataSv
        Get
            Return SiteDataSv.Inst
        End Get

    End Property

#Region "Shared Properties"

    Shared ReadOnly Property Srv As SiteDataSv
        Get
            Return SiteDataSv.Inst
        End Get
    End Property

#End Region

    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub
    ''' <summary>
    ''' Saves only the column named by sprop, normally a string from Prop such as
    ''' Prop.LastCardclear.
    ''' </summary>
    Public Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub
End Class

End Namespace
