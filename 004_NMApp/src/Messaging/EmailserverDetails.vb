Imports NMApp.Messaging

Namespace Messaging

    ''' <summary>
    ''' DefaultSMPT is 1; zero is not a defined type.
    ''' </summary>
    Public Enum SMPTType
        DefaultSMPT = 1
        With_Id_And_SSL = 2
        Default_With_Id = 3
        WithID_SSL = With_Id_And_SSL
    End Enum

    Public Interface ISMPTDetails
        Property SMTPServer() As String
        Property SMTPUserName() As String

        Property DecryptedPassword() As String

        Property SMPTPort As Integer
        Property SMPType() As SMPTType
    End Interface

    ''' <summary>
    ''' Adds the sender address and the SSL switch to the SMTP settings.
    ''' </summary>
    Public Interface IEmailserverDetails
        Inherits ISMPTDetails
        Property AddressFrom() As String
        Property WithIdAnd_SSL As Boolean

    End Interface
End Namespace
