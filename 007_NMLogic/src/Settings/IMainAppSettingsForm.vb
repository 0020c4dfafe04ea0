' A settings form that also carries archive and site registration data.
Namespace Settings
Public Interface IMainAppSettingsForm
    Inherits ISettingsForm
    Property ArchiveData As ArchiveandSiteReg
End Interface
End Namespace
