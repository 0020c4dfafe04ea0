Namespace DelFuncs

	''' <summary>
	''' The default fail delegate of a form: Runfail hands a failure to the form's Handlefail on the
	''' form's own thread, whichever thread the failure happened on.
	''' </summary>
	Public Class FailDelRunner
		Private ReadOnly _frm As IFormWithEXHandler

		Public Sub New(frm As IFormWithEXHandler)
			_frm = frm
		End Sub

		Public Sub Runfail(preamble As String, ex As Exception)
			Dim f = _frm.Form
			If f IsNot Nothing AndAlso f.InvokeRequired Then
				f.BeginInvoke(New Action(Of String, Exception)(AddressOf _frm.Handlefail), preamble, ex)
			Else
				_frm.Handlefail(preamble, ex)
			End If
		End Sub
	End Class
End Namespace
