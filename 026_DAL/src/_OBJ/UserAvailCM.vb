' Stores one link in the UserAvailCMs table between a CurrentMessage and a UserAvailable row,
' along with a notify event id. Its display properties read through to the parent message and give
' empty or unset values while the message is not loaded. Persistence goes through the shared
' UserAvailCMSv instance.
Namespace OBJ
Public Class UserAvailCM
    Inherits SQLLib.SqlObject
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "UserAvailCMs"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "UserAvailCM_ID"
        End Get
    End Property

    Public Property NotifyEvent_ID As Integer

    Protected _CurrentMessage_Parent As CurrentMessage
    Public Overridable Property CurrentMessage_Parent() As CurrentMessage
        Get
            Return _CurrentMessage_Parent
        End Get
        Set(ByVal value As CurrentMessage)
            _CurrentMessage_Parent = value
        End Set
    End Property
    Protected _UserAvailable_Parent As UserAvailable
    Public Overridable Property UserAvailable_Parent() As UserAvailable
        Get
            Return _UserAvailable_Parent
        End Get
        Set(ByVal value As UserAvailable)
            _UserAvailable_Parent = value
        End Set
    End Property
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public CurrentMessage_Parent As String = "CurrentMessage_Parent"
        Public UserAvailable_Parent As String = "UserAvailable_Parent"
        Public NotifyEvent_ID As String = "NotifyEvent_ID"
    End Class
    ''' <summary>
    ''' Public field that is not listed in XProp, unlike NotifyEvent_ID.
    ''' </summary>
    Public EscalationPk As Integer
    Public Shared ReadOnly Property DB As DAL.Serv.UserAvailCMSv
        Get
            Return DAL.Serv.UserAvailCMSv.Inst
        End Get
    End Property
    ''' <summary>
    ''' Declared without a type, so it returns Object. It holds Nothing when no parent message is
    ''' loaded.
    ''' </summary>
    Public ReadOnly Property NotifyEventName
        Get
            Dim n
            If CurrentMessage_Parent IsNot Nothing Then
                n = CurrentMessage_Parent.NotifyEventName
            Else
            End If
            Return n
        End Get
    End Property
    ''' <summary>
    ''' Formats the parent message's receive time through DateFMT.Time, and gives "" when there is
    ''' no parent.
    ''' </summary>
    Public ReadOnly Property Time_Received As String
        Get
            If CurrentMessage_Parent IsNot Nothing Then
                Return NMApp.Formatting.DateFMT.Time(CurrentMessage_Parent.Time_Received)
            End If
            Return ""
        End Get
    End Property
    Public Function Delete()
        Return DAL.Serv.UserAvailCMSv.Inst.Delete(Me)
    End Function
End Class
End Namespace
