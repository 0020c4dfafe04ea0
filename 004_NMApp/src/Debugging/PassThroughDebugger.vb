' Keeps one lazily created PassThroughDebugger. The first read of This builds it and runs Init,
' which sets BaseFile to "PassThroughDebug" and BasePath to a PassThrough subfolder of the
' registry's LogFilePath. It then assigns the instance to Current.
#Region " Imports "

Imports ADebug
Imports DebugSettings

#End Region
Namespace Debugging
Public Class PassThroughDebugger
    Inherits DebugBase
    Shared _this As PassThroughDebugger


    Public Shared ReadOnly Property This As PassThroughDebugger
        Get
            If _this Is Nothing Then
                _this = New PassThroughDebugger
                _this.Init()
                Current = _this
            End If

            Return _this
        End Get
    End Property


    Public Overrides Sub Init()
        BaseFile = "PassThroughDebug"
        Dim reg As New Registry()
        BasePath = reg.LogFilePath & "\PassThrough"

    End Sub

End Class
End Namespace
