' Shared debugger instance whose sdebugWrite passes text to the current ADebug debug base. If no
' debug base is current, the text is dropped without error.
Imports Domain
Imports NMApp.Debugging

Namespace Loggers
    Public Class ServiceLogger
        Inherits MessageServiceDebugger

        Private Shared _inst As ServiceLogger
        Public Shared ReadOnly Property Inst As ServiceLogger
            Get
                If (IsNothing(_inst)) Then _inst = New ServiceLogger
                Return _inst
            End Get
        End Property
        Public Sub sdebugWrite(ByVal msg As String)
            ADebug.DebugBase.Current?.DebugWrite(msg)
        End Sub
    End Class

End Namespace
