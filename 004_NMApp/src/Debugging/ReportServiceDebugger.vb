' Keeps one lazily created ReportServiceDebugger. The first read of This builds it and runs Init,
' which sets BaseFile to "ReportsServiceDebug" and BasePath to a Report subfolder of the
' registry's LogFilePath. It then assigns the instance to Current.
#Region " Imports "

Imports ADebug
Imports DebugSettings

#End Region
Namespace Debugging
Public Class ReportServiceDebugger

    Inherits DebugBase
    Shared _this As ReportServiceDebugger


    Public Shared ReadOnly Property This As ReportServiceDebugger
        Get
            If _this Is Nothing Then
                _this = New ReportServiceDebugger
                _this.Init()
                Current = _this
            End If
            Return _this
        End Get
    End Property

    Public Overrides Sub Init()
        BaseFile = "ReportsServiceDebug"
        Dim reg As New Registry()
        BasePath = reg.LogFilePath & "\Report"

    End Sub

End Class
End Namespace
