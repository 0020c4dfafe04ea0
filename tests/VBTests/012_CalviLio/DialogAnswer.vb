Imports System.Windows.Forms

<Assembly: CalviLioTests.ModalWatchdog>

Namespace CalviLioTests

    ''' <summary>
    ''' Closes a modal dialog (a message box, say) that a test leaves open and unanswered for 30 s,
    ''' and fails that test, so that it can't block the tests after it.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Assembly)>
    Friend NotInheritable Class ModalWatchdogAttribute
        Inherits Xunit.Sdk.BeforeAfterTestAttribute

        Private _watch As Threading.Timer
        Private _closed As String

        Public Overrides Sub Before(methodUnderTest As Reflection.MethodInfo)
            _closed = Nothing
            _watch = New Threading.Timer(Sub() CloseModals(), Nothing, 30000, 5000)
        End Sub

        Private Sub CloseModals()
            Try
                For Each f In Application.OpenForms.Cast(Of Form).ToList()
                    If f.Modal AndAlso f.IsHandleCreated Then
                        _closed = If(_closed, f.GetType.Name & " """ & f.Text & """")
                        f.BeginInvoke(Sub() f.Close())
                    End If
                Next
            Catch
            End Try
        End Sub

        Public Overrides Sub After(methodUnderTest As Reflection.MethodInfo)
            _watch.Dispose()
            If _closed IsNot Nothing Then Throw New TimeoutException("A modal dialog stayed open unanswered for 30 s and was closed: " & _closed)
        End Sub
    End Class

    ''' <summary>
    ''' Answers the modal dialog a call opens: a timer on the calling thread, which the dialog's own
    ''' message loop runs, hands the first new visible form to answer.
    ''' </summary>
    Friend Module DialogAnswer

        Function Answering(Of T)(answer As Action(Of Form), run As Func(Of T)) As T
            Dim before = Application.OpenForms.Cast(Of Form).ToList()
            Dim failed As Exception = Nothing
            Dim tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If Not before.Contains(f) AndAlso f.Visible Then
                                            tm.Stop()
                                            ' A failed answer closes the dialog, so the run returns and the failure is reported.
                                            Try
                                                answer(f)
                                            Catch ex As Exception
                                                failed = ex
                                                f.Close()
                                            End Try
                                            Exit For
                                        End If
                                    Next
                                End Sub
            tm.Start()
            Try
                Dim result = run()
                If failed IsNot Nothing Then Throw New Exception("Answering the dialog failed", failed)
                Return result
            Finally
                tm.Stop()
                tm.Dispose()
            End Try
        End Function

        ''' <summary>Clicks the button whose caption, without its access-key mark, is text.</summary>
        Sub Click(f As Form, text As String)
            Dim b = AllControls(f).OfType(Of Button).First(Function(x) x.Text.Replace("&", "") = text)
            b.PerformClick()
        End Sub

        Function AllControls(c As Control) As IEnumerable(Of Control)
            Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
        End Function

    End Module

End Namespace
