' Keeps one lazily created SensorDebugger. The first read of This builds it and runs Init, which
' sets BaseFile to "SensorDebug" and BasePath to a Sensors subfolder of the LogFilePath from
' Registry.Inst. It then assigns the instance to Current.
#Region " Imports "

Imports ADebug
Imports DebugSettings

#End Region
Namespace Debugging
Public Class SensorDebugger
    Inherits DebugBase
    Shared _this As SensorDebugger


    Public Shared ReadOnly Property This As SensorDebugger
        Get
            If _this Is Nothing Then
                _this = New SensorDebugger
                _this.Init()
                Current = _this
            End If

            Return _this
        End Get
    End Property


    Public Overrides Sub Init()
        BaseFile = "SensorDebug"
        Dim reg As New Registry()
        BasePath = Registry.Inst.LogFilePath & "\Sensors"

    End Sub

End Class
End Namespace
