' A contract that produces the email attachment creators for a report's info.
Namespace NewStuff
  Public Interface IReportBuilder
    Function GetAttachmentsCreatorsBuilddates(rir As IReportInfo) As List(Of GPI.Email.IAttachmentCreator)
  End Interface
End Namespace
