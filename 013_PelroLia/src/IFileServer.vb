''' <summary>
''' A file server is initialised with paths and an optional logger, form and settings, is started
''' and shut down, and reports whether it is connected.
''' </summary>
Public Interface IFileServer
    ReadOnly Property IsConnected As Boolean
    Sub Init(dpi As DirectoryPathInfo, Optional logger As DebugSettings.IDebugWriter = Nothing, Optional frm As DebugSettings.IDelegateForm = Nothing, Optional settings As ServerUploadSettings = Nothing)
    Sub ConnectandStart()
    Sub CloseandShutdown()

End Interface
