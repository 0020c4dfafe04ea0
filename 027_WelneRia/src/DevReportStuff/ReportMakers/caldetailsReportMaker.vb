' Builds the call-details report. Init ensures the shared MessageDataDirectFiller is loaded.
' Getdatasource1 then pulls calls for the period, wider when the saved definition filters Outcome
' on "Unassigned", and applies the zone, event, day and optional tier filters. It converts the
' results to CallRecords and applies the saved ReportDefinition. SetReportIPresentaion writes
' filter captions and, when the definition lists columns, repurposes the designed table cells and
' adds a group header. It records _reportColumns and _groupField for the BeforePrint handlers that
' fill each printed row. The CSV attachment follows the same definition columns when there are
' any.
Imports System.Drawing
Imports DevReports
Imports DevExpress.XtraReports.UI
Imports DevReportSettings
Imports GPI
Imports WelneRia.CallModel

Namespace DevReportStuff.ReportMakers
Public Class CalDetailsReportMaker
    Inherits ReportMaker(Of rptMessagedata)
    Implements IReportInfoHolder
    ''' <summary>
    ''' Used both as RILogic and as DAL.OBJ.ReportInfo, which is what Rir returns and what
    ''' GetZoneNames receives.
    ''' </summary>
    Private _ri As WelneRia.OverrideObjects.RILogic
    Private _CancelCallbuilder As CancelDataReportMaker.Cancelcallbuilder
    ''' <summary>
    ''' Optional; when set, its date replaces Now as the reference time and the build is logged as a
    ''' scheduled email.
    ''' </summary>
    Private _rs As ReportServiceFunctions

    Public Sub SetBothTypesofScheduledDates(ByVal ri As DAL.OBJ.ReportInfo, ByVal dtnow As Date)
        If ri.ReportPeriod = DevReportSettings.ReportPeriods.Weekly Then
            SetCurrentWeeklyScheduledDates(dtnow, ri.DayOfWeek, ri.TimeofDay.TimeOfDay)
        Else
            SetCurrentScheduledDates(dtnow, ri.ReportPeriod, ri.GetNotionalDate)
        End If
    End Sub
    Public Sub New(ByVal rir As OverrideObjects.RILogic)
        _ri = rir
    End Sub
    Public Sub New(ByVal rir As OverrideObjects.RILogic, ByVal rs As ReportServiceFunctions)
        _ri = rir
        _rs = rs
    End Sub

    Protected Overrides Sub SetReportIPresentaion(ByVal rpt As rptMessagedata)
        rpt.XrDateStart.Text = Format(ReportPeriods.ReportStart, Dates.Standard.AusLongDate)
        rpt.xrDateEnd.Text = Format(ReportPeriods.ReportEnd, Dates.Standard.AusLongDate)
        Dim mdsource As WelneRia.DataSourceBuilding.MessageDataDirectFiller = WelneRia.DataSourceBuilding.MessageDataDirectFiller.Inst
        rpt.xrZonefilter.Text = mdsource.GetZoneNames(DirectCast(_ri, DAL.OBJ.ReportInfo))
        rpt.xrNotifyFilter.Text = mdsource.GetNEventnames(_ri)
        rpt.xrDayFilter.Text = _ri.DayFilter("All Days")

        ' Tier names only make sense for member-only reports; otherwise the tier value and its
        ' label are hidden.
        If _ri.IncludeOnlyMembers Then
            rpt.XrMembersonly.Text = "Include only calls to members"
            rpt.xrTierFilter.Text = mdsource.GetTiernames(_ri)
        Else
            rpt.XrMembersonly.Text = ""
            rpt.xrTierFilter.Visible = False
            rpt.XrTierlabel.Visible = False
        End If
        ' Both steps read the saved definition and do nothing when it has no columns or group key.
        ApplyColumnLayout(rpt)
        ApplyGrouping(rpt)
    End Sub
    Public Overrides Property ReportPeriods() As IStartEndTimes
        Set(ByVal value As IStartEndTimes)
            MyBase.ReportPeriods = value
        End Set
        Get
            Return MyBase.ReportPeriods
        End Get
    End Property
    Public ReadOnly Property Rir() As DAL.OBJ.ReportInfo Implements IReportInfoHolder.Rir
        Get
            Return _ri
        End Get
    End Property
    Public ReadOnly Property ReportMaker() As IReportmaker Implements IReportInfoHolder.ReportMaker
        Get
            Return Me
        End Get
    End Property
    Public ReadOnly Property ReportMakerBase() As ReportMakerBase Implements IReportInfoHolder.ReportMakerBase
        Get
            Return Me
        End Get
    End Property

    Public Overrides Sub Init()
        Dim mdf As WelneRia.DataSourceBuilding.MessageDataDirectFiller = WelneRia.DataSourceBuilding.MessageDataDirectFiller.Inst
        If Not mdf.WasLoaded Then mdf.Load(False)
    End Sub
    Public Overrides Function GetCSVAttachmentCreator() As GPI.Email.IAttachmentCreator
        Return New CSVAttach(Me)
    End Function
    Public Overrides Function Getdatasource1() As Object
        Dim rtnnow As Date = Now
        If _rs IsNot Nothing Then rtnnow = _rs.Getdate()
        ' The wider pull is needed because the default restriction keeps only finalised and
        ' notified calls.
        Dim wantsUnassigned As Boolean = DefinitionWantsUnassigned(_ri.GetReportDefinition())

        Dim sw As Stopwatch = Stopwatch.StartNew()
        Logging.ReportLog.Info("Building Call Details report: " & Logging.ReportLog.Describe(_ri),
                          "Period: " & Logging.ReportLog.DescribePeriod(ReportPeriods) & vbCrLf &
                          "Source: " & If(_rs IsNot Nothing, "scheduled email", "interactive (print preview)") & vbCrLf &
                          "Include unassigned (widened SQL pull): " & wantsUnassigned.ToString() & vbCrLf &
                          Logging.ReportLog.DescribeFilters(_ri), Nothing)

        Dim dbdata As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        If wantsUnassigned Then
            ' The all-calls restriction also returns calls still in progress, so rows whose
            ' TimeFinalised equals EMPTYDATE are dropped. For example, 120 pulled with 5
            ' unfinished leaves 115.
            dbdata = ReportBuilder.GetMessageDataandArchived(ReportPeriods.ReportStart, ReportPeriods.ReportEnd, rtnnow, New AllCallsDataRestriction())
            Dim pulledCount As Integer = dbdata.Count
            dbdata = dbdata.Where(Function(md) Date.Compare(md.TimeFinalised, Dates.Standard.EMPTYDATE) <> 0).ToList()
            Logging.ReportLog.Verbose("Calls pulled (all calls, incl. never-notified): " & pulledCount & " -> " & dbdata.Count & " after dropping calls still in progress", Nothing, Nothing)
        Else
            dbdata = ReportBuilder.GetMessageDataandArchived(ReportPeriods.ReportStart, ReportPeriods.ReportEnd, rtnnow, Nothing)
            Logging.ReportLog.Verbose("Calls pulled (finalised + notified only): " & dbdata.Count, Nothing, Nothing)
        End If
        ' Runs over the pulled list before any filter is applied.
        WelneRia.DataSourceBuilding.MessageDataDirectFiller.Inst.FillList(dbdata)
        Dim preFilterCount As Integer = dbdata.Count
        Dim reportdata As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect) = _ri.FilterMessages(dbdata)
        Logging.ReportLog.Verbose("Zone/event/day filters applied: " & preFilterCount & " -> " & reportdata.Count & " calls", Nothing, Nothing)
        ' The tier filter applies only to member-only reports, matching the caption logic in
        ' SetReportIPresentaion.
        If _ri.IncludeOnlyMembers Then reportdata = _ri.FilterByTier(reportdata)

        ' Escalations keyed by integer primary key, passed into every CallRecord conversion.
        Dim EscHT As Dictionary(Of Integer, DAL.OBJ.Escalation) = (CType(DAL.OBJ.Escalation.DB, SQLLib.Serv.SQLService(Of DAL.OBJ.Escalation))).GetAllDictPK(Of Integer)(DAL.OBJ.Escalation.Prop.EscalationGroup_Parent, "")
        Dim calls As New List(Of CallRecord)
        For Each mdd As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect In reportdata
            calls.Add(CallRecord.FromMessageData(mdd, EscHT, Nothing))
        Next

        ' If the definition throws, calls keeps the legacy-filtered list, so the report still
        ' renders and the failure is logged.
        Try
            Dim def As ReportDefinition = _ri.GetReportDefinition()
            If def.IsEmpty Then
                Logging.ReportLog.Verbose("No saved Report Options on this report - legacy columns/filters only", Nothing, Nothing)
            Else
                Dim preCount As Integer = calls.Count
                calls = ReportEvaluator.Apply(def, calls)
                Logging.ReportLog.Info(String.Format("Report Options applied: {0} -> {1} calls.", preCount, calls.Count), def.ToString, Nothing)
            End If
        Catch ex As Exception
            Logging.ReportLog.Failure("Report Options failed to apply (showing legacy-filtered calls)", ex, Nothing)
        End Try

        sw.Stop()
        Logging.ReportLog.Info("Call Details report built: " & Logging.ReportLog.Describe(_ri) & " - " & calls.Count & " calls (" & sw.ElapsedMilliseconds & " ms)",
                          "Period: " & Logging.ReportLog.DescribePeriod(ReportPeriods) & vbCrLf &
                          "Calls in report: " & calls.Count & vbCrLf &
                          "Columns: " & If(DefinitionColumnKeys IsNot Nothing AndAlso DefinitionColumnKeys.Count > 0, String.Join(", ", DefinitionColumnKeys), "(default layout)"), Nothing)
        ' Only a warning: an empty list is still returned and the report prints with no rows.
        If calls.Count = 0 Then Logging.ReportLog.Warn("Call Details report has NO DATA: " & Logging.ReportLog.Describe(_ri),
            "The report built successfully but selected no calls." & vbCrLf &
            "Period: " & Logging.ReportLog.DescribePeriod(ReportPeriods) & vbCrLf &
            Logging.ReportLog.DescribeFilters(_ri), Nothing)

        Return calls
    End Function

    ''' <summary>
    ''' Re-reads the definition on every access; used by the build log and the CSV attachment.
    ''' </summary>
    Friend ReadOnly Property DefinitionColumnKeys As List(Of String)
        Get
            Return _ri.GetReportDefinition().Columns
        End Get
    End Property

    ''' <summary>
    ''' Set only by ApplyColumnLayout; while Nothing, DetailBeforePrint does nothing and the
    ''' designed layout prints unchanged.
    ''' </summary>
    Private _reportColumns As List(Of CallField)
    Private _groupField As CallField

    Private Sub ApplyColumnLayout(ByVal rpt As rptMessagedata)
        Dim def As ReportDefinition = _ri.GetReportDefinition()
        ' Keys that the registry cannot resolve, or that resolve to hidden fields, are skipped. If
        ' none remain, the designed layout is left untouched and no handler is attached.
        If def Is Nothing OrElse def.Columns.Count = 0 Then Return
        Dim cols As List(Of CallField) = New List(Of CallField)
        For Each key As String In def.Columns
            Dim field As CallField = CallFieldRegistry.ByKey(key)
            If field IsNot Nothing AndAlso Not field.Hidden Then cols.Add(field)
        Next
        If cols.Count = 0 Then Return

        ' tableRow2 cells are emptied here and later receive per-row values in DetailBeforePrint,
        ' while ColumnstableRow cells receive the column titles.
        Dim headerCells As XRTableCellCollection = rpt.tableRow2.Cells
        Dim itemCells As XRTableCellCollection = rpt.ColumnstableRow.Cells
        ' Limited by the cells available. For example, 8 chosen columns with 6 tableRow2 cells and
        ' 7 ColumnstableRow cells shows 6 columns and drops the last two fields.
        Dim visibleCount As Integer = Math.Min(cols.Count, Math.Min(headerCells.Count, itemCells.Count))
        _reportColumns = cols.Take(visibleCount).ToList()
        ' Runs to the larger of the two cell counts so surplus cells in either row get hidden. hdr
        ' is never Nothing in the visible branch because visibleCount cannot exceed
        ' headerCells.Count.
        For i As Integer = 0 To Math.Max(headerCells.Count, itemCells.Count) - 1
            Dim hdr As XRTableCell = If(i < headerCells.Count, headerCells(i), Nothing)
            Dim itm As XRTableCell = If(i < itemCells.Count, itemCells(i), Nothing)
            If i < visibleCount Then
                hdr.Visible = True
                ' Clearing designer bindings stops them from replacing the text that
                ' DetailBeforePrint writes.
                hdr.ExpressionBindings.Clear()
                DirectCast(hdr, XRLabel).TextFormatString = ""
                DirectCast(hdr, XRFieldEmbeddableControl).Text = ""
                ' Equal weights share the row width evenly among the visible columns.
                hdr.Weight = 1.0
                If itm IsNot Nothing Then
                    itm.Visible = True
                    DirectCast(itm, XRFieldEmbeddableControl).Text = _reportColumns(i).DisplayName
                    itm.Weight = 1.0
                End If
            Else
                If hdr IsNot Nothing Then
                    hdr.Visible = False
                    ' A near-zero weight leaves the hidden cell almost no width, so the visible
                    ' cells take the row.
                    hdr.Weight = 0.0001
                End If
                If itm IsNot Nothing Then
                    itm.Visible = False
                    itm.Weight = 0.0001
                End If
            End If
        Next
        AddHandler DirectCast(rpt.Detail, XRControl).BeforePrint, AddressOf DetailBeforePrint
    End Sub

    ''' <summary>
    ''' For the current CallRecord, writes each chosen field's display value into the matching
    ''' tableRow2 cell. Any exception is swallowed, leaving cells as they were.
    ''' </summary>
    Private Sub DetailBeforePrint(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim band As Band = TryCast(sender, Band)
            If band Is Nothing OrElse _reportColumns Is Nothing Then Return
            Dim rep As rptMessagedata = TryCast(band.Report, rptMessagedata)
            If rep Is Nothing Then Return
            Dim call1 As CallRecord = TryCast(rep.GetCurrentRow(), CallRecord)
            If call1 Is Nothing Then Return
            Dim row As XRTableCellCollection = rep.tableRow2.Cells
            For i As Integer = 0 To _reportColumns.Count - 1
                If i < row.Count Then DirectCast(row(i), XRFieldEmbeddableControl).Text = _reportColumns(i).GetDisplayValue(call1)
            Next
        Catch
        End Try
    End Sub

    Private Sub ApplyGrouping(ByVal rpt As rptMessagedata)
        Try
            Dim def As ReportDefinition = _ri.GetReportDefinition()
            ' Grouping is added only when the key is set and resolves to a field that is not
            ' hidden.
            If def Is Nothing OrElse def.GroupByKey = "" Then Return

            Dim gf As CallField = CallFieldRegistry.ByKey(def.GroupByKey)
            If gf Is Nothing OrElse gf.Hidden Then Return

            _groupField = gf

            Dim ghb As New DevExpress.XtraReports.UI.GroupHeaderBand()
            ghb.Name = "CallGroupHeader"
            ghb.HeightF = 26.0F
            ghb.RepeatEveryPage = True
            ' Groups are formed on the field's GroupMember, while the caption shows its display
            ' value.
            ghb.GroupFields.Add(New DevExpress.XtraReports.UI.GroupField(gf.GroupMember))

            Dim lblGroupValue As New DevExpress.XtraReports.UI.XRLabel()
            lblGroupValue.Name = "lblGroupValue"
            lblGroupValue.LocationF = New DevExpress.Utils.PointFloat(0.0F, 3.0F)
            lblGroupValue.SizeF = New System.Drawing.SizeF(760.0F, 20.0F)
            lblGroupValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
            ghb.Controls.Add(lblGroupValue)
            Dim lblGroupCount As New DevExpress.XtraReports.UI.XRLabel()
            lblGroupCount.Name = "lblGroupCount"
            lblGroupCount.LocationF = New DevExpress.Utils.PointFloat(770.0F, 3.0F)
            lblGroupCount.SizeF = New System.Drawing.SizeF(370.0F, 20.0F)
            lblGroupCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
            lblGroupCount.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
            lblGroupCount.TextFormatString = "{0} calls"
            ' The Count() expression with the "{0} calls" format prints, for example, "12 calls"
            ' for a group of twelve rows.
            lblGroupCount.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "Count()"))
            ghb.Controls.Add(lblGroupCount)

            rpt.Bands.Add(ghb)
            AddHandler ghb.BeforePrint, AddressOf GroupHeaderBeforePrint
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Fills the group caption as the field's display name, a colon, and its value for the group's
    ''' first row. Failures are swallowed, leaving the label blank.
    ''' </summary>
    Private Sub GroupHeaderBeforePrint(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim band As Band = TryCast(sender, Band)
            If band Is Nothing OrElse _groupField Is Nothing Then Return
            Dim rep As rptMessagedata = TryCast(band.Report, rptMessagedata)
            If rep Is Nothing Then Return
            Dim call1 As CallRecord = TryCast(rep.GetCurrentRow(), CallRecord)
            If call1 Is Nothing Then Return
            Dim lblValue As XRLabel = TryCast(band.FindControl("lblGroupValue", True), XRLabel)
            If lblValue IsNot Nothing Then
                DirectCast(lblValue, XRFieldEmbeddableControl).Text = _groupField.DisplayName & ": " & _groupField.GetDisplayValue(call1)
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' True only when an Outcome filter lists "Unassigned"; a Nothing definition or no such filter
    ''' gives False.
    ''' </summary>
    Private Shared Function DefinitionWantsUnassigned(ByVal def As ReportDefinition) As Boolean
        If def Is Nothing Then Return False
        For Each ff As FieldFilter In def.Filters
            If ff.FieldKey = "Outcome" AndAlso ff.Values IsNot Nothing AndAlso ff.Values.Contains("Unassigned") Then Return True
        Next
        Return False
    End Function

    Protected Overrides Function GetReportname() As String
        Return "Call Details"
    End Function

    Protected Overrides Function GetNewRptInfo() As IReportInfo(Of rptMessagedata)
        Return New rptMessagedata.ReportInfo
    End Function
    Private Class CSVAttach
        Inherits CSVAttachCreator
        Public Sub New(ByVal rmaker As IReportmaker)
            MyBase.New(rmaker)
        End Sub

        Public Overrides Function GetCSVStringfromlst(ByVal lst As IList) As String
            ' An empty list gives an empty string with no header line.
            If lst.Count = 0 Then Return ""

            Dim crm As CalDetailsReportMaker = TryCast(_rptmaker, CalDetailsReportMaker)
            Dim defCols As List(Of String) = If(crm IsNot Nothing, crm.DefinitionColumnKeys, Nothing)
            ' With definition columns the registry builds the CSV. Otherwise the output is the
            ' column header, a blank line, and then one CSV line per record, or only the header
            ' when the first item is not a CallRecord.
            If defCols IsNot Nothing AndAlso defCols.Count > 0 Then
                Return CallFieldRegistry.BuildCsv(lst.Cast(Of CallRecord)(), defCols)
            End If

            Dim s As String = GetColumnsCSV(lst) & vbCrLf & vbCrLf

            Dim cr As CallRecord = TryCast(lst(0), CallRecord)
            If cr IsNot Nothing Then
                For Each call1 As CallRecord In lst
                    s += call1.CSV & vbCrLf
                Next
            End If
            Return s
        End Function

    End Class
    ''' <summary>
    ''' Turns off the finalised-and-notified and manual-remove restrictions, with report type
    ''' Ignored, for the widened pull in Getdatasource1.
    ''' </summary>
    Private Class AllCallsDataRestriction
        Implements NMApp.Reports.IDataRestriction
        Public ReadOnly Property OnlyFinalisedandNotifiedCalls() As Boolean Implements NMApp.Reports.IDataRestriction.OnlyFinalisedandNotifiedCalls
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property ReportType As NMApp.Reports.ReportTypes Implements NMApp.Reports.IDataRestriction.ReportType
            Get
                Return NMApp.Reports.ReportTypes.Ignored
            End Get
        End Property
        Public ReadOnly Property OnlyManualRemove() As Boolean Implements NMApp.Reports.IDataRestriction.OnlyManualRemove
            Get
                Return False
            End Get
        End Property
    End Class
End Class
End Namespace
