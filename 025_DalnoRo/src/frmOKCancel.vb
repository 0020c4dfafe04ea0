''' <summary>
''' A small message box for the call board: the message, OK, and Cancel when asked for.
''' OK returns DialogResult.OK; Cancel or closing the box returns Cancel.
''' </summary>
Public Class frmOKCancel
    Inherits Form

    Friend WithEvents Label1 As New Label
    Friend WithEvents btOk As New Button
    Friend WithEvents btCancel As New Button

    Public Sub New(ByVal msg As String)
        Me.New(msg, False)
    End Sub

    ''' <summary>
    ''' The private constructor runs first and sets the default title, so this line replaces it. A
    ''' type name with underscores, such as A_B, shows as "A B".
    ''' </summary>
    Public Sub New(ByVal type As NMApp.Messaging.CurrentMessageUpdateType, ByVal msg As String, ByVal bShowCancel As Boolean)
        Me.New(msg, bShowCancel)
        Me.Text = type.ToString.Replace("_", " ")
    End Sub

    Private Sub New(ByVal msg As String, ByVal bShowCancel As Boolean)
        Me.Text = "SelbeNor"
        Me.ClientSize = New Size(420, 150)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Label1.SetBounds(20, 20, 380, 60)
        Label1.TextAlign = ContentAlignment.MiddleCenter
        Label1.Text = msg
        btOk.SetBounds(100, 100, 100, 30)
        btOk.Text = "OK"
        ' A button with a DialogResult closes a box opened by ShowDialog and returns that value,
        ' so neither button needs a click handler.
        btOk.DialogResult = DialogResult.OK
        btCancel.SetBounds(220, 100, 100, 30)
        btCancel.Text = "Cancel"
        btCancel.DialogResult = DialogResult.Cancel
        btCancel.Visible = bShowCancel
        ' With Cancel hidden, OK sits alone in the middle of the box: (420 - 100) / 2 = 160.
        If Not bShowCancel Then btOk.Left = 160
        Me.Controls.AddRange(New Control() {Label1, btOk, btCancel})
        Me.AcceptButton = btOk
        Me.CancelButton = btCancel
    End Sub
End Class
