' Links a member identifier, held as text, to the Alert it concerns, stored as a row of the
' MemberAlertsSent table keyed by MemberAlertsSent_ID. DB and Srv both return the same
' MemberAlertsSentSv singleton, and SaveMe and SaveOneProperty hand this object to it for saving.
Imports SQLLib

Namespace OBJ
Public Class MemberAlertsSent
    Inherits SqlObject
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

    Protected _MemberId As String

    Protected _Alert_Parent As Alert


    Public Overridable Property MemberId() As String
        Get
            Return _MemberId
        End Get
        Set(ByVal Value As String)
            _MemberId = Value
        End Set
    End Property


    Public Overridable Property Alert_Parent() As Alert
        Get
            Return _Alert_Parent
        End Get
        Set(ByVal Value As Alert)
            _Alert_Parent = Value
        End Set
    End Property


    Public Shared ReadOnly Property DB As DAL.Serv.MemberAlertsSentSv
        Get
            Return Serv.MemberAlertsSentSv.Inst
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "MemberAlertsSent"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "MemberAlertsSent_ID"
        End Get
    End Property

    Public Shared ReadOnly Property Srv() As DAL.Serv.MemberAlertsSentSv
        Get
            ' Same instance as DB; the two save methods below go through this name.
            Return Serv.MemberAlertsSentSv.Inst
        End Get
    End Property


    Public Sub SaveMe()
        Srv.SaveObject(Me)

    End Sub
    Public Sub SaveOneProperty(ByVal sprop As String)
        ' sprop names the single property to save, e.g. Prop.MemberId, whose value is the string
        ' "MemberId".
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

    ''' <summary>
    ''' Property-name strings reached through Prop; each value matches its field name.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase


        Public MemberId As String = "MemberId"
        Public Alert_Parent As String = "Alert_Parent"

    End Class
End Class
End Namespace
