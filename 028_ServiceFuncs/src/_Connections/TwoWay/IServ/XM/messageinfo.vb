Namespace _Connections.TwoWay.IServ.XM
''' <summary>
''' Pager text lines plus an identifier for the message.
''' </summary>
Public Class messageinfo

    ''' <summary>
    ''' Sets the message to be displayed on the pager. You can send one line if this
    ''' parameter is set, or two lines if Message2 is set as well. If this property is set to
    ''' ":" the pager message will be constructed by concatenating the values of
    ''' Alarmtitle and Alarmspecification. If only one line is transmitted it will be shown in
    ''' line 2 of the display. This allows one line pagers to show the message.
    ''' This property can be set via the configuration
    ''' </summary>
    ''' <returns></returns>
    Public Property message1 As String = ""


    ''' <summary>
    ''' Sets the second line of the pager-message. This property cannot be set
    ''' via the configuration.
    ''' </summary>
    ''' <returns></returns>
    Public Property message2 As String = ""

    ''' <summary>
    ''' Identifier for the message to be sent. This property can be set via the
    ''' configuration.
    ''' </summary>
    ''' <returns></returns>
    Public Property messageuui As String = ""

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The argument is stored in messageuui, not message1, so both text lines stay empty.
    ''' </summary>
    Public Sub New(msg As String)
        messageuui = msg
    End Sub

    ''' <summary>
    ''' Copies all three fields into a new instance. Strings are immutable, so later changes to
    ''' either object do not affect the other.
    ''' </summary>
    Public Function CloneMe() As messageinfo
        Dim rv As New messageinfo
        rv.message1 = message1
        rv.message2 = message2
        rv.messageuui = messageuui
        Return rv
    End Function

End Class
End Namespace
