Namespace Common
    ''' <summary>
    ''' Base for IPipeSettings and ISockSettings; adding a member here changes both and every
    ''' implementer.
    ''' </summary>
    Public Interface ICommonSettings
        Property TimeoutMS As Integer
        Property Name As String
        Property ReceiveBuffLen As Integer

    End Interface
End Namespace
