' Edits one ServiceDevice that is held as a binding source's data source. Callers pass it in
' through SetObject and read it back with GetObject. On load, an editor builder adds enum lookups
' and spin editors to a layout group. Saving writes the object only if it is valid, then closes
' with OK.
Imports CalviLio
Imports DAL.OBJ

Public Class frmServiceDeviceEdit
    Implements IEditForm(Of ServiceDevice)
    Public ReadOnly Property form As System.Windows.Forms.Form Implements IForm.Form
        Get
            Return Me
        End Get
    End Property

    Public Function GetObject() As ServiceDevice Implements IEditForm(Of ServiceDevice).GetObject
        Return ServiceDeviceBindingSource.DataSource
    End Function

    Public Sub SetObject(obj As ServiceDevice) Implements IEditForm(Of ServiceDevice).SetObject
        ServiceDeviceBindingSource.DataSource = obj
    End Sub

    Private Sub frmServiceDeciceEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim builder = New AldaZa.EditorBuilder()
        builder.BuildEnumLookupandSpins(Of ServiceDevice)(LayoutControlGroup2)
    End Sub

    Private Sub sbExit_Click(sender As Object, e As EventArgs) Handles sbExit.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub sbSave_Click(sender As Object, e As EventArgs) Handles sbSave.Click

        Dim obj As ServiceDevice = ServiceDeviceBindingSource.DataSource
        If obj.IsValid Then
            ServiceDevice.DB.SaveObject(obj)
            Me.DialogResult = DialogResult.OK
            Me.Close()
            Return
        End If
        ' Reached only for an invalid object; the form stays open so the user can correct the
        ' input shown in the error text.
        MsgBox(obj.sError)
    End Sub
End Class
