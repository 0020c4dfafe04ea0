' Answers the report layer's data-restriction questions from the report type held in a ReportInfo,
' and can also carry start and end times in se, which nothing here reads.
Imports NMApp.Reports
Public Class MDReportFilter
    Implements NMApp.Reports.IDataRestriction

    Private _ri As OBJ.ReportInfo
    Public se As DevReportSettings.IStartEndTimes

    Public Sub New()
    End Sub

    Public Property Ri As OBJ.ReportInfo
        Get
            Return _ri
        End Get
        Set(ByVal value As OBJ.ReportInfo)
            _ri = value
        End Set
    End Property

    Public Sub New(ByVal reportInfo As OBJ.ReportInfo)
        _ri = reportInfo
    End Sub

    Public Sub New(ByVal reportInfo As OBJ.ReportInfo, ByVal se As DevReportSettings.IStartEndTimes)
        _ri = reportInfo
        Me.se = se
    End Sub

    Public ReadOnly Property TableDataBuilder As ITableDataBuilder
        Get
            ' Not part of IDataRestriction and always Nothing, so callers get no table builder
            ' from this filter.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ReportType As NMApp.Reports.ReportTypes Implements NMApp.Reports.IDataRestriction.ReportType
        Get
            ' Ri must be set, by a constructor or the property, before this or the two properties
            ' below are read; the parameterless constructor leaves it Nothing.
            Return Ri.ReportType
        End Get
    End Property

    Public ReadOnly Property OnlyFinalisedandNotifiedCalls As Boolean Implements NMApp.Reports.IDataRestriction.OnlyFinalisedandNotifiedCalls
        Get
            ' Unfinalised and ManualRemove reports include calls that are not finalised and
            ' notified; every other report type restricts to those calls.
            Select Case Ri.ReportType
                Case NMApp.Reports.ReportTypes.Unfinalised, NMApp.Reports.ReportTypes.ManualRemove
                    Return False
            End Select
            Return True
        End Get
    End Property

    Public ReadOnly Property OnlyManualRemove As Boolean Implements NMApp.Reports.IDataRestriction.OnlyManualRemove
        Get
            Return ReportType = NMApp.Reports.ReportTypes.ManualRemove
        End Get
    End Property
End Class
