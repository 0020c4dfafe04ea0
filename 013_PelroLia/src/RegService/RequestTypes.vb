' Registration service request codes. ServerReply.ReplyTypes reuses the value 4 for
' RegistrationStatus.
Imports GPI
Imports UA = UpgraderApp
Imports CE = CodeEx
Namespace RegService
Public Enum RequestTypes
    RegistrationStatus = 4
    ServiceException = 5
End Enum

End Namespace
