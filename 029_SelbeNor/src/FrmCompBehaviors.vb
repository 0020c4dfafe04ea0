' Lets a user browse behaviour types in one control and edit the behaviours of the selected type
' in a second control. Each change of the focused type is passed to the behaviours control, and an
' exit request from either control closes the form.
Imports DAL
Imports DAL.OBJ
Imports GPI


Public Class FrmCompBehaviors

    Private Sub UCCompBehaviourTypes1_focusRowChanged(obj As CompBehaviourType, inameobj As IDisplayFieldObject) Handles UCCompBehaviourTypes1.focusRowChanged

        ' Only the selected type object is passed on; the display-field argument is not used here.
        UcBehaviours1.SetParent(obj)

    End Sub

    Private Sub UCCompBehaviourTypes1_ExitForm() Handles UCCompBehaviourTypes1.ExitForm
        Close()
    End Sub

    Private Sub UcBehaviours1_ExitForm() Handles UcBehaviours1.ExitForm
        Close()
    End Sub

    Private Sub UCCompBehaviourTypes1_Load(sender As Object, e As EventArgs) Handles UCCompBehaviourTypes1.Load
        ' Hiding the control box means the title bar offers no close button, so closing goes
        ' through the controls' exit events.
        Me.ControlBox = False

    End Sub
End Class
