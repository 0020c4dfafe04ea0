''' <summary>
''' Modal message form that shows the given text in a label. It closes when OK is clicked or five
''' seconds after it loads, whichever comes first. The timer is stopped before closing so that it
''' fires only once.
''' </summary>
Public Class frmTempMessage
    Public Sub New(ByVal msg As String)
        InitializeComponent()
        Label1.Text = msg
    End Sub
    Private Sub btOk_Click(sender As System.Object, e As System.EventArgs) Handles btOk.Click
        Me.Close()
    End Sub

    Private Sub frmTempMessage_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Timer1.Interval = 5000
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Close()
    End Sub
End Class
