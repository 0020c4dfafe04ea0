Namespace MobileDiagnostics

  '''<summary>
  ''' How hard the mobile diagnostics should poke. By default one live notification
  ''' is sent to each device.
  ''' </summary>
  ''' <remarks>
  ''' Progress is an Action(Of String) rather than Console.WriteLine so this does not
  ''' care where it is running from - command line today, a grid button later.
  ''' </remarks>
  Public Class MobileDiagOptions

    '''<summary>
    ''' Send one real notification through each device's stored FCM token - this engages
    ''' the phone the way the live service does.
    ''' </summary>
    Public Property SendLivePush As Boolean = True

    '''<summary>
    ''' How long to wait for each device to answer the live push before calling it silent.
    ''' </summary>
    Public Property WaitForReplySeconds As Integer = 30

    '''<summary>Override the server log path; leave "" to use the machine default.</summary>
    Public Property ServerLogPathOverride As String = ""

    Public Property ServerLogLines As Integer = 20

    '''<summary>Where progress lines are reported as they happen.</summary>
    Public Property Progress As Action(Of String)

  End Class

End Namespace
