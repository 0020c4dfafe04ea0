' Keeps one lazily created ClientDebugger. The first read of This builds it and runs Init, which
' sets BaseFile to "ClientDebug" and BasePath to the registry's client log path. It then assigns
' the instance to Current.
#Region " Imports "
Imports DebugSettings
Imports ADebug
#End Region
Namespace Debugging
Public Class ClientDebugger
    Inherits DebugBase
    Shared _this As ClientDebugger

    Public Shared ReadOnly Property This As ClientDebugger
        Get
            If _this Is Nothing Then
                _this = New ClientDebugger
                _this.Init()
                Current = _this
            End If
            Return _this
        End Get
    End Property


    Public Overrides Sub Init()

        BaseFile = "ClientDebug"
        Dim reg As New Registry()
        BasePath = reg.ClientLogFilePath

    End Sub
End Class
End Namespace
