''' <summary>
''' The end-user licence agreement, read only: the text of EULA.txt beside the program (the
''' window stays empty when the site has no such file). Opened from the ribbon's EULA button.
''' </summary>
Public Class frmEula
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtEula As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

    Public Sub New()
        txtEula = New System.Windows.Forms.TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
        btnOK = New System.Windows.Forms.Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Controls.Add(txtEula)
        Controls.Add(btnOK)
        AcceptButton = btnOK
        Text = "EULA"
        Size = New Size(640, 480)
        StartPosition = FormStartPosition.CenterParent

        Dim path As String = IO.Path.Combine(Application.StartupPath, "EULA.txt")
        If IO.File.Exists(path) Then txtEula.Text = IO.File.ReadAllText(path)
    End Sub

End Class
