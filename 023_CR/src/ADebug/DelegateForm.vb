Imports DebugSettings
Namespace Global.ADebug

    ''' <summary>
    ''' Base of the forms that show log lines: a form sets itself as a debugger's DelegateForm in
    ''' Load and overrides ShowMessage. Lines may come from any thread; they are shown on the form's
    ''' own thread, and only while AllowLog is set.
    ''' </summary>
    Public Class DelegateForm
        Inherits Form
        Implements IDelegateForm

        Public Property AllowLog As Boolean = True

        ''' <summary>
        ''' Log messages for this form land here once Load has registered it as the delegate form.
        ''' </summary>
        Protected Overridable Sub ShowMessage(msg As String)
        End Sub

        Public Sub LogMyMessage(msg As String) Implements IDelegateForm.LogMyMessage
            If Not AllowLog OrElse IsDisposed Then Return
            If InvokeRequired Then
                BeginInvoke(New Action(Of String)(AddressOf ShowMessage), msg)
            Else
                ShowMessage(msg)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A delegate form with work to finish before it closes: ShutDownandCloseForm stops the log
    ''' lines, runs ShutdownFuncs off the form's thread and closes the form when that has ended.
    ''' </summary>
    Public Class DelFormWithShutdown
        Inherits DelegateForm

        Protected Overridable Sub ShutdownFuncs(ar As IAsyncResult)
        End Sub

        Public Sub ShutDownandCloseForm()
            AllowLog = False
            Dim tk As Task = Nothing
            tk = New Task(Sub() ShutdownFuncs(tk))
            tk.ContinueWith(Sub(t) BeginInvoke(New MethodInvoker(AddressOf Close)))
            tk.Start()
        End Sub
    End Class

End Namespace
