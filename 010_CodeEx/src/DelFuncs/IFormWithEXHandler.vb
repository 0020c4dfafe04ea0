Imports System.Windows.Forms

Namespace DelFuncs

	''' <summary>
	''' A Form that wishes to be handled natively by the framework
	''' </summary>
	Public Interface IFormWithEXHandler
		''' <summary>
		''' Holds a reference to the Form itself
		''' </summary>
		ReadOnly Property Form() As Form
		''' <summary>
		''' Handle the failure appropriately
		''' </summary>
		''' <param name="preamble"></param>
		''' <param name="ex"></param>
		Sub Handlefail(ByVal preamble As String, ByVal ex As Exception)
		''' <summary>
		''' Holds a reference to the FailDelRunner used for this application
		''' </summary>
		ReadOnly Property FailRunner() As FailDelRunner
	End Interface
End Namespace
