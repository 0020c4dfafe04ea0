' Picks a report maker by report type, runs its Build on the report info, and either shows the
' result's print object and CSV builder in a modal preview or turns them into email attachment
' creators. One shared instance is reached through Inst, and refresh calls go to the chosen maker.
Imports DORMERIX.GS_Print
Imports DORMERIX.GS_Print.Reports
Imports DevReports.cReports
Imports DevReportSettings
Imports CR.DataModels.CounterfeitDevWorker
Imports DevReports

Namespace NewStuff
Public Class NewReportBuilder
    Implements IReportBuilder
    Shared _inst As NewReportBuilder
    ''' <summary>
    ''' Created on first access and reused after that; the private constructor leaves Inst as the
    ''' only way to get one.
    ''' </summary>
    Shared ReadOnly Property Inst As NewReportBuilder
        Get
            If _inst Is Nothing Then
                _inst = New NewReportBuilder
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()


    End Sub
    Public Sub BuildReportandShow(rir As IReportInfo)

        Dim rmaker = GetReportmaker(rir.ReportType)
        Dim res = rmaker.Build(rir)

        Using frm As New frmPrintPreview(res.PrintObject, res.CsvBuilder, rir)
            frm.ShowDialog()
        End Using
    End Sub
    Public Function GetReportmaker(rt As NMApp.Reports.ReportTypes) As IReportMaker
        Dim rmaker As IReportMaker = Nothing

        ' Only the sensor, single countme and device report types get a maker; any other type
        ' returns Nothing.
        Select Case rt

            Case NMApp.Reports.ReportTypes.SensorReport
                rmaker = New SensorDataMaker
            Case NMApp.Reports.ReportTypes.CountmeReportsingle
                rmaker = New CountmeDataMaker
            Case NMApp.Reports.ReportTypes.CmeDeviceReport
                rmaker = New CmeDeviceRpt.cmeDeviceDataMaker

        End Select
        Return rmaker
    End Function

    Public Function GetAttachmentsCreatorsBuilddates(rir As IReportInfo) As List(Of GPI.Email.IAttachmentCreator) Implements IReportBuilder.GetAttachmentsCreatorsBuilddates
        Dim rmaker = GetReportmaker(rir.ReportType)
        Dim res = rmaker.Build(rir)


        Return ReportBuilder.GetAttachmentCreatorList(rir, res.PrintObject, res.CsvBuilder)
    End Function

    ''' <summary>
    ''' Refreshes only a new sensor data maker, not the other report types.
    ''' </summary>
    Public Sub RefreshAll()
        Dim srm As New SensorDataMaker

        srm.Refresh()
    End Sub
    Public Sub Refresh(rt As NMApp.Reports.ReportTypes)
        Dim ir = GetReportmaker(rt)
        ir.Refresh()
    End Sub

End Class
End Namespace
