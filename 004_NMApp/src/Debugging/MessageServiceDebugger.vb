' Keeps one lazily created MessageServiceDebugger. The first read of This builds it and runs Init,
' which sets BaseFile to "ServiceDebug" and BasePath to the registry's LogFilePath. It then
' assigns the instance to Current.
#Region " Imports "

Imports ADebug
Imports DebugSettings

#End Region
Namespace Debugging
Public Class MessageServiceDebugger

    Inherits DebugBase
    Shared _this As MessageServiceDebugger


    Public Shared ReadOnly Property This As MessageServiceDebugger
        Get
            If _this Is Nothing Then
                _this = New MessageServiceDebugger
                _this.Init()
                Current = _this
            End If
            Return _this
        End Get
    End Property

    Public Overrides Sub Init()
        BaseFile = "ServiceDebug"
        Dim reg As New Registry()
        BasePath = reg.LogFilePath

    End Sub

End Class
End Namespace
