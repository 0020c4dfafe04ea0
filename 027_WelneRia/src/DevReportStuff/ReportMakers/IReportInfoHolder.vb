' Read-only access to a report's info and to its maker, given both as the interface and as the
' base type.
Namespace DevReportStuff.ReportMakers
Public Interface IReportInfoHolder
  ReadOnly Property Rir() As DAL.OBJ.ReportInfo
  ReadOnly Property ReportMaker() As DevReports.IReportmaker
  ReadOnly Property ReportMakerBase() As DevReports.ReportMakerBase
End Interface
End Namespace
