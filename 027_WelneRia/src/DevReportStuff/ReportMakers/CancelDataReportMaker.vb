' Builds the cancelled-call report. The nested Cancelcallbuilder loads ID-keyed lookup tables in
' Init, then GetDatasource reads cancel rows for the report period, attaches the looked-up
' objects, and can keep only rows with a machine group. Init must run before Getdatasource1;
' otherwise the tables are still Nothing and the first ContainsKey throws. The machine-group flag
' is stored on the supplied ReportInfo when there is one, otherwise in a local field.
Imports DevReports
Imports DevReportSettings
Imports GPI

Namespace DevReportStuff.ReportMakers
Public Class CancelDataReportMaker
    Inherits ReportMaker(Of rptCancellingData)
    Implements IReportInfoHolder
    ''' <summary>
    ''' Left Nothing by the parameterless constructor, in which case the machine-group flag lives
    ''' only in _ShowOnlyMachineGroupCancellations.
    ''' </summary>
    Private _rir As DAL.OBJ.ReportInfo
    Private _CancelCallbuilder As Cancelcallbuilder
    Private _ShowOnlyMachineGroupCancellations As Boolean

    Public Sub New()
        _CancelCallbuilder = New Cancelcallbuilder
    End Sub

    ''' <summary>
    ''' Reads and writes go to _rir when present, so the flag travels with the report's saved
    ''' settings; the local field is then ignored.
    ''' </summary>
    Public Property ShowOnlyMachineGroupCancellations() As Boolean
        Get
            If _rir Is Nothing Then
                Return _ShowOnlyMachineGroupCancellations
            Else
                Return _rir.ShowOnlyMachineGroupCancellations
            End If
        End Get
        Set(ByVal value As Boolean)
            If _rir Is Nothing Then
                _ShowOnlyMachineGroupCancellations = value
            Else
                _rir.ShowOnlyMachineGroupCancellations = value
            End If
        End Set
    End Property

    Public Sub New(ByVal rir As DAL.OBJ.ReportInfo)
        _rir = rir
        _CancelCallbuilder = New Cancelcallbuilder
    End Sub

    ''' <summary>
    ''' Weekly reports are scheduled from the day of week and time of day; every other period uses
    ''' the period itself and the report's notional date.
    ''' </summary>
    Public Sub SetBothTypesofScheduledDates(ByVal ri As DAL.OBJ.ReportInfo, ByVal dtnow As Date)
        If ri.ReportPeriod = DevReportSettings.ReportPeriods.Weekly Then
            SetCurrentWeeklyScheduledDates(dtnow, ri.DayOfWeek, ri.TimeofDay.TimeOfDay)
        Else
            SetCurrentScheduledDates(dtnow, ri.ReportPeriod, ri.GetNotionalDate)
        End If
    End Sub

    Public Overrides Property ReportPeriods() As IStartEndTimes
        Get
            Return MyBase.ReportPeriods
        End Get
        Set(ByVal value As IStartEndTimes)
            MyBase.ReportPeriods = value
        End Set
    End Property
    Public ReadOnly Property Rir() As DAL.OBJ.ReportInfo Implements IReportInfoHolder.Rir
        Get
            Return _rir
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
        ' Loads the lookup tables that Getdatasource1 depends on, so it has to be called first.
        _CancelCallbuilder.Init()
    End Sub
    Public Overrides Function GetCSVAttachmentCreator() As GPI.Email.IAttachmentCreator
        Return New CSVAttach(Me)
    End Function
    Public Overrides Function Getdatasource1() As Object
        ' Passes Me so the builder reads ShowOnlyMachineGroupCancellations at build time rather
        ' than at construction.
        Return _CancelCallbuilder.GetDatasource(ReportPeriods, Me)
    End Function

    Protected Overrides Function GetReportname() As String
        Return "Cancelled Call Data"
    End Function

    Protected Overrides Function GetNewRptInfo() As IReportInfo(Of rptCancellingData)
        Return New rptCancellingData.ReportInfo
    End Function

    Private Class CSVAttach
        Inherits CSVAttachCreator
        Public Sub New(ByVal rmaker As IReportmaker)
            MyBase.New(rmaker)
        End Sub

        Public Overrides Function GetCSVStringfromlst(ByVal lst As IList) As String
            Return MyBase.GetCSVStringfromlst(lst)
        End Function
    End Class

    ''' <summary>
    ''' Each table maps a record ID to its object for one entity type; they are loaded once per Init
    ''' and reused for every row.
    ''' </summary>
    Public Class Cancelcallbuilder
        Private _neht As Hashtable
        Private _mght As Hashtable
        Private _userHt As Hashtable
        Private _escHT As Hashtable
        Private _parent As CancelDataReportMaker

        Public Sub Init()
            _neht = CType(DAL.OBJ.NotifyEvent.DB, DAL.NMService(Of DAL.OBJ.NotifyEvent)).GetAllHT()
            _mght = CType(DAL.OBJ.NotifyMachineGroup.DB, DAL.NMService(Of DAL.OBJ.NotifyMachineGroup)).GetAllHT()
            _userHt = CType(DAL.OBJ.NMUser.DB, DAL.NMService(Of DAL.OBJ.NMUser)).GetAllHT()
            _escHT = CType(DAL.OBJ.Escalation.DB, DAL.NMService(Of DAL.OBJ.Escalation)).GetAllHT()
        End Sub

        Public Function GetDatasource(ByVal se As IStartEndTimes, ByVal parent As CancelDataReportMaker) As List(Of DAL.OBJ.CMCancelDataDirect)
            Dim lst As New List(Of DAL.OBJ.CMCancelDataDirect)
            ' An ID with no match in its table leaves that property as it came from the query.
            For Each cd As DAL.OBJ.CMCancelDataDirect In DAL.OBJ.CMCancelDataDirect.DB.ZGetFromDates(se.ReportStart, se.ReportEnd)
                If _neht.ContainsKey(cd.NotifyEvent_ID) Then cd.NotifyEvent_Parent = CType(_neht(cd.NotifyEvent_ID), DAL.OBJ.NotifyEvent)
                If _userHt.ContainsKey(cd.NMUser_ID) Then cd.NMUser_Parent = CType(_userHt(cd.NMUser_ID), DAL.OBJ.NMUser)
                ' The cancelling user is resolved from the same user table as the notified user.
                If _userHt.ContainsKey(cd.CancellingUser_ID) Then cd.Cancelling_User = CType(_userHt(cd.CancellingUser_ID), DAL.OBJ.NMUser)
                If _escHT.ContainsKey(cd.Escalation_ID) Then cd.Escalation = CType(_escHT(cd.Escalation_ID), DAL.OBJ.Escalation)
                If _mght.ContainsKey(cd.NotifyMachineGroup_ID) Then cd.NotifyMachineGroup_Parent = CType(_mght(cd.NotifyMachineGroup_ID), DAL.OBJ.NotifyMachineGroup)
                ' With the flag on, a row is kept only if its machine group property is set after
                ' the lookups. For example, three rows where one group ID has no match yield two
                ' rows.
                If parent.ShowOnlyMachineGroupCancellations Then
                    If cd.NotifyMachineGroup_Parent IsNot Nothing Then lst.Add(cd)
                Else
                    lst.Add(cd)
                End If
            Next
            Return lst
        End Function
    End Class
End Class
End Namespace
