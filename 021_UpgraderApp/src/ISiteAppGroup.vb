' Declares a settable start date, day counts and forever flag, plus a read-only first uploaded
' site name, for a site application group.
Imports CR
Imports CR.Bytes


Public Interface ISiteAppGroup
    Property datestarted As Date
    Property numberofDays As Integer
    Property GraceperiodDays As Integer
    Property IsForever As Boolean
    ReadOnly Property FirstSiteNameUploaded() As String
  End Interface
