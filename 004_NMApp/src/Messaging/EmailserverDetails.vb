Imports NMApp.Messaging

Namespace Messaging

    ''' <summary>
    ''' DefaultSMPT is 1; zero is not a defined type.
    ''' </summary>
    Public Enum SMPTType
        DefaultSMPT = 1
        With_Id_And_SSL = 2
        Default_With_Id = 3
    End Enum

    Public Interface ISMPTDetails
        Property SMTPServer() As String
        Property SMTPUserName() As String

        Property Password() As String

        Property SMPTPort As Integer
        Property SmptType() As SMPTType
    End Interface

    ''' <summary>
    ''' Adds only the sender address to the SMTP settings.
    ''' </summary>
    Public Interface IEmailserverDetails
        Inherits ISMPTDetails
        Property AddressFrom() As String

    End Interface
End Namespace
