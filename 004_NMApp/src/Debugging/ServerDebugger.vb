' Keeps one lazily created ServerDebugger. The first read of This builds it and runs Init, which
' sets BaseFile to "ServerDebug" and BasePath to a Server subfolder of the registry's LogFilePath.
' It then assigns the instance to Current.
#Region " Imports "
Imports DebugSettings
Imports ADebug
#End Region
Namespace Debugging
Public Class ServerDebugger
    Inherits DebugBase
    Shared _this As ServerDebugger

    Public Shared ReadOnly Property This As ServerDebugger
        Get
            If _this Is Nothing Then
                _this = New ServerDebugger
                _this.Init()
                Current = _this
            End If
            Return _this
        End Get
    End Property


    Public Overrides Sub Init()

        BaseFile = "ServerDebug"
        Dim reg As New Registry()
        BasePath = reg.LogFilePath & "\Server"

    End Sub

End Class
End Namespace
