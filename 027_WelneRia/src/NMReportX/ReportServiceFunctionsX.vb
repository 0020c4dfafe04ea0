' Extends the report service so that attendant response time and member visit reports, and
' walkthrough reports for scheduled sends, are built and emailed by the report makers here. Other
' report types fall back to the base class. SendTestEmail computes a window from the current time.
' ReportSenderX builds a ReportInfoRI whose SE period is set in GetRIRInit and then reused by
' sendemail.
Imports ADebug
Imports ADBHelpers
Imports CodeEx
Imports CRDataObject.CRData
Imports NMApp
Imports DORMERIX.Customer
Imports NMDAL2
Imports SQLLib
Imports DAL.OBJ
Imports GPI
Imports WelneRia.Customer
Imports EmailReportLogic.Messaging
Imports WelneRia.NMReportX

Namespace NMReportX
Public Class ReportServiceFunctionsX : Inherits ReportServiceFunctions
    Public Sub New()
        ' Replaces the base sender, so scheduled sends go through ReportSenderX.
        _ReportSender = New ReportSenderX(Me)
    End Sub


    Public Overrides Function SendTestEmail(ri As ReportInfo, ByRef serr As String) As Boolean
        serr = ""
        Select Case ri.ReportType
            Case Reports.ReportTypes.MemberVisits
                Dim mvrm As New MemberVisitReportMaker(ri)
                mvrm.SetBothTypesofScheduledDates(ri, Now)
                ' The window is retarded once, and a second time only if its end still lies after
                ' Now.
                mvrm.retardDates(ri.ReportPeriod)
                If mvrm.ReportPeriods.ReportEnd > Now Then
                    mvrm.retardDates(ri.ReportPeriod)
                End If

                mvrm.BuildEmailSend(ri.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)
            Case Reports.ReportTypes.AttendantResponseTime
                Dim atr As New AttendantTimesRMaker(ri)
                atr.SetBothTypesofScheduledDates(ri, Now)
                atr.retardDates(ri.ReportPeriod)
                If atr.ReportPeriods.ReportEnd > Now Then
                    atr.retardDates(ri.ReportPeriod)
                End If

                atr.BuildEmailSend(ri.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)

            Case Else
                Return MyBase.SendTestEmail(ri, serr)
        End Select
        ' Success means no error text was left in serr; other report types return the base result
        ' directly.
        Return serr = ""
    End Function

    Public Class ReportSenderX : Inherits ReportSender

        Public Sub New(parent As ReportServiceFunctions)
            MyBase.new(parent)
        End Sub

        ''' <summary>
        ''' For the three report types handled here, the period SE is initialised from ri and from
        ''' the date given by RS.Getdate; sendemail later assigns this period to the maker.
        ''' </summary>
        Public Overrides Function GetRIRInit(ri As ReportInfo) As IReportInfo
            Select Case ri.ReportType
                Case Reports.ReportTypes.AttendantResponseTime,
                     Reports.ReportTypes.MemberVisits,
                     Reports.ReportTypes.Walkthroughs
                    Dim rir = New ReportInfoRI(ri)
                    rir.SE.Initfrom(ri, RS.Getdate)
                    Return rir
            End Select
            Return MyBase.GetRIRInit(ri)
        End Function

        Friend Overrides Function sendemail(rir As IReportInfo, ByRef serr As String) As Boolean

            Select Case rir.ReportType
                Case Reports.ReportTypes.AttendantResponseTime,
                     Reports.ReportTypes.MemberVisits,
                     Reports.ReportTypes.Walkthroughs

                    ' With sending turned off, no report is built: the skip is logged and the call
                    ' fails with an explanatory message.
                    If Not _parent.BSENDEMAIL Then
                        _parent.Writer?.DebugWrite("not sending email " & rir.RI.ReportName &
                            " " & rir.SE.GetDateString)
                        serr = "Email not sent in Test Mode"
                        Return False
                    End If
                    serr = ""

                    Dim b As Boolean
                    If rir.ReportType = Reports.ReportTypes.AttendantResponseTime Then
                        Dim mvrm As New AttendantTimesRMaker(rir.RI)
                        mvrm.ReportPeriods = rir.SE
                        mvrm.BuildEmailSend(rir.RI.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)
                    ElseIf rir.ReportType = Reports.ReportTypes.Walkthroughs Then
                        ' The walkthrough report screen schedules these (frmWalkthroughReport).
                        Dim wrm As New DevReportStuff.ReportMakers.WalkthroughReportMaker()
                        ' The walkthrough maker is created without the ReportInfo, so only the
                        ' period is set before building.
                        wrm.ReportPeriods = rir.SE
                        wrm.BuildEmailSend(rir.RI.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)
                    Else
                        Dim mvrm As New MemberVisitReportMaker(rir.RI)
                        mvrm.ReportPeriods = rir.SE
                        mvrm.BuildEmailSend(rir.RI.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)
                    End If

                    ' Success is judged by serr being empty, and the outcome and any error are
                    ' logged in both cases.
                    b = serr = ""
                    If b Then _parent.Writer?.DebugWrite("Message sent")
                    LogScheduledEmail(rir, b, serr)

                    Return b
                Case Else
            End Select
            ' Other types, which pass through the empty Case Else, go to the base sender.
            Return MyBase.sendemail(rir, serr)

        End Function


    End Class

End Class

End Namespace
