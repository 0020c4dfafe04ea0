' Keeps the last save failure per thread, read back as empty strings when unset, and passes each
' recorded failure to one optional shared callback.
Namespace Serv

    ''' <summary>
    ''' Holds the reason of the last failing DB save so services can report it.
    ''' </summary>
    Public Class SaveFailure
        ''' <summary>
        ''' ThreadStatic, so each thread reads only failures it recorded itself.
        ''' </summary>
        <ThreadStatic> Private Shared _reason As String
        <ThreadStatic> Private Shared _target As String
        ''' <summary>
        ''' Shared by all threads; setting it replaces any earlier notifier.
        ''' </summary>
        Private Shared _notifier As Action(Of String, String)

        Public Shared Sub Clear()
            _reason = Nothing
            _target = Nothing
        End Sub

        Public Shared ReadOnly Property LastReason As String
            Get
                Return If(_reason, "")
            End Get
        End Property

        Public Shared ReadOnly Property LastTarget As String
            Get
                Return If(_target, "")
            End Get
        End Property

        Public Shared Sub SetNotifier(notifier As Action(Of String, String))
            _notifier = notifier
        End Sub

        Public Shared Sub Record(target As String, reason As String)
            _target = target
            _reason = reason
            ' Copied to a local so a concurrent SetNotifier cannot null it between check and call;
            ' an exception from the callback does not escape Record.
            Dim n = _notifier
            If n IsNot Nothing Then
                Try
                    n(target, reason)
                Catch
                End Try
            End If
        End Sub
    End Class
End Namespace
