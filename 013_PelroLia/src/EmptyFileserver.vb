''' <summary>
''' An IFileServer that transfers nothing. Init ignores its arguments, ConnectandStart sets
''' IsConnected to True, and CloseandShutdown sets it back to False.
''' </summary>
Public Class EmptyFileserver
    Implements IFileServer
    Public ReadOnly Property IsConnected As Boolean Implements IFileServer.IsConnected
    Public Sub Init(dpi As DirectoryPathInfo, Optional logger As DebugSettings.IDebugWriter = Nothing, Optional frm As DebugSettings.IDelegateForm = Nothing, Optional settings As ServerUploadSettings = Nothing) Implements IFileServer.Init

    End Sub
    Public Sub ConnectandStart() Implements IFileServer.ConnectandStart
        _IsConnected = True
    End Sub

    Public Sub CloseandShutdown() Implements IFileServer.CloseandShutdown
        _IsConnected = False
    End Sub

End Class
