' Keeps one lazily created ArchiveDebugger. The first read of This builds it and runs Init, which
' sets the inherited BaseFile to "ArchiveDebug" and BasePath to the registry's archive log path.
' It then assigns the instance to Current.
#Region " Imports "

Imports ADebug
Imports DebugSettings

#End Region
Namespace Debugging
Public Class ArchiveDebugger

    Inherits DebugBase
    Shared _this As ArchiveDebugger


    Public Shared ReadOnly Property This As ArchiveDebugger
        Get
            If _this Is Nothing Then
                _this = New ArchiveDebugger
                _this.Init()
                Current = _this
            End If
            Return _this
        End Get
    End Property

    Public Overrides Sub Init()
        BaseFile = "ArchiveDebug"
        Dim reg As New Registry()
        BasePath = reg.ArchiveLogFilePath

    End Sub

End Class
End Namespace
