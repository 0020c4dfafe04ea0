Namespace _Connections.TwoWay.IServ.XM
''' <summary>
''' Job section of an alarm request. Every field is a string because it is written to the XML as it
''' stands. The initializers are what a new alarm sends unless they are changed.
''' </summary>
Public Class AlarmJobdata

    ''' <summary>
    ''' Identifier of reaction plan or subject. Can be set only via the configuration.
    ''' </summary>
    ''' <returns></returns>
    Public Property alarmnumber As String = "5"

    ''' <summary>
    ''' Reference to external system. I-Serv return reference number on job and starts
    ''' primary action.
    ''' </summary>
    ''' <returns></returns>
    Public Property referencenumber As String = "5"

    ''' <summary>
    ''' Defines the set of devices which are to receive the job. 0 - All devices assigned to
    ''' the recipients for this subject in which "Pagers for alarm" has been defined; 1 - Only
    ''' devices in status "available" assigned to the recipients for this subject in which
    ''' "Pagers for alarm" has been defined
    ''' </summary>
    ''' <returns></returns>
    Public Property priority As String = "1"

    ''' <summary>
    ''' Prio flag for pager to force alarm 0 - False; 1 - True, if values other than 1 or 0 are
    ''' specified, I-Serv will treat the value like 0.
    ''' </summary>
    ''' <returns></returns>
    Public Property flash As String = "0"

    ''' <summary>
    ''' Flag to ring internally with prioflag; 0 - False; 1 - True, if values other than 1 or 0 are
    ''' specified, I-Serv will treat the value like 0.
    ''' </summary>
    ''' <returns></returns>
    Public Property rings As String = "0"

    ''' <summary>
    ''' Defines the requirements for response confirmation after alarm has been transmitted.
    ''' 0=No Confirmation, 1-Receive Job confirmation, 2= call to external system
    ''' </summary>
    ''' <returns></returns>
    Public Property confirmationtype As String = "1"

    ''' <summary>
    ''' Container for message data to transmit.
    ''' </summary>
    ''' <returns></returns>
    Public Property messages As messageinfo

    ''' <summary>
    ''' Can be set by interfaces or by foreign applications to provide information for the
    ''' status of system or components. 0 = not defined, continue; 1 = critical, I-Serv stops
    ''' processing and returns defined status to foreign system
    ''' </summary>
    ''' <returns></returns>
    Public Property status As String = "0"

    ''' <summary>
    ''' Additional information related to the status
    ''' </summary>
    ''' <returns></returns>
    Public Property statusinfo As String = ""


    ''' <summary>
    ''' Maps the enum to the wire codes "0", "1" and "2". An enum value not listed here leaves
    ''' confirmationtype unchanged, which is "1" on a new instance.
    ''' </summary>
    Public Sub SetConfirmation(ConfirmTypes As ConfirmTypes)
        Select Case ConfirmTypes
            Case XM.ConfirmTypes.No_confirmation_needed
                confirmationtype = "0"
            Case XM.ConfirmTypes.Receive_job_confirmation
                confirmationtype = "1"
            Case XM.ConfirmTypes.Confirm_or_Reject_Job
                confirmationtype = "2"
        End Select
    End Sub

End Class
End Namespace
