Namespace Appevents
Public Class FormBuilder
    Friend _ri As DAL.OBJ.ReportInfo
    Friend _rtype As NMApp.Reports.ReportTypes = NMApp.Reports.ReportTypes.AudioRecording

    Private _clbDays As NMControls.TestReportFilter.CheckandlistBox(Of NMControls.TestReportFilter.EHolder)
    Private _clbappevents As NMControls.TestReportFilter.CheckandlistBox(Of NMControls.TestReportFilter.EHolder)
    Private _frm As frmAppEventReports
    ''' <summary>
    ''' The passed object itself gets its ReportType set to rt, and _ri keeps whatever DBCloneMe
    ''' returns; when ri is Nothing, _ri stays Nothing until Load fills it.
    ''' </summary>
    Friend Sub New(ri As DAL.OBJ.ReportInfo, rt As NMApp.Reports.ReportTypes, frm As frmAppEventReports)
        If ri IsNot Nothing Then
            ri.ReportType = rt
            _ri = DirectCast(ri.DBCloneMe, DAL.OBJ.ReportInfo)
        End If
        _rtype = rt
        _frm = frm
    End Sub

    ''' <summary>
    ''' DirectCast throws if the form's start/end binding source holds another type, and yields
    ''' Nothing if it holds Nothing.
    ''' </summary>
    Friend ReadOnly Property GETSET As DevReports.DevStartEndDates
        Get
            Return DirectCast(_frm.StartEndTimesBindingSource.DataSource, DevReports.DevStartEndDates)

        End Get
    End Property
    ''' <summary>
    ''' Must run before GetReportInfo, which reads the two CheckandlistBox fields created only here.
    ''' </summary>
    Friend Sub Load()
        Dim dowh = DORMERIX.Utilities.EnumHolder.GetHolderList(Of DayOfWeek, NMControls.TestReportFilter.EHolder)(NMApp.DaysOftheWeek.GetDays())
        _frm.DayofWeekEHBindingSource.DataSource = dowh

        Dim appeventsh = DORMERIX.Utilities.EnumHolder.GetHolderList(Of NMApp.Reports.AppEvents, NMControls.TestReportFilter.EHolder)()

        _frm.AppeventsEnumHolderBindingSource.DataSource = appeventsh

        If _ri Is Nothing Then
            _ri = GetSerialisedRi()
        End If
        ' Check states come from the settings passed to the constructor, or else from the saved
        ' settings read above. With neither, Nothing is passed.
        _clbappevents = New NMControls.TestReportFilter.CheckandlistBox(Of NMControls.TestReportFilter.EHolder)(_frm.clbAppevents, _frm.chkAllAppevents, appeventsh, _ri?.AppEventInts)
        _clbDays = New NMControls.TestReportFilter.CheckandlistBox(Of NMControls.TestReportFilter.EHolder)(_frm.clbDaysOfWeek, _frm.chkAllDays, dowh, _ri?.DayOfWeekEnumVals)

        ' Whatever was or wasn't found, _ri is non-Nothing after Load, stamped with the builder's
        ' report type.
        If _ri Is Nothing Then
            _ri = New DAL.OBJ.ReportInfo
            _ri.ReportType = _rtype
        End If
    End Sub

    Friend Sub SerailiseReportInfo()
        Try
            Dim ri = DirectCast(_ri.DBCloneMe, DAL.OBJ.ReportInfo)
            ' The file name joins the report type text with "LastReport.dat", e.g.
            ' "AudioRecordingLastReport.dat"; any exception is swallowed, so a failed save leaves
            ' nothing written and nothing reported.
            Dim b As New CR.Serialisation.BinarySerialiser(_ri.ReportTypeString & "LastReport.dat")
            b.Serialise(ri)
        Catch ex As Exception

        End Try

    End Sub

    Friend Function GetSerialisedRi() As DAL.OBJ.ReportInfo
        ' Reads from the file named after _rtype, so it finds what SerailiseReportInfo wrote only
        ' when _ri.ReportTypeString matches _rtype.ToString.
        Dim b As New CR.Serialisation.BinarySerialiser(_rtype.ToString & "LastReport.dat")
        Return b.DeSerialise(Of DAL.OBJ.ReportInfo)()
    End Function

    Friend Function GetReportInfo() As WelneRia.ReportInfoRI
        Dim ri As WelneRia.ReportInfoRI
        If Me._ri IsNot Nothing Then

            ri = New WelneRia.ReportInfoRI(_ri)
        Else
            ri = New WelneRia.ReportInfoRI
        End If
        ' Filter values come from the current check state, overriding anything copied from _ri.
        ri.DayOfWeekEnumVals = _clbDays.Valuestring
        ri.ReportType = _rtype
        ri.MDFilter = New DAL.MDReportFilter(ri, New DevReports.DevStartEndDates)
        ' The placeholder dates object from the line above is replaced by the form's bound dates.
        ri.MDFilter.se = GETSET
        ri.AppEventInts = _clbappevents.Valuestring
        Return ri
    End Function

End Class

End Namespace
