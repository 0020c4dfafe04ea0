Namespace MobileApp
    ''' <summary>
    ''' Each value is a single bit (1, 2, 4, 32, 64, 1024, 2048), so values can be combined with Or
    ''' and tested with And. No member is 0.
    ''' </summary>
    Public Enum MessageTypes
        Confirmation = 1
        Arrival = 2
        CloseCall = 4
        Park = 32
        NFCAcknowledge = 64
        NFCMultiScan = 1024
        FacialRecognition = 2048

    End Enum

    ''' <summary>
    ''' EscalationTypes has no 0 member, so a default value matches neither name.
    ''' </summary>
    Public Enum EscalationTypes
        Not_Escalated = 1
        Escalated = 2
    End Enum

    ''' <summary>
    ''' Each status is a distinct bit and matches MessageTypes where the names overlap.
    ''' </summary>
    Public Enum AppStatusTypes
        NoAction = 0
        Confirmation = 1
        Arrival = 2
        CloseCall = 4
        RejectCall = 8
        TimeOut = 16
        Parked = 32
        NFCAcknowledged = 64
        Escalated = 128
        ClosedWithComment = 256
        CloseCallNoFutherAction = 512
        NFCMultiScan = 1024
        FacialRecognition = 2048
        ''' <summary>
        ''' The names from here on give second names to the bits above. AcceptedByAnother 4096 is
        ''' the next bit after FacialRecognition 2048.
        ''' </summary>
        None = NoAction
        OrgMessage = NoAction
        ConfirmationRecieved = Confirmation
        ConfirmationSent = Confirmation
        Reject = RejectCall
        RejectTimeout = TimeOut
        Expired = TimeOut
        ParkedOnly = Parked
        NFCAcknowleged = NFCAcknowledged
        EscalationAck = Escalated
        ClosecallwithComment = ClosedWithComment
        ClosecallwithCommentnoM = CloseCallNoFutherAction
        Closed = CloseCall
        AcceptedByAnother = 4096
    End Enum

    ''' <summary>
    ''' Each value is an Or of AppStatusTypes bits, e.g. 67 = Confirmation 1 + Arrival 2 +
    ''' NFCAcknowledged 64.
    ''' </summary>
    Public Enum AllEventTypes


        NoAction = 0

        ''' <summary>
        ''' Combined values add up their bits. For example, Confirmation_and_Close_Call 5 is
        ''' Confirmation 1 + CloseCall 4, and Confirmation_and_Arrival_and_Close_Call 7 is 1 + 2 +
        ''' 4.
        ''' </summary>
        Confirmation_Only = 1
        Confirmation_and_Arrival = 3
        Confirmation_and_Close_Call = 5
        Confirmation_and_Arrival_and_Close_Call = 7

        Confirmation_and_NFCAcknowledge = 65
        Confirmation_and_Arrival_and_NFCAcknowledge = 67
        NotAssigned = NoAction
        ''' <summary>
        ''' UpdateMachineInfo 8192 is the bit above AcceptedByAnother 4096, so it shares no bit with
        ''' any AppStatusTypes member.
        ''' </summary>
        UpdateMachineInfo = 8192
    End Enum


    Public Enum ContactTypeChoices
        Visual_Assessment = 1
        Quick_Verbal_Contact = 2
        Focused_Verbal_AssessMent = 3
        ''' <summary>
        ''' NotApplicable is 0 even though it is declared last, so an unset ContactTypeChoices reads
        ''' as NotApplicable.
        ''' </summary>
        NotApplicable = 0
    End Enum

End Namespace
