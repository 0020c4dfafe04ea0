Imports System.Windows.Forms

Namespace CalviLioTests

    ''' <summary>
    ''' Answers the modal dialog a call opens: a timer on the calling thread, which the dialog's own
    ''' message loop runs, hands the first new visible form to answer.
    ''' </summary>
    Friend Module DialogAnswer

        Function Answering(Of T)(answer As Action(Of Form), run As Func(Of T)) As T
            Dim before = Application.OpenForms.Cast(Of Form).ToList()
            Dim tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If Not before.Contains(f) AndAlso f.Visible Then
                                            tm.Stop()
                                            answer(f)
                                            Exit For
                                        End If
                                    Next
                                End Sub
            tm.Start()
            Try
                Return run()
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
