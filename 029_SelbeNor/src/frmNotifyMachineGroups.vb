''' <summary>
''' Form whose constructor builds the designer controls first, so ucNotifyMachinegroups1 exists
''' before its NE is cleared and the title is set.
''' </summary>
Public Class frmNotifyMachineGroups

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ucNotifyMachinegroups1.NE = Nothing
        Me.Text = "Locations"

    End Sub
End Class
