' A contract whose Build turns report info into a PrintOBJCSVB; Refresh takes no arguments.
Namespace NewStuff
Public Interface IReportMaker
  Function Build(si As IReportInfo) As ReportBuilder.PrintOBJCSVB
  Sub Refresh()
End Interface
End Namespace
