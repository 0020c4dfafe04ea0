' Stores two flags, paging on log-on and paging on log-off, as a row of the UserPageOptions table
' keyed by UserPageOption_ID, with persistence through the shared DB service and property names
' through Prop.
Imports SQLLib

Namespace OBJ
Public Class UserPageOption
    Inherits SqlObject
#Region "Methods"
    ''' <summary>
    ''' Created on the first read of Prop and shared by all instances.
    ''' </summary>
    Private Shared _Prop As XProp

    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property

        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "UserPageOptions"
            End Get
        End Property
        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "UserPageOption_ID"
            End Get
        End Property

    ''' <summary>
    ''' Both flags default to False for a new object.
    ''' </summary>
    Protected _SendPageOnLogOn As Boolean

    Protected _SendPageOnLogOff As Boolean


    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property SendPageOnLogOn() As Boolean
        Get
            Return _SendPageOnLogOn
        End Get
        Set(ByVal Value As Boolean)
            _SendPageOnLogOn = Value
        End Set
    End Property

    Public Overridable Property SendPageOnLogOff() As Boolean
        Get
            Return _SendPageOnLogOff
        End Get
        Set(ByVal Value As Boolean)
            _SendPageOnLogOff = Value
        End Set
    End Property

    Public Shared ReadOnly Property DB As DAL.Serv.UserPageOptionSv
        Get
            Return Serv.UserPageOptionSv.Inst
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Property-name strings reached through Prop; each value matches its field name.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase

        Public SendPageOnLogOn As String = "SendPageOnLogOn"


        Public SendPageOnLogOff As String = "SendPageOnLogOff"

    End Class
End Class
End Namespace
